''' <summary>
''' Chooses a dialog from the command-line arguments. "About" and "Registration" run that form as
''' the main window. "Rename &lt;album&gt;" puts the album in fnAlbum, shows Rename modally and then
''' prints fnTemp. Any other input prints the usage lines.
''' </summary>
Module Startup

    ' Runs one dialog, named on the command line.
    Sub Main(ByVal args() As String)
        If args.Length = 1 AndAlso args(0) = "About" Then
            Application.Run(New About)
        ElseIf args.Length = 1 AndAlso args(0) = "Registration" Then
            Application.Run(New Registration)
        ElseIf args.Length = 2 AndAlso args(0) = "Rename" Then
            fnAlbum = args(1)
            Dim frmRename As New Rename
            frmRename.ShowDialog()
            Console.WriteLine(fnTemp)
        Else
            Console.WriteLine("About" & vbNewLine & "Registration" & vbNewLine & "Rename <album>")
        End If
    End Sub

End Module
