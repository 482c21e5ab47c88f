Option Strict On
Option Explicit On
Public Class Rename

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    Private Sub Rename_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = fnAlbum

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' fnTemp holds the result, so Cancel puts the old name back into it.
        fnTemp = fnAlbum
        Me.Hide()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' An empty name is refused and fnTemp is left unchanged.
        If TextBox1.Text = "" Then
            MsgBox("You must enter a name.")
            Exit Sub
        End If

        fnTemp = TextBox1.Text
        Me.Hide()
    End Sub

End Class
