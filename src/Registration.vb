' Registers the program against a typed name and key. The key must decrypt with strKey to exactly
' the typed name. Then an encrypted "<name>-Registered" line is written to a file under the
' Windows system32 folder, and the name and a marker GUID are stored through clsRegControl.
' check_reg reads both back and sets boolTrialVersion. The Load handler must set the registry key
' path before any Get_Key or Set_Key call.
Option Strict Off
Option Explicit On
Public Class Registration

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
	End Sub

    Private clsCrypto As clsCrypto64 = New clsCrypto64
    Private clsRegCon As clsRegControl = New clsRegControl
    ''' <summary>
    ''' check_reg builds this same path inline, so the two must stay identical.
    ''' </summary>
    Dim filepath As String = Environ("Windir") & "\system32\sysiom.dll"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim strTemp As String
        Dim FILE_NAME As String
        Dim objWriter As System.IO.StreamWriter
        Dim boolRegged As Boolean

        FILE_NAME = filepath
        ' Decrypt runs before the empty-field check, but its result is only used after that check
        ' passes.
        strTemp = clsCrypto.Decrypt(tbKey.Text, strKey)
        If tbFirst.Text = "" Or tbKey.Text = "" Then
            MsgBox("Empty fields not allowed!")
            Exit Sub
        End If

        If strTemp = tbFirst.Text Then
            strTemp = clsCrypto.Encrypt(tbFirst.Text & "-Registered", strKey)
            Try
                ' CreateText overwrites any existing file, so re-registering replaces the old
                ' line.
                objWriter = System.IO.File.CreateText(FILE_NAME)
                objWriter.WriteLine(strTemp)
                clsRegCon.Set_Key("UserName", tbFirst.Text)
                ' check_reg accepts only this exact GUID value.
                clsRegCon.Set_Key("GUID", "N8K2-LO4B-7SSX-ER6B")
            Catch Excpt As System.IO.IOException
                MsgBox(Excpt.Message)
                objWriter.Close()
                Exit Sub
            Finally
                objWriter.Close()
            End Try
            ' Re-reading what was just written confirms that the encrypted line and the registry
            ' values agree.
            boolRegged = check_reg()
            If boolRegged = True Then
                MsgBox("Registration succsessful!")
                Me.Close()
            Else
                MsgBox("Registration failed")
                ' Undoes the registration by deleting the file and overwriting the GUID with a
                ' value check_reg rejects.
                System.IO.File.Delete(FILE_NAME)
                clsRegCon.Set_Key("GUID", "6H3A-7KLP-E4QQ-6NJZ")
                Exit Sub
            End If
        Else
            MsgBox("Registration failed. Please make sure you entered the" & vbNewLine & _
                   "information correctly and try again.")
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the file's first line decrypts to the registry UserName plus
    ''' "-Registered" and the GUID matches the marker. If the file is missing, no Return runs, so
    ''' the result is Nothing, which becomes False in Button1_Click, and boolTrialVersion is left
    ''' unchanged.
    ''' </summary>
    Private Function check_reg()
        Dim objReader As System.IO.StreamReader
        Dim strKeyUser As String ' This value is stored in the registry
        Dim strKeyGUID As String ' This value is stored in the registry

        strKeyUser = clsRegCon.Get_Key("UserName")
        strKeyGUID = clsRegCon.Get_Key("GUID")


        Try
            If System.IO.File.Exists(Environ("Windir") & "\system32\sysiom.dll") Then
                objReader = System.IO.File.OpenText(Environ("Windir") & "\system32\sysiom.dll")
                Dim strTemp As String = objReader.ReadLine()
                objReader.Close()
                strTemp = clsCrypto.Decrypt(strTemp, strKey)
                If (strTemp = strKeyUser & "-Registered") And (strKeyGUID = "N8K2-LO4B-7SSX-ER6B") Then
                    boolTrialVersion = False
                    Return True
                Else
                    MsgBox("Negative Organizer files have been altered or Registration Key is incorrect.")
                    boolTrialVersion = True
                    Return False
                End If
            End If
        Catch Excpt As System.IO.IOException
            MsgBox(Excpt.Message)
            Return False
        End Try
    End Function

    Private Sub Registration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run before any registry read. With DefaultValue empty, a missing UserName leaves
        ' tbFirst blank.
        clsRegCon.KeyPath = "Software\melreVo\Negative"
        clsRegCon.DefaultValue = ""
        tbFirst.Text = CStr(clsRegCon.Get_Key("UserName"))
        ' An already registered copy locks the button and key field, so the form only shows the
        ' name.
        If boolTrialVersion = False Then
            Button1.Enabled = False
            Me.Text = "Registered"
            tbKey.Enabled = False
        End If

    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        LinkLabel1.LinkVisited = True
        System.Diagnostics.Process.Start("www.xyz.example")
    End Sub
End Class
