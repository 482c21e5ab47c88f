' Typed DataSet holding one table, also named Photo, with a single nullable string column, Type,
' and no key or constraints. The set caches the table in tablePhoto, and the table caches the Type
' column that PhotoRow.Type reads and writes. Deserialization, XML reading, Clone and table
' removal rebuild or replace these objects, and each path ends with InitVars so the cached
' references match the current table and column. Base row events are re-raised as typed events
' carrying a PhotoRowChangeEvent.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml

<Serializable(), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.ComponentModel.ToolboxItem(True)> _
Public Class dsTypes
    Inherits DataSet

    ''' <summary>
    ''' Nothing when no table named Photo is present, for example after that table is removed or
    ''' after reading XML that lacks it.
    ''' </summary>
    Private tablePhoto As PhotoDataTable

    Public Sub New()
        MyBase.New()
        InitClass()
        AddHandler Me.Tables.CollectionChanged, New System.ComponentModel.CollectionChangeEventHandler(AddressOf Me.SchemaChanged)
        AddHandler Me.Relations.CollectionChanged, New System.ComponentModel.CollectionChangeEventHandler(AddressOf Me.SchemaChanged)
    End Sub

    ''' <summary>
    ''' When info carries an XmlSchema string, a scratch DataSet parses it and a typed table is
    ''' added before Merge supplies the columns; otherwise InitClass builds the default table.
    ''' GetSerializationData then loads the rows into whichever schema resulted.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New()
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        If (Not strSchema Is Nothing) Then
            Dim ds As DataSet = New DataSet
            ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))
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
            ' Runs after Merge because the Type column exists only once Merge has copied it in.
            InitVars()
        Else
            InitClass()
        End If
        Me.GetSerializationData(info, context)
        ' Attached at the end so that the table added above does not trigger SchemaChanged.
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
    ''' InitVars rebinds the clone's cached table and column to the copies made by the base Clone.
    ''' </summary>
    Public Overrides Function Clone() As DataSet
        Dim cln As dsTypes = CType(MyBase.Clone, dsTypes)
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' Returning False keeps the base DataSet from persisting Tables separately from the typed
    ''' schema.
    ''' </summary>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Reset empties this set, and the reader's schema and data go into a scratch set that is
    ''' merged into a typed Photo table. Without a Photo table in the XML, only the set-level
    ''' properties and any other tables arrive, and tablePhoto becomes Nothing.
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
    ''' Position must return to 0 before parsing, because writing leaves the stream at its end.
    ''' </summary>
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream
        Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    ''' <summary>
    ''' Looks the table up by name. The narrowing assignment to PhotoDataTable compiles only with
    ''' Option Strict Off.
    ''' </summary>
    Friend Sub InitVars()
        Me.tablePhoto = Me.Tables("Photo")
        If Not Me.tablePhoto Is Nothing Then
            Me.tablePhoto.InitVars()
        End If
    End Sub

    Private Sub InitClass()
        Me.DataSetName = "dsTypes"
        Me.Prefix = ""
        Me.Namespace = "http://www.tempuri.org/dsTypes.xsd"
        Me.Locale = New System.Globalization.CultureInfo("en-CA")
        Me.CaseSensitive = False
        Me.EnforceConstraints = True
        Me.tablePhoto = New PhotoDataTable
        Me.Tables.Add(Me.tablePhoto)
    End Sub

    Private Function ShouldSerializePhoto() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Reacts to removals only; InitVars then rebinds or clears tablePhoto.
    ''' </summary>
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        If e.Action = System.ComponentModel.CollectionChangeAction.Remove Then
            InitVars()
        End If
    End Sub

    Public Delegate Sub PhotoRowChangeEventHandler(ByVal sender As Object, ByVal e As PhotoRowChangeEvent)

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class PhotoDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable

        Private columnType As DataColumn

        Friend Sub New()
            MyBase.New("Photo")
            InitClass()
        End Sub

        ''' <summary>
        ''' Copies case sensitivity, locale and namespace only where they differ from the source
        ''' table's DataSet, plus prefix, capacity and display expression. The source must belong to
        ''' a DataSet because table.DataSet is dereferenced. Columns arrive later through Merge.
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

        Friend ReadOnly Property TypeColumn() As DataColumn
            Get
                Return Me.columnType
            End Get
        End Property

        ''' <summary>
        ''' The cast holds because NewRowFromBuilder creates every row as a PhotoRow.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As PhotoRow
            Get
                Return CType(Me.Rows(index), PhotoRow)
            End Get
        End Property

        Public Event PhotoRowChanged As PhotoRowChangeEventHandler

        Public Event PhotoRowDeleting As PhotoRowChangeEventHandler

        Public Event PhotoRowDeleted As PhotoRowChangeEventHandler

        Public Event PhotoRowChanging As PhotoRowChangeEventHandler

        Public Overloads Sub AddPhotoRow(ByVal row As PhotoRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' The one-element array matches the single column. Passing Nothing leaves Type at its
        ''' default, DBNull.
        ''' </summary>
        Public Overloads Function AddPhotoRow(ByVal Type As String) As PhotoRow
            Dim rowPhotoRow As PhotoRow = CType(Me.NewRow, PhotoRow)
            rowPhotoRow.ItemArray = New Object() {Type}
            Me.Rows.Add(rowPhotoRow)
            Return rowPhotoRow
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
        ''' Lets the base Clone produce a PhotoDataTable so the cast in Clone succeeds.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New PhotoDataTable
        End Function

        Friend Sub InitVars()
            Me.columnType = MyBase.Columns("Type")
        End Sub

        ''' <summary>
        ''' Type is the only column and has no unique or key constraint, and nulls are allowed.
        ''' Duplicate or missing values are therefore accepted, and rows can be located only by
        ''' scanning.
        ''' </summary>
        Private Sub InitClass()
            Me.columnType = New DataColumn("Type", GetType(String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnType)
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
        ''' Base handlers run first. The typed event fires only when a handler is attached; the
        ''' other three overrides follow the same pattern.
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
        ''' Caches the owning table so the Type accessor can reach its column field.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.tablePhoto = CType(Me.Table, PhotoDataTable)
        End Sub

        ''' <summary>
        ''' A DBNull cell makes the String cast throw, and the exception is rethrown as
        ''' StrongTypingException; check IsTypeNull first.
        ''' </summary>
        Public Property Type() As String
            Get
                Try
                    Return CType(Me(Me.tablePhoto.TypeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tablePhoto.TypeColumn) = Value
            End Set
        End Property

        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tablePhoto.TypeColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull, so IsTypeNull reports True and the Type getter throws.
        ''' </summary>
        Public Sub SetTypeNull()
            Me(Me.tablePhoto.TypeColumn) = System.Convert.DBNull
        End Sub
    End Class

    ''' <summary>
    ''' Event data that pairs the affected row with the action reported by the base row event.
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
