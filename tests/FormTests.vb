Imports System.IO
Imports Microsoft.Win32

' The dialogs share GlobalDims and the registry, so these tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class FormTests

    ''' <summary>
    ''' The HKCU subkey shared by the registry tests. RegistryValuesAreSetAndDefaulted deletes it
    ''' whole.
    ''' </summary>
    Private Const KeyPath As String = "Software\melreVo\Negative"

    ' Runs the call with a timer going that hands each form opened meanwhile (a message box or a
    ' dialog) to the handler once, and counts those forms.
    Private Function WhileFormsOpen(ByVal actCall As Action, ByVal actHandler As Action(Of Form)) As Integer
        ' Forms already open before the call are seeded as seen, so only forms opened during the
        ' call are counted and handled.
        Dim lstSeen As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim intOpened As Integer = 0
        ' A WinForms timer ticks through the message loop, and a modal dialog or message box pumps
        ' that loop. So the tick can reach a form while actCall is still blocked inside it.
        Dim tmr As New Timer
        tmr.Interval = 200
        AddHandler tmr.Tick, Sub()
                                 ' The open forms are copied first because the handler may close a
                                 ' form, which would change the collection during the loop.
                                 For Each frmOpen As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                     If Not lstSeen.Contains(frmOpen) Then
                                         lstSeen.Add(frmOpen)
                                         intOpened += 1
                                         actHandler(frmOpen)
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        actCall()
        tmr.Stop()
        Return intOpened
    End Function

    Private Function ClickClosingMessages(ByVal btn As Button) As Integer
        ' Each message box opened by the click is closed as soon as it is seen, so the click
        ' returns. The result is the number of messages shown.
        Return WhileFormsOpen(AddressOf btn.PerformClick, Sub(frmMessage) frmMessage.Close())
    End Function

    <Fact>
    Public Sub AboutShowsUnregisteredAndLicence()
        ' Under dotnet test the program's folder is the test host's, so the licence that the build
        ' puts beside the tests is copied there while the dialog is open.
        Dim fnLicense As String = Path.Combine(Application.StartupPath, "license.txt")
        Dim fnShipped As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "license.txt")
        ' Only a licence that this test copied is deleted afterwards; a licence already in that
        ' folder is left in place.
        Dim boolCopied As Boolean = Not File.Exists(fnLicense)
        If boolCopied Then File.Copy(fnShipped, fnLicense)
        Try
            Dim frmAbout As New About
            frmAbout.Show()
            Assert.Equal("Not yet registered.", frmAbout.lbUser.Text)
            ' The label is expected to hold the file's lines joined by CRLF, plus a final CRLF.
            Assert.Equal(String.Join(vbCrLf, File.ReadAllLines(fnShipped)) & vbCrLf, frmAbout.lblicense.Text)
            frmAbout.Button1.PerformClick()
            ' Button1 must close the form; a form opened with Show is disposed when it closes.
            Assert.True(frmAbout.IsDisposed)
        Finally
            If boolCopied Then File.Delete(fnLicense)
        End Try
    End Sub

    <Fact>
    Public Sub RenameSetsTheResult()
        ' Rename reads fnAlbum when it loads, which gives the initial text checked below.
        fnAlbum = "Summer"
        Dim frmRename As New Rename
        frmRename.Show()
        Assert.Equal("Summer", frmRename.TextBox1.Text)
        frmRename.TextBox1.Text = "Winter"
        frmRename.Button1.PerformClick()
        Assert.Equal("Winter", fnTemp)
        ' OK is expected to hide the form, not close it, so the same instance can be shown again
        ' below.
        Assert.False(frmRename.Visible)

        frmRename.Show()
        frmRename.TextBox1.Text = "Spring"
        ' Button2 must restore fnTemp to the album name and ignore the typed "Spring".
        frmRename.Button2.PerformClick()
        Assert.Equal("Summer", fnTemp)

        frmRename.Show()
        frmRename.TextBox1.Text = ""
        ' An empty name must give exactly one message and leave fnTemp unchanged.
        Assert.Equal(1, ClickClosingMessages(frmRename.Button1))
        Assert.Equal("Summer", fnTemp)
        frmRename.Close()
    End Sub

    <Fact>
    Public Sub StartRenamePrintsTheNewName()
        ' Console output is captured to read what Main prints. It is restored in Finally, so a
        ' failure leaves no later test writing into swOut.
        Dim twConsole As TextWriter = Console.Out
        Dim swOut As New StringWriter
        Console.SetOut(swOut)
        Try
            ' Main blocks in ShowDialog. The handler fills in the name and clicks OK so that Main
            ' can go on to print.
            Assert.Equal(1, WhileFormsOpen(Sub() Startup.Main(New String() {"Rename", "Summer"}),
                                           Sub(frmRename)
                                               CType(frmRename, Rename).TextBox1.Text = "Winter"
                                               CType(frmRename, Rename).Button1.PerformClick()
                                           End Sub))
        Finally
            Console.SetOut(twConsole)
        End Try
        ' Main prints fnTemp with one WriteLine, hence the single trailing newline.
        Assert.Equal("Winter" & Environment.NewLine, swOut.ToString())
    End Sub

    <Fact>
    Public Sub RegistrationRefusesEmptyFieldsAndWrongKey()
        Dim clsreg As New clsRegControl
        clsreg.KeyPath = KeyPath
        ' A stored user name is expected to prefill tbFirst. The GUID value is removed next so
        ' that no earlier registration is left.
        clsreg.Set_Key("UserName", "Test User")
        ' Passing False to DeleteValue makes an absent GUID no error.
        Registry.CurrentUser.CreateSubKey(KeyPath).DeleteValue("GUID", False)
        Dim frmRegistration As New Registration
        frmRegistration.Show()
        Assert.Equal("Test User", frmRegistration.tbFirst.Text)

        ' An empty key and an invalid key must each give one message, store no GUID and leave
        ' boolTrialVersion True.
        For Each strKeyTyped As String In New String() {"", "not a key"}
            frmRegistration.tbKey.Text = strKeyTyped
            Assert.Equal(1, ClickClosingMessages(frmRegistration.Button1))
            Assert.Null(Registry.CurrentUser.OpenSubKey(KeyPath).GetValue("GUID"))
            Assert.True(boolTrialVersion)
        Next
        frmRegistration.Close()
    End Sub

    <Fact>
    Public Sub RegistryValuesAreSetAndDefaulted()
        Dim clsreg As New clsRegControl
        clsreg.KeyPath = KeyPath
        clsreg.DefaultValue = "none"
        ' Removing the whole subkey (False: no error if it is missing) forces Get_Key to fall back
        ' to DefaultValue.
        Registry.CurrentUser.DeleteSubKeyTree(KeyPath, False)
        Assert.Equal("none", clsreg.Get_Key("NoSuchValue"))
        clsreg.Set_Key("TestValue", "42")
        Assert.Equal("42", clsreg.Get_Key("TestValue"))
    End Sub

End Class
