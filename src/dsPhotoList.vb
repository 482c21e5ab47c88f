' Typed DataSet holding one table, Photo, with a string Filename, an auto-incrementing Integer
' Image Number that is the primary key, and a string Title. dsPhotoList caches the table in
' tablePhoto, and PhotoDataTable caches its three DataColumn objects so PhotoRow properties can
' read and write cells by column instead of by name. Deserialization, XML reading, Clone and table
' removal all rebuild or replace these objects, so each of those paths must end with InitVars to
' rebind the cached references. Row events from the base DataTable are re-raised as typed events
' carrying a PhotoRowChangeEvent.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml


<Serializable(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.ComponentModel.ToolboxItem(True), _
 System.Diagnostics.DebuggerStepThrough()> _
Public Class dsPhotoList
    Inherits DataSet

    ''' <summary>
    ''' Cached reference to the Photo table. InitClass sets it for a new set, and InitVars sets it
    ''' after the table has been rebuilt; it is Nothing when no table named Photo exists.
    ''' </summary>
    Private tablePhoto As PhotoDataTable

    ''' <summary>
    ''' Builds the default schema first, then watches the Tables and Relations collections so that
    ''' removing a table rebinds or clears the cached reference.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitClass()
        AddHandler Me.Tables.CollectionChanged, New System.ComponentModel.CollectionChangeEventHandler(AddressOf Me.SchemaChanged)
        AddHandler Me.Relations.CollectionChanged, New System.ComponentModel.CollectionChangeEventHandler(AddressOf Me.SchemaChanged)
    End Sub

    ''' <summary>
    ''' Deserialization path. When info carries an XmlSchema string, the schema is rebuilt in a
    ''' scratch DataSet and copied in; otherwise InitClass supplies the default schema. In both
    ''' cases GetSerializationData then loads the serialized rows into the tables that result.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New()
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        If (Not strSchema Is Nothing) Then
            Dim ds As DataSet = New DataSet
            ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))
            ' The typed table is added with only its table-level settings; the Merge below
            ' supplies its columns and constraints, so a PhotoDataTable rather than a plain
            ' DataTable ends up holding them.
            If Not ds.Tables("Photo") Is Nothing Then
                Me.Tables.Add(New PhotoDataTable(ds.Tables("Photo")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' With preserveChanges False and MissingSchemaAction.Add, the scratch set's columns
            ' and constraints are copied into the tables already added here.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            ' This must follow Merge, because the PhotoDataTable column fields stay Nothing until
            ' InitVars looks them up by name.
            InitVars()
        Else
            InitClass()
        End If
        Me.GetSerializationData(info, context)
        ' Handlers are attached last so that the table additions above do not fire SchemaChanged.
        AddHandler Me.Tables.CollectionChanged, New System.ComponentModel.CollectionChangeEventHandler(AddressOf Me.SchemaChanged)
        AddHandler Me.Relations.CollectionChanged, New System.ComponentModel.CollectionChangeEventHandler(AddressOf Me.SchemaChanged)
    End Sub

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Photo() As PhotoDataTable
        Get
            Return Me.tablePhoto
        End Get
    End Property

    ''' <summary>
    ''' InitVars points the clone's cached table and column fields at the tables copied by the base
    ''' Clone.
    ''' </summary>
    Public Overrides Function Clone() As DataSet
        Dim cln As dsPhotoList = CType(MyBase.Clone, dsPhotoList)
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' Returning False stops the base DataSet from persisting the Tables collection item by item,
    ''' because the typed schema already defines it.
    ''' </summary>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Read path for XML serialization. Reset drops the current schema and data, then the same
    ''' sequence as the deserialization constructor runs: scratch set, typed table, Merge, InitVars.
    ''' If the XML has no Photo table, tablePhoto ends up Nothing.
    ''' </summary>
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        Me.Reset()
        Dim ds As DataSet = New DataSet
        ds.ReadXml(reader)
        If Not ds.Tables("Photo") Is Nothing Then
            Me.Tables.Add(New PhotoDataTable(ds.Tables("Photo")))
        End If
        Me.DataSetName = ds.DataSetName
        Me.Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Me.Locale = ds.Locale
        Me.CaseSensitive = ds.CaseSensitive
        Me.EnforceConstraints = ds.EnforceConstraints
        Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
        InitVars()
    End Sub

    ''' <summary>
    ''' Writes this set's schema to a memory stream and parses it back as an XmlSchema. The Position
    ''' reset is needed, or the reader starts at the end of the stream and finds nothing.
    ''' </summary>
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream
        Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function


    ''' <summary>
    ''' Looks the table up by name. Assigning the DataTable to a PhotoDataTable field is a narrowing
    ''' conversion, which compiles only because Option Strict is Off.
    ''' </summary>
    Friend Sub InitVars()
        Me.tablePhoto = Me.Tables("Photo")
        If Not Me.tablePhoto Is Nothing Then
            Me.tablePhoto.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Default schema: set name and locale, case-insensitive comparisons, constraints enforced, and
    ''' a freshly built Photo table whose InitClass creates the columns.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "dsPhotoList"
        Me.Prefix = ""
        Me.Namespace = "http://www.tempuri.org/dsPhotoList.xsd"
        Me.Locale = New System.Globalization.CultureInfo("en-CA")
        Me.CaseSensitive = False
        Me.EnforceConstraints = True
        Me.tablePhoto = New PhotoDataTable
        Me.Tables.Add(Me.tablePhoto)
    End Sub

    ''' <summary>
    ''' Follows the ShouldSerialize naming pattern for the Photo property; returning False keeps the
    ''' designer from persisting it.
    ''' </summary>
    Private Function ShouldSerializePhoto() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Only removals are handled: InitVars then finds a remaining Photo table or sets tablePhoto to
    ''' Nothing. Additions are ignored, so a table added later is not bound until InitVars runs.
    ''' </summary>
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        If e.Action = System.ComponentModel.CollectionChangeAction.Remove Then
            InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Signature shared by the four typed row events.
    ''' </summary>
    Public Delegate Sub PhotoRowChangeEventHandler(ByVal sender As Object, ByVal e As PhotoRowChangeEvent)

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class PhotoDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable

        ''' <summary>
        ''' Read by the PhotoRow accessors. InitClass fills these for a new table; for a table
        ''' rebuilt from a schema, InitVars fills them.
        ''' </summary>
        Private columnFilename As DataColumn
        Private columnImage_Number As DataColumn
        Private columnTitle As DataColumn

        Friend Sub New()
            MyBase.New("Photo")
            InitClass()
        End Sub

        ''' <summary>
        ''' Copies only table-level settings from a schema-loaded table. Case sensitivity, locale
        ''' and namespace are copied only where they differ from the source's DataSet, so unchanged
        ''' values keep inheriting. No columns are copied here; Merge adds them.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New(table.TableName)
            If table.CaseSensitive <> table.DataSet.CaseSensitive Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If table.Locale.ToString <> table.DataSet.Locale.ToString Then
                Me.Locale = table.Locale
            End If
            If table.Namespace <> table.DataSet.Namespace Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
            Me.DisplayExpression = table.DisplayExpression
        End Sub

        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Friend ReadOnly Property FilenameColumn() As DataColumn
            Get
                Return Me.columnFilename
            End Get
        End Property

        Friend ReadOnly Property Image_NumberColumn() As DataColumn
            Get
                Return Me.columnImage_Number
            End Get
        End Property

        Friend ReadOnly Property TitleColumn() As DataColumn
            Get
                Return Me.columnTitle
            End Get
        End Property

        ''' <summary>
        ''' The index is a row position in Rows. The cast holds because NewRowFromBuilder creates
        ''' every row as a PhotoRow.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As PhotoRow
            Get
                Return CType(Me.Rows(index), PhotoRow)
            End Get
        End Property

        Public Event PhotoRowChanged As PhotoRowChangeEventHandler

        Public Event PhotoRowDeleting As PhotoRowChangeEventHandler

        Public Event PhotoRowChanging As PhotoRowChangeEventHandler

        Public Event PhotoRowDeleted As PhotoRowChangeEventHandler

        Public Overloads Sub AddPhotoRow(ByVal row As PhotoRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' The values follow column order: Filename, Image Number, Title. Nothing in the Image
        ''' Number slot lets auto-increment generate the key, so callers supply only Filename and
        ''' Title.
        ''' </summary>
        Public Overloads Function AddPhotoRow(ByVal Filename As String, ByVal Title As String) As PhotoRow
            Dim rowPhotoRow As PhotoRow = CType(Me.NewRow, PhotoRow)
            rowPhotoRow.ItemArray = New Object() {Filename, Nothing, Title}
            Me.Rows.Add(rowPhotoRow)
            Return rowPhotoRow
        End Function

        ''' <summary>
        ''' Uses the primary key created with Constraint1 and returns Nothing when no row has that
        ''' number.
        ''' </summary>
        Public Function FindByImage_Number(ByVal Image_Number As Integer) As PhotoRow
            Return CType(Me.Rows.Find(New Object() {Image_Number}), PhotoRow)
        End Function

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        Public Overrides Function Clone() As DataTable
            Dim cln As PhotoDataTable = CType(MyBase.Clone, PhotoDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets the base Clone build a PhotoDataTable, so the cast in Clone succeeds.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New PhotoDataTable
        End Function

        Friend Sub InitVars()
            Me.columnFilename = MyBase.Columns("Filename")
            Me.columnImage_Number = MyBase.Columns("Image Number")
            Me.columnTitle = MyBase.Columns("Title")
        End Sub

        ''' <summary>
        ''' The column order here fixes the ItemArray order used in AddPhotoRow. The True argument
        ''' makes Image Number the primary key that FindByImage_Number relies on. Auto-increment
        ''' uses the default seed 0 and step 1, so the first three rows added get 0, 1 and 2.
        ''' </summary>
        Private Sub InitClass()
            Me.columnFilename = New DataColumn("Filename", GetType(String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFilename)
            Me.columnImage_Number = New DataColumn("Image Number", GetType(Integer), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImage_Number)
            Me.columnTitle = New DataColumn("Title", GetType(String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTitle)
            Me.Constraints.Add(New UniqueConstraint("Constraint1", New DataColumn() {Me.columnImage_Number}, True))
            Me.columnImage_Number.AutoIncrement = True
            Me.columnImage_Number.AllowDBNull = False
            Me.columnImage_Number.Unique = True
        End Sub

        Public Function NewPhotoRow() As PhotoRow
            Return CType(Me.NewRow, PhotoRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New PhotoRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(PhotoRow)
        End Function

        ''' <summary>
        ''' Base handlers run first. The typed event is raised only when a handler is attached,
        ''' which is tested through the hidden PhotoRowChangedEvent backing field; the other three
        ''' overrides follow the same pattern.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If Not (Me.PhotoRowChangedEvent Is Nothing) Then
                RaiseEvent PhotoRowChanged(Me, New PhotoRowChangeEvent(CType(e.Row, PhotoRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If Not (Me.PhotoRowChangingEvent Is Nothing) Then
                RaiseEvent PhotoRowChanging(Me, New PhotoRowChangeEvent(CType(e.Row, PhotoRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If Not (Me.PhotoRowDeletedEvent Is Nothing) Then
                RaiseEvent PhotoRowDeleted(Me, New PhotoRowChangeEvent(CType(e.Row, PhotoRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If Not (Me.PhotoRowDeletingEvent Is Nothing) Then
                RaiseEvent PhotoRowDeleting(Me, New PhotoRowChangeEvent(CType(e.Row, PhotoRow), e.Action))
            End If
        End Sub

        Public Sub RemovePhotoRow(ByVal row As PhotoRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class PhotoRow
        Inherits DataRow

        Private tablePhoto As PhotoDataTable

        ''' <summary>
        ''' Caches the owning table so the accessors can reach its column fields. The cast requires
        ''' the row to be built for a PhotoDataTable.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.tablePhoto = CType(Me.Table, PhotoDataTable)
        End Sub

        ''' <summary>
        ''' A DBNull cell makes the String cast throw InvalidCastException, which is rethrown as
        ''' StrongTypingException; call IsFilenameNull first when the value may be missing.
        ''' </summary>
        Public Property Filename() As String
            Get
                Try
                    Return CType(Me(Me.tablePhoto.FilenameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tablePhoto.FilenameColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' There is no DBNull guard here because AllowDBNull is False for Image Number.
        ''' </summary>
        Public Property Image_Number() As Integer
            Get
                Return CType(Me(Me.tablePhoto.Image_NumberColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tablePhoto.Image_NumberColumn) = Value
            End Set
        End Property

        Public Property Title() As String
            Get
                Try
                    Return CType(Me(Me.tablePhoto.TitleColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tablePhoto.TitleColumn) = Value
            End Set
        End Property

        Public Function IsFilenameNull() As Boolean
            Return Me.IsNull(Me.tablePhoto.FilenameColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull rather than Nothing, so IsFilenameNull returns True afterwards and the
        ''' Filename getter throws.
        ''' </summary>
        Public Sub SetFilenameNull()
            Me(Me.tablePhoto.FilenameColumn) = System.Convert.DBNull
        End Sub

        Public Function IsTitleNull() As Boolean
            Return Me.IsNull(Me.tablePhoto.TitleColumn)
        End Function

        Public Sub SetTitleNull()
            Me(Me.tablePhoto.TitleColumn) = System.Convert.DBNull
        End Sub
    End Class

    ''' <summary>
    ''' Event data that pairs the affected PhotoRow with the DataRowAction reported by the base row
    ''' event.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class PhotoRowChangeEvent
        Inherits EventArgs

        Private eventRow As PhotoRow
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As PhotoRow, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As PhotoRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
