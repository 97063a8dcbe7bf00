' Path helpers wrapping System.IO, plus two families of CSV readers. The stream readers pull one
' comma-separated field at a time through CSV_Read_One, which raises the shared mFile_CRLF flag
' when a field ends at a line break. The array readers take consecutive elements of an already
' split string array starting at a given index. Composite readers read their fields in a fixed
' order, so for D3Trans that is position, angle, then scale.
Option Explicit On
Option Strict On
Imports Microsoft.DirectX
Public Module mFile
    ''' <summary>
    ''' Set to True by CSV_Read_One at a line break and never reset to False in this module, so the
    ''' caller must clear it before reading the next line.
    ''' </summary>
    Public mFile_CRLF As Boolean = False
    Public Function mFile_GetFileName(ByVal FullPath As String) As String
        Return IO.Path.GetFileName(FullPath)
    End Function
    Public Function mFile_GetFileNameWithoutExtension(ByVal FullPath As String) As String
        Return IO.Path.GetFileNameWithoutExtension(FullPath)
    End Function
    Public Function mFile_GetFileExtention(ByVal FullPath As String) As String
        ' Substring(1) drops the leading dot, so "a.txt" gives "txt"; a path with no extension
        ' gives an empty string, and Substring then throws ArgumentOutOfRangeException.
        Return IO.Path.GetExtension(FullPath).Substring(1)
    End Function
    Public Function mFile_GetDirectoryName(ByVal FullPath As String) As String
        Return IO.Path.GetDirectoryName(FullPath)
    End Function
    Public Function mFile_GetCurrentDirectry() As String
        Return IO.Directory.GetCurrentDirectory()
    End Function
    Public Function mFile_Exist(ByVal FullPath As String) As Boolean
        Return IO.File.Exists(FullPath)
    End Function
