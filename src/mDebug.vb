''' <summary>
''' Collects debug text in one module string, each addition ended by CRLF, until cleared.
''' </summary>
Module mDebug
    Dim strDebug As String = ""
    Public Sub mDebug_add(ByVal str As String)
        strDebug &= str & vbCrLf
    End Sub
    Public Sub mDebug_Clear()
        strDebug = ""
    End Sub
    Public Function mDebug_getStr() As String
        Return strDebug
    End Function
End Module
