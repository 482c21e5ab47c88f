Imports Microsoft.Win32
Public Class clsRegControl

    Private strPath As String
    Private strDefaultValue As String
    Private oReg As Registry
    Private oRegKey As RegistryKey
    Private sValue As String
    Public Property KeyPath()
        Get
            KeyPath = strPath
        End Get
        Set(ByVal Value)
            strPath = Value
        End Set
    End Property
    Public Property DefaultValue()
        Get
            DefaultValue = strDefaultValue
        End Get
        Set(ByVal Value)
            strDefaultValue = Value
        End Set
    End Property
    ''' <summary>
    ''' Opens the KeyPath subkey under HKEY_CURRENT_USER, creating it if absent, and returns the
    ''' named value, or DefaultValue when that value does not exist.
    ''' </summary>
    Public Function Get_Key(ByVal key As String)
        oRegKey = Registry.CurrentUser.CreateSubKey(strPath)
        sValue = oRegKey.GetValue(key, strDefaultValue)
        oRegKey.Close()
        Return sValue
    End Function

    Public Function Set_Key(ByVal Key As String, ByVal Value As String)
        oRegKey = Registry.CurrentUser.CreateSubKey(strPath)
        oRegKey.SetValue(Key, Value)
        oRegKey.Close()
        Dim strCheck As String
        strCheck = Get_Key(Key)
        ' The value is read back through Get_Key, and vbTrue is returned only when StrComp reports
        ' a match; otherwise vbFalse.
        If StrComp(strCheck, Value) = 0 Then
            Return (vbTrue)
        End If
        Return vbFalse
    End Function
End Class
