''' <summary>
''' Reads and writes single key values in INI-style files through the Windows ANSI profile-string
''' functions in kernel32. Reading passes a fixed-size buffer and the caller's default to the API.
''' Writing reports success as a Boolean taken from the API's return code.
''' </summary>
Public Class cFileIni

   ''' <summary>
   ''' Buffer capacity in characters, passed both to the StringBuilder and as nSize; the API
   ''' truncates longer values to fit.
   ''' </summary>
   Const MAX_ENTRY As Integer = 32768
   Private Declare Function GetPrivateProfileString Lib "kernel32" Alias _
   "GetPrivateProfileStringA" (ByVal lpApplicationName As String, _
   ByVal lpKeyName As String, ByVal lpDefault As String, _
   ByVal lpReturnedString As System.Text.StringBuilder, _
   ByVal nSize As Integer, ByVal lpFileName As String) As Integer

   Private Declare Function WritePrivateProfileString Lib "kernel32" Alias _
   "WritePrivateProfileStringA" (ByVal lpApplicationName As String, _
   ByVal lpKeyName As String, ByVal lpString As String, ByVal _
   lpFileName As String) As Integer

   'Namespace Ini File Programming
   Public Function GetIniKeyValue(ByVal FileName As String, ByVal Section As String, ByVal Keyname As String, Optional ByVal sDefault As String = "") As String

      Dim RetVal As Integer
      Dim sValue As New System.Text.StringBuilder(MAX_ENTRY)
      RetVal = GetPrivateProfileString(Section, Keyname, sDefault, sValue, MAX_ENTRY, FileName)
      ' RetVal is ignored, so a missing file, section or key is indistinguishable from a key whose
      ' stored value equals sDefault.
      GetIniKeyValue = sValue.ToString

   End Function

   Public Function WriteIniKeyValue(ByVal FileName As String, ByVal Section As String, ByVal Keyname As String, ByVal Value As String) As Boolean
      Dim RetVal As Integer

      RetVal = WritePrivateProfileString(Section, Keyname, Value, FileName)
      ' WritePrivateProfileString returns zero on failure, so the result is True only for a
      ' nonzero return.
      WriteIniKeyValue = (RetVal <> 0)
   End Function

End Class
