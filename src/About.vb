Public Class About

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' KeyPath must be set before Get_Key is called, because Get_Key opens whatever path is stored.
    ''' </summary>
    Dim clsreg As New clsRegControl

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim blTrials As Boolean = True
        clsreg.KeyPath = "Software\melreVo\Negative"
        Dim sreader As System.IO.StreamReader 'setup streamreader
        Dim sUser As String
        sUser = clsreg.Get_Key("UserName")

        Label2.Text = "Copyright " & Chr(169) & " 2004"
        lbWarning.Text = "Warning: This product is protected by copyright law and " & _
                         "international treaties." & _
                         "Unauthourized reproduction or distribution of this program " & _
                         "may result in severe civil and criminal penalties, and will be " & _
                         "prosecuted to the maximum extent possible under the law."

        ' The flag is compared with a local True, so the user name is shown only when
        ' boolTrialVersion is False.
        If boolTrialVersion = blTrials Then
            lbUser.Text = "Not yet registered."
        Else
            lbUser.Text = sUser
        End If

        'get the licensing
        sreader = System.IO.File.OpenText(Application.StartupPath & "\license.txt")
        ' Peek gives -1 at end of file, so each line is appended with CRLF and an empty file
        ' leaves the label unchanged.
        Do While sreader.Peek <> -1
            lblicense.Text &= sreader.ReadLine & vbCrLf
        Loop
        sreader.Close()
        Button1.Focus()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        LinkLabel1.LinkVisited = True
        System.Diagnostics.Process.Start("www.melrevo.ca")
    End Sub

End Class
