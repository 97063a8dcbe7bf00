''' <summary>
''' Reads and writes string values in one fixed section of an INI file that sits in the
''' application's startup folder, using the Windows private-profile API. The constructor fixes the
''' file name and section, and every read, write or existence check resolves the full path again
''' through getFilePath.
''' </summary>
Class cIniData
    Public section As String
    Public filename As String

    Public Declare Function GetPrivateProfileInt Lib "kernel32" Alias "GetPrivateProfileIntA" ( _
        ByVal lpApplicationName As String, _
        ByVal lpKeyName As String, _
        ByVal nDefault As Integer, _
        ByVal lpFileName As String) _
        As Integer

    Public Sub New(ByVal _filename As String, ByVal _section As String)
        filename = _filename
        section = _section
    End Sub

    Public Function getString(ByVal key As String) As String
        ' The buffer holds 1024 null characters, so longer values come back truncated.
        Dim buff As String = New String(CChar(vbNullChar), &H400)

        GetPrivateProfileString(section, key, "", buff, buff.Length, getFilePath)

        ' The API null-terminates what it copies, so cutting at the first null yields just the
        ' value.
        Return buff.Substring(0, buff.IndexOf(vbNullChar))
    End Function

    Public Function getString(ByVal key As String, ByVal def As String) As String
        Dim buff As String = New String(CChar(vbNullChar), &H400)

        ' The value in def is returned when the key or section is absent.
        GetPrivateProfileString(section, key, def, buff, buff.Length, getFilePath)

        Return buff.Substring(0, buff.IndexOf(vbNullChar))
    End Function

    Public Function setString(ByVal key As String, ByVal value As String) As Boolean
        Dim success = WritePrivateProfileString(section, key, value, getFilePath)

        ' The API returns zero on failure, so any nonzero result means the write succeeded.
        Return (success <> 0)
    End Function

    Public Function getFilePath() As String
        ' The path is built from the executable's folder, not the current working directory.
        Return Application.StartupPath & "\" & filename
    End Function

    Public Function isFileExist() As Boolean
        Return System.IO.File.Exists(getFilePath)
    End Function
End Class
