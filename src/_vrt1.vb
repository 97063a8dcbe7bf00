''' <summary>
''' Loads a saved scene from lines of text into the shared part array and the shared screen and
''' color settings. w(1) is a comma-separated header holding width, height, and the background and
''' line colors as ARGB integers. Each line from w(2) onward becomes one part, written into data
''' from index start upward. Each new part is passed to fix_vtr2_sub as soon as it is filled, and
''' fix_vtr2 runs once after the last part.
''' </summary>
Module _vrt1
    Public Sub data_load_vrt1(ByRef w() As String, ByVal start As Integer)
        Dim i As Integer
        Dim list() As String
        Dim bold As Boolean, italic As Boolean, strikeout As Boolean, underline As Boolean
        Dim start_no As Integer

        list = Split(w(1), ",")
        screenW = CInt(list(0))
        screenH = CInt(list(1))

        backC = Color.FromArgb(CInt(list(2)))
        lineC = Color.FromArgb(CInt(list(3)))

        start_no = start
        ' The loop covers w(2) through the last line; for example, with w.Length 5, i runs 0 to 2
        ' and reads w(2), w(3) and w(4). data is not resized here, so it must already have slots
        ' up to start plus the line count.
        For i = 0 To w.Length - 3
            bold = False : italic = False : strikeout = False : underline = False

            list = Split(w(i + 2), ",")
            data(start) = New stData("新規パーツ" & CStr(i))
            With data(start)
                .Name = list(0)
                .FileName = list(1)
                .X = CInt(list(2))
                .Y = CInt(list(3))
                .AngleX = CSng(list(4))
                .ZoomX = CSng(list(5))
                .ZoomY = CSng(list(6))
                .A = CInt(list(7))
                ' Adding start_no keeps the file's priorities in order while placing them after
                ' the slots that come before start.
                .Priority = CInt(list(8)) + start_no
                .chkMainColor = CBool(list(9))
                .MainColor = Color.FromArgb(CInt(list(10)))
                .chkTransparent = CBool(list(11))
                .Transparent = Color.FromArgb(CInt(list(12)))
                .FontName = list(13)
                .FontSize = CSng(list(14))

                bold = CBool(list(15))
                italic = CBool(list(16))
                strikeout = CBool(list(17))
                underline = CBool(list(18))

                .FontST = getFontStye(bold, italic, strikeout, underline)
                .Filter = CInt(list(19))
                .DrawType = CInt(list(20))

                fix_vtr2_sub(start)

                start = start + 1
            End With
        Next
        fix_vtr2()
    End Sub
End Module
