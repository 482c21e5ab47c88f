' App-wide shared state for the forms: file dialogs, paths, flags and the halves of a Jet
' connection string. Values pass between forms through these fields. For example, Registration
' reads strKey and sets boolTrialVersion, and Rename reads fnAlbum and writes fnTemp.
Option Strict On
Option Explicit On

Module GlobalDims
    Friend ofd1 As New OpenFileDialog
    Friend ofd2 As New OpenFileDialog
    ''' <summary>
    ''' Ends with a backslash, so an image file name can be appended directly.
    ''' </summary>
    Friend strPath As Object = Application.StartupPath & "\images\"
    Friend ofdSaveAs As New SaveFileDialog
    Friend intCurrentRow As Short = 0
    Friend intRollBAK As Integer
    Friend fnOriginalDB As String = Application.StartupPath & "\Negative Organizer.pto"
    Friend arrTypes() As String
    Friend boolChanges As Boolean = False
    Friend arrRolls() As String
    Friend arrRows() As String
    Friend startup As Boolean = True
    Friend drRow As DataRow
    Friend strFilename As String
    Friend strImgFilename As Object
    Friend pd1 As New PrintDialog
    Friend boolready As Boolean = False
    Friend boolRefreshTypes As Boolean = False
    Friend boolResize As Boolean = False
    Friend boolClosed As Boolean = False
    Friend boolError As Boolean = False
    ''' <summary>
    ''' Registration passes this key to clsCrypto64 both when decrypting the typed key and when
    ''' encrypting and decrypting the license file line, so both sides of the check depend on it.
    ''' </summary>
    Friend strKey As String = "g7K*+#X*hd8"
    ''' <summary>
    ''' This half ends with "Data Source=" and strconn2 starts with ";", so the database path goes
    ''' between the two.
    ''' </summary>
    Friend strConn1 As Object = "Provider=Microsoft.Jet.OLEDB.4.0;Password=;User ID=Admin;Data Source="
    Friend strconn2 As Object = ";Mode=Share Deny None;Extended Properties=;Jet OLEDB:System database=;Jet OLEDB:Registry Path=;Jet OLEDB:Database Password=;Jet OLEDB:Engine Type=5;Jet OLEDB:Database Locking Mode=1;Jet OLEDB:Global Partial Bulk Ops=2;Jet OLEDB:Global Bulk Transactions=1;Jet OLEDB:New Database Password=;Jet OLEDB:Create System Database=False;Jet OLEDB:Encrypt Database=False;Jet OLEDB:Don't Copy Locale on Compact=False;Jet OLEDB:Compact Without Replica Repair=False;Jet OLEDB:SFP=False"
    Friend strAlbumCount As String
    ''' <summary>
    ''' Rename sets this to the typed name on OK, or back to fnAlbum on cancel, so a cancel reads as
    ''' an unchanged name.
    ''' </summary>
    Friend fnTemp As String = ""
    Friend boolNewItem As Boolean = False
    ''' <summary>
    ''' Starts True; only Registration.check_reg sets it False.
    ''' </summary>
    Friend boolTrialVersion As Boolean = True
    Friend boolButtonUpdate As Boolean = True
    Friend fnFilename, fnPath, fnAlbum As String
End Module
