' Stand-in for the Windows profile API of kernel32 (GetPrivateProfileString,
' WritePrivateProfileString), which Mono does not have: a plain reader and writer of
' "[section]" / "key=value" settings files.
Public Module Kernel32

    Private Function findKey(ByVal lines As List(Of String), ByVal section As String, ByVal key As String, ByRef sectionEnd As Integer) As Integer
        Dim inSection As Boolean = False
        sectionEnd = -1
        For i As Integer = 0 To lines.Count - 1
            Dim t As String = lines(i).Trim()
            If t.StartsWith("[") AndAlso t.EndsWith("]") Then
                inSection = String.Equals(t.Substring(1, t.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
                If inSection Then sectionEnd = i + 1
            ElseIf inSection Then
                If t <> "" Then sectionEnd = i + 1
                Dim eq As Integer = t.IndexOf("="c)
                If eq > 0 AndAlso String.Equals(t.Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return i
            End If
        Next
        Return -1
    End Function

    Private Function readLines(ByVal file As String) As List(Of String)
        If Not IO.File.Exists(file) Then Return New List(Of String)
        Return New List(Of String)(IO.File.ReadAllLines(file, Text.Encoding.Default))
    End Function

    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String,
                                            ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim lines As List(Of String) = readLines(lpFileName)
        Dim sectionEnd As Integer
        ' A null section or key gives lpDefault here, whereas Windows then returns all section
        ' names or all key names of the section.
        Dim i As Integer = findKey(lines, lpApplicationName, lpKeyName, sectionEnd)
        Dim value As String = lpDefault
        If i >= 0 Then value = lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim()
        If value.Length > nSize - 1 Then value = value.Substring(0, nSize - 1)
        lpReturnedString = value & New String(ChrW(0), nSize - value.Length)
        Return value.Length
    End Function

    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Dim lines As List(Of String) = readLines(lpFileName)
        Dim sectionEnd As Integer
        Dim i As Integer = findKey(lines, lpApplicationName, lpKeyName, sectionEnd)
        ' A null lpString is written here as an empty value, whereas Windows deletes the key.
        Dim line As String = lpKeyName & "=" & lpString
        If i >= 0 Then
            lines(i) = line
        ElseIf sectionEnd >= 0 Then
            lines.Insert(sectionEnd, line)
        Else
            lines.Add("[" & lpApplicationName & "]")
            lines.Add(line)
        End If
        Try
            IO.File.WriteAllLines(lpFileName, lines, Text.Encoding.Default)
        Catch ex As IO.IOException
            Return 0
        End Try
        Return 1
    End Function

End Module
