''' <summary>
''' Loads a scene format that carries 3D position, rotation and scale, zoom settings, lighting and a
''' camera, and it hands each loaded part on to the next format's fix-up step. fix_vtr4_sub sets the
''' mask and specular fields to fixed values for one part and then calls fix_vtr5_sub, and fix_vtr4
''' forwards to fix_vtr5. data_load_vrt4 reads those same fields from the file, so it calls
''' fix_vtr5_sub directly and the fixed values do not replace what was read.
''' </summary>
Module _vrt4
    Public Sub fix_vtr4()
        fix_vtr5()
    End Sub
    Public Sub fix_vtr4_sub(ByVal id As Integer)
        ' The values set here are Mask 0, specular 0 and specularSharpness 100, and they are
        ' applied before the part goes on to fix_vtr5_sub.
        data(id).Mask = 0
        data(id).specular = 0
        data(id).specularSharpness = 100
        fix_vtr5_sub(id)
    End Sub

    Public Sub data_load_vrt4(ByRef w() As String, ByVal start As Integer)
        Dim i As Integer
        Dim list() As String
        Dim bold As Boolean, italic As Boolean, strikeout As Boolean, underline As Boolean
        Dim start_no As Integer

        list = Split(w(1), ",")
        screenW = CInt(list(0))
        screenH = CInt(list(1))

        ' formEnable is set to False for the three control writes below and set back to True right
        ' after them.
        frmMain.formEnable = False
        frmMain.chkZoomEnable.Checked = CBool(list(2))
        frmMain.numZoomW.Value = CInt(list(3))
        frmMain.numZoomH.Value = CInt(list(4))
        frmMain.formEnable = True

        backC = Color.FromArgb(CInt(list(5)))
        lineC = Color.FromArgb(CInt(list(6)))
        ' Header field 7 is not read, so the light color is taken from field 8.
        lightC = Color.FromArgb(CInt(list(8)))

        light_AngleX = CSng(list(9))
        light_AngleY = CSng(list(10))
        camera_AngleX = CSng(list(11))
        camera_AngleY = CSng(list(12))
        camera_R = CSng(list(13))

        start_no = start
        ' Each part line is split into at least 34 comma-separated fields, indices 0 to 33, and a
        ' shorter line fails on the first index it lacks.
        For i = 0 To w.Length - 3
            bold = False : italic = False : strikeout = False : underline = False

            list = Split(w(i + 2), ",")
            data(start) = New stData("新規パーツ" & CStr(i))
            With data(start)
                .PartsType = CInt(list(0))
                .Name = list(1)
                .FileName = list(2)
                .X = CSng(list(3))
                .Y = CSng(list(4))
                .Z = CSng(list(5))
                .AngleX = CSng(list(6))
                .AngleY = CSng(list(7))
                .AngleZ = CSng(list(8))

                .ZoomX = CSng(list(9))
                .ZoomY = CSng(list(10))
                .ZoomZ = CSng(list(11))

                .Priority = CInt(list(12)) + start_no

                .chkMainColor = CBool(list(13))
                .MainColor = Color.FromArgb(CInt(list(14)))
                ' The alpha is taken from the packed main color rather than from a field of its
                ' own; for example, field 14 equal to -1 gives A = 255.
                .A = .MainColor.A
                .chkTransparent = CBool(list(15))
                .Transparent = Color.FromArgb(CInt(list(16)))
                .FontName = list(17)
                .FontSize = CSng(list(18))

                bold = CBool(list(19))
                italic = CBool(list(20))
                strikeout = CBool(list(21))
                underline = CBool(list(22))

                .FontST = getFontStye(bold, italic, strikeout, underline)
                .Filter = CInt(list(23))
                .DrawType = CInt(list(24))
                .Turn = CInt(list(25))
                .Mask = CInt(list(26))

                .args1 = CSng(list(27))
                .args2 = CSng(list(28))
                .args3 = CSng(list(29))
                .args4 = CSng(list(30))

                .brightness = CSng(list(31))
                .specular = CSng(list(32))
                .specularSharpness = CSng(list(33))

                fix_vtr5_sub(start)
                start = start + 1
            End With
        Next
        fix_vtr5()
    End Sub

End Module
