''' <summary>
''' Reads and writes INI file values through the Windows ANSI profile-string functions in kernel32,
''' keeping no state between calls.
''' </summary>
Public Class IniManager
    Public Declare Function GetPrivateProfileString Lib "kernel32.dll" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Public Declare Function WritePrivateProfileString Lib "kernel32.dll" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

    Public Function INI_ReadValueFromFile(ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String, ByVal strFile As String) As String
        Dim sTemp As String
        Dim lNoOfChars As Integer
        ' The API fills this 1024-character buffer and returns how many characters it copied, not
        ' counting the terminating null.
        sTemp = Space$(1024)
        lNoOfChars = GetPrivateProfileString(strSection, strKey, strDefault, sTemp, sTemp.Length, strFile)
        ' Cutting at that count drops the leftover padding, and a missing key yields strDefault
        ' instead.
        INI_ReadValueFromFile = sTemp.Substring(0, lNoOfChars)
    End Function

    Public Function INI_WriteValueToFile(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String, ByVal strFile As String) As Boolean
        Dim intRes As Integer
        intRes = WritePrivateProfileString(strSection, strKey, strValue, strFile)
        ' A nonzero API result converts to True, and zero converts to False.
        INI_WriteValueToFile = intRes
    End Function
End Class
