''' <summary>
''' Loads a comma-separated scene into the shared data array and screen globals. Each part then goes
''' through fix_vtr3_sub, and the scene through fix_vtr3, to fill in what this layout lacks.
''' fix_vtr2 and fix_vtr2_sub run the same chain on data that is already loaded.
''' </summary>
Module _vrt2

    Public Sub fix_vtr2()
        fix_vtr3()
    End Sub

    Public Sub fix_vtr2_sub(ByVal id As Integer)
        data(id).Turn = 0
        fix_vtr3_sub(id)
    End Sub

    ''' <summary>
    ''' w(0) is not read. w(1) holds the width, the height and two colours, and each later line
    ''' becomes one part, stored from index start upward.
    ''' </summary>
    Public Sub data_load_vrt2(ByRef w() As String, ByVal start As Integer)
        Dim strs() As String
        Dim id As Integer
        Dim i As Integer
        Dim f1 As Boolean
        Dim f2 As Boolean
        Dim f3 As Boolean
        Dim f4 As Boolean

        strs = Split(w(1), ",")
        screenW = CInt(strs(0))
        screenH = CInt(strs(1))

        backC = Color.FromArgb(CInt(strs(2)))
        lineC = Color.FromArgb(CInt(strs(3)))

        id = start
        ' If w has only two lines, the loop runs zero times, but fix_vtr3 still runs afterwards.
        For i = 0 To w.Length - 3
            f1 = False
            f2 = False
            f3 = False
            f4 = False
            strs = Split(w(i + 2), ",")
            data(start) = New stData("新規パーツ" & i)
            With data(start)
                .Name = strs(0)
                .FileName = strs(1)
                .X = CInt(strs(2))
                .Y = CInt(strs(3))
                .AngleX = CSng(strs(4))
                .ZoomX = CSng(strs(5))
                .ZoomY = CSng(strs(6))
                .A = CInt(strs(7))
                ' id keeps the first index, so every part's priority is shifted by it: with start
                ' 5 and a stored 2, the priority is 7.
                .Priority = CInt(strs(8)) + id
                .chkMainColor = CBool(strs(9))
                .MainColor = Color.FromArgb(CInt(strs(10)))
                .chkTransparent = CBool(strs(11))
                .Transparent = Color.FromArgb(CInt((strs(12))))
                .FontName = strs(13)
                .FontSize = CSng(strs(14))
                f1 = CBool(strs(15))
                f2 = CBool(strs(16))
                f3 = CBool(strs(17))
                f4 = CBool(strs(18))
                .FontST = getFontStye(f1, f2, f3, f4)
                .Filter = CInt(strs(19))
                .DrawType = CInt(strs(20))
                .Turn = CInt(strs(21))

            End With
            fix_vtr3_sub(start)
            start += 1
        Next
        fix_vtr3()
    End Sub

End Module
