''' <summary>
''' Reads and writes string values in an INI file through the ANSI Win32 profile functions; SetFile
''' must be called first, because both methods take the path from it.
''' </summary>
Public Class ClassINI
    Public Sub New()

    End Sub
    Private strFilename As String
    Public Sub SetFile(Filename As String)
        strFilename = Filename
    End Sub
    Public Function GetString(Section As String, Key As String, [Default] As String) As String
        ' The 256 capacity is passed as nSize, so a longer value comes back cut short.
        Dim buffer As New System.Text.StringBuilder(256)
        Dim length As Integer
        Dim Result As String
        Result = ""
        ' The API returns the count of characters copied, without the terminator. A missing key
        ' yields the Default text instead.
        length = GetPrivateProfileString(Section, Key, [Default], buffer, buffer.Capacity, strFilename)
        If length > 0 Then
            ' Trims the buffer to that count. A zero count, such as from an empty stored value,
            ' leaves Result empty.
            Result = Left(buffer.ToString, length)
        End If
        Return Result
    End Function

    Public Sub WriteString(Section As String, Key As String, Value As String)
        WritePrivateProfileString(Section, Key, Value, strFilename)
    End Sub
    Private Declare Function GetPrivateProfileString Lib "kernel32.dll" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function WritePrivateProfileString Lib "kernel32.dll" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

End Class
