''' <summary>
''' Replaces the Windows Forms cursor currently shown with the given one.
''' </summary>
Module mCursor
    Public Sub mCursor_Set(ByVal c As Windows.Forms.Cursor)
        Windows.Forms.Cursor.Current = c
    End Sub
End Module
