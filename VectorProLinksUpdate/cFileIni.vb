''' <summary>
''' Reads and writes single key values in INI files through the ANSI Windows profile functions of
''' kernel32. GetIniKeyValue hands a 32768-character StringBuilder to GetPrivateProfileString, which
''' fills it with the key's text, or with sDefault when the key is missing, and returns the buffer's
''' contents while ignoring the copied count. WriteIniKeyValue reports True whenever
''' WritePrivateProfileString returns nonzero.
''' </summary>
Friend Class cFileIni

    Private Const MAX_ENTRY As Integer = 32768

    Private Declare Ansi Function GetPrivateProfileString Lib "kernel32.dll" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    Private Declare Ansi Function WritePrivateProfileString Lib "kernel32.dll" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

    Public Function GetIniKeyValue(ByVal FileName As String, ByVal Section As String, ByVal Keyname As String, Optional ByVal sDefault As String = "") As String
        Dim ret As Integer
        Dim sb As New System.Text.StringBuilder(MAX_ENTRY)
        ret = GetPrivateProfileString(Section, Keyname, sDefault, sb, MAX_ENTRY, FileName)
        Return sb.ToString()
    End Function

    Public Function WriteIniKeyValue(ByVal FileName As String, ByVal Section As String, ByVal Keyname As String, ByVal Value As String) As Boolean
        Return Not (WritePrivateProfileString(Section, Keyname, Value, FileName) = 0)
    End Function

End Class