#Region "File_Read_()"
    ''' <summary>
    ''' Reads one character at a time until a comma, a line break or the end of the stream, and
    ''' returns the characters before that point. With "1.5,2" followed by CRLF, the first call
    ''' returns "1.5" and the second returns "2" and sets mFile_CRLF. An empty field returns "".
    ''' </summary>
    Public Function CSV_Read_One(ByRef sr As IO.StreamReader) As String
        Dim strget As String = ""
        Dim str1 As String
        Try
            str1 = ""
            Do While sr.Peek <> -1
                strget = CStr(ChrW(sr.Read)) '１バイト読み込む
                If strget = "," Then Exit Do
                If strget = vbCr OrElse strget = vbLf OrElse strget = vbCrLf Then
                    ' The extra Read consumes the LF of a CRLF pair, so the next call starts at
                    ' the first character of the following line.
                    strget = CStr(sr.Read)
                    mFile_CRLF = True
                    Exit Do
                End If
                str1 &= strget
            Loop
        Catch ex As Exception
            ' Breaks into an attached debugger, then rethrows with the original stack trace.
            If Diagnostics.Debugger.IsAttached Then Diagnostics.Debugger.Break()
            Throw
        End Try

        Return str1
    End Function
    Public Function CSV_Read_PointF(ByRef sr As IO.StreamReader) As PointF
        Dim pPointF As PointF
        ' Fields are read in order X then Y; CSng of an empty or non-numeric field throws
        ' InvalidCastException.
        pPointF.X = CSng(CSV_Read_One(sr))
        pPointF.Y = CSng(CSV_Read_One(sr))
        Return pPointF
    End Function
    Public Function CSV_Read_Point(ByRef sr As IO.StreamReader) As Point
        Dim pPoint As Point
        pPoint.X = CInt(CSV_Read_One(sr))
        pPoint.Y = CInt(CSV_Read_One(sr))
        Return pPoint
    End Function
    Public Function CSV_Read_stDiv(ByRef sr As IO.StreamReader) As stDiv
        Dim Div As stDiv
        Div.X = CInt(CSV_Read_One(sr))
        Div.Y = CInt(CSV_Read_One(sr))
        Return Div
    End Function
    Public Function CSV_Read_Vector2(ByRef sr As IO.StreamReader) As Vector2
        Dim v2 As Vector2
        v2.X = CSng(CSV_Read_One(sr))
        v2.Y = CSng(CSV_Read_One(sr))
        Return v2
    End Function
    Public Function CSV_Read_Vector3(ByRef sr As IO.StreamReader) As Vector3
        Dim v3 As Vector3
        v3.X = CSng(CSV_Read_One(sr))
        v3.Y = CSng(CSV_Read_One(sr))
        v3.Z = CSng(CSV_Read_One(sr))
        Return v3
    End Function
    Public Function CSV_Read_Vector4(ByRef sr As IO.StreamReader) As Vector4
        Dim v4 As Vector4
        v4.X = CSng(CSV_Read_One(sr))
        v4.Y = CSng(CSV_Read_One(sr))
        v4.Z = CSng(CSV_Read_One(sr))
        v4.W = CSng(CSV_Read_One(sr))
        Return v4
    End Function
    Public Function CSV_Read_D3Trans(ByRef sr As IO.StreamReader) As D3Trans
        Dim Trans As New D3Trans
        Trans.Pos.X = CSng(CSV_Read_One(sr))
        Trans.Pos.Y = CSng(CSV_Read_One(sr))
        Trans.Pos.Z = CSng(CSV_Read_One(sr))
        Trans.Angle.X = CSng(CSV_Read_One(sr))
        Trans.Angle.Y = CSng(CSV_Read_One(sr))
        Trans.Angle.Z = CSng(CSV_Read_One(sr))
        Trans.Scale.X = CSng(CSV_Read_One(sr))
        Trans.Scale.Y = CSng(CSV_Read_One(sr))
        Trans.Scale.Z = CSng(CSV_Read_One(sr))
        Return Trans
    End Function
#End Region
#Region "CSV_Read_"
    ''' <summary>
    ''' Reads elements Now2 and Now2 + 1, so the next value starts two elements later; an index past
    ''' the end throws IndexOutOfRangeException.
    ''' </summary>
    Public Function CSV_Read_PointF(ByRef str As String(), ByVal Now2 As Integer) As PointF
        Dim pPointF As PointF
        pPointF.X = CSng(str(Now2))
        pPointF.Y = CSng(str(Now2 + 1))
        Return pPointF
    End Function
    Public Function CSV_Read_Point(ByRef str As String(), ByVal Now2 As Integer) As Point
        Dim pPoint As Point
        pPoint.X = CInt(str(Now2))
        pPoint.Y = CInt(str(Now2 + 1))
        Return pPoint
    End Function
    Public Function CSV_Read_stDiv(ByRef str As String(), ByVal Now2 As Integer) As stDiv
        Dim Div As stDiv
        Div.X = CInt(str(Now2))
        Div.Y = CInt(str(Now2 + 1))
        Return Div
    End Function
    Public Function CSV_Read_Vector2(ByRef str As String(), ByVal Now2 As Integer) As Vector2
        Dim v2 As Vector2
        v2.X = CSng(str(Now2))
        v2.Y = CSng(str(Now2 + 1))
        Return v2
    End Function
    Public Function CSV_Read_Vector3(ByRef str As String(), ByVal Now3 As Integer) As Vector3
        Dim v3 As Vector3
        v3.X = CSng(str(Now3))
        v3.Y = CSng(str(Now3 + 1))
        v3.Z = CSng(str(Now3 + 2))
        Return v3
    End Function
    Public Function CSV_Read_Vector4(ByRef str As String(), ByVal Now4 As Integer) As Vector4
        Dim v4 As Vector4
        v4.X = CSng(str(Now4))
        v4.Y = CSng(str(Now4 + 1))
        v4.Z = CSng(str(Now4 + 2))
        v4.W = CSng(str(Now4 + 3))
        Return v4
    End Function
    ''' <summary>
    ''' Uses nine elements starting at Now9: position XYZ, then angle XYZ, then scale XYZ.
    ''' </summary>
    Public Function CSV_Read_D3Trans(ByRef str As String(), ByVal Now9 As Integer) As D3Trans
        Dim Trans As New D3Trans
        Trans.Pos.X = CSng(str(Now9))
        Trans.Pos.Y = CSng(str(Now9 + 1))
        Trans.Pos.Z = CSng(str(Now9 + 2))
        Trans.Angle.X = CSng(str(Now9 + 3))
        Trans.Angle.Y = CSng(str(Now9 + 4))
        Trans.Angle.Z = CSng(str(Now9 + 5))
        Trans.Scale.X = CSng(str(Now9 + 6))
        Trans.Scale.Y = CSng(str(Now9 + 7))
        Trans.Scale.Z = CSng(str(Now9 + 8))
        Return Trans
    End Function
#End Region
End Module
