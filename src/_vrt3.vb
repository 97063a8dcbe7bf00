''' <summary>
''' Supplies defaults for fields a scene may lack, and loads a fuller comma-separated layout that
''' stores those fields. fix_vtr3_sub zeroes a part's depth, extra rotation and extra fields,
''' chooses picture or text by whether its file exists, then hands the part to fix_vtr4_sub.
''' fix_vtr3 sets the view, light and camera globals before calling fix_vtr4. data_load_vrt3 reads
''' those same values from the file instead, then calls the vtr4 routines directly.
''' </summary>
Module _vrt3

    Public Sub fix_vtr3()
        With frmMain
            ' formEnable is False only while the zoom checkbox and sizes are set to their
            ' defaults, and it is set True afterwards.
            .formEnable = False

            .chkZoomEnable.Checked = False
            .numZoomW.Value = 400
            .numZoomH.Value = 400

            .formEnable = True
        End With

        lightC = Color.White

        light_AngleX = 320
        light_AngleY = 230

        camera_AngleX = DEF_CAMERA_ANGLE_X
        camera_AngleY = DEF_CAMERA_ANGLE_Y
        camera_R = 7

        fix_vtr4()
    End Sub

    Public Sub fix_vtr3_sub(ByVal id As Integer)
        With data(id)
            .Z = 0
            .AngleY = 0
            .AngleZ = 0

            .ZoomZ = 0

            ' A part whose file mFile_Exist reports as present is treated as a picture; any other
            ' part becomes text.
            If mFile_Exist(.FileName) = True Then
                .PartsType = TYPE_PICTURE
            Else
                .PartsType = TYPE_TEXT
            End If

            .args1 = 0
            .args2 = 0
            .args3 = 0
            .args4 = 0

            .brightness = 127
        End With
        fix_vtr4_sub(id)
    End Sub


    Public Sub data_load_vrt3(ByRef w() As String, ByVal start As Integer)
        Dim strs() As String
        Dim id As Integer
        Dim i As Integer

        Dim f1 As Boolean
        Dim f2 As Boolean
        Dim f3 As Boolean
        Dim f4 As Boolean

        ' Header fields 0 to 13 are read, except index 7, which is skipped.
        strs = Split(w(1), ",")
        screenW = CInt(strs(0))
        screenH = CInt(strs(1))

        With frmMain

            .formEnable = False

            .chkZoomEnable.Checked = CBool(strs(2))
            .numZoomW.Value = CInt(strs(3))
            .numZoomH.Value = CInt(strs(4))

            .formEnable = True

        End With

        backC = Color.FromArgb(CInt(strs(5)))

        lineC = Color.FromArgb(CInt(strs(6)))

        lightC = Color.FromArgb(CInt(strs(8)))

        light_AngleX = CSng(strs(9))
        light_AngleY = CSng(strs(10))
        camera_AngleX = CSng(strs(11))
        camera_AngleY = CSng(strs(12))
        camera_R = CSng(strs(13))

        id = start
        ' Each part line needs 31 fields. As in data_load_vrt2, id holds the first index and is
        ' added to every priority.
        For i = 0 To w.Length - 3
            f1 = False
            f2 = False
            f3 = False
            f4 = False
            strs = Split(w(i + 2), ",")
            data(start) = New stData("新規パーツ" & i)
            With data(start)
                .PartsType = CInt(strs(0))
                .Name = strs(1)
                .FileName = strs(2)
                .X = CSng(strs(3))
                .Y = CSng(strs(4))
                .Z = CSng(strs(5))
                .AngleX = CSng(strs(6))
                .AngleY = CSng(strs(7))
                .AngleZ = CSng(strs(8))
                .ZoomX = CSng(strs(9))
                .ZoomY = CSng(strs(10))
                .ZoomZ = CSng(strs(11))
                .Priority = CInt(strs(12)) + id
                .chkMainColor = CBool(strs(13))
                .MainColor = Color.FromArgb(CInt(strs(14)))
                ' Alpha comes from the main colour: a stored -16777216 is opaque black, so A
                ' becomes 255.
                .A = .MainColor.A

                .chkTransparent = CBool(strs(15))
                .Transparent = Color.FromArgb(CInt((strs(16))))
                .FontName = strs(17)
                .FontSize = CSng(strs(18))
                f1 = CBool(strs(19))
                f2 = CBool(strs(20))
                f3 = CBool(strs(21))
                f4 = CBool(strs(22))
                .FontST = getFontStye(f1, f2, f3, f4)
                .Filter = CInt(strs(23))
                .DrawType = CInt(strs(24))
                .Turn = CInt(strs(25))

                .args1 = CSng(strs(26))
                .args2 = CSng(strs(27))
                .args3 = CSng(strs(28))
                .args4 = CSng(strs(29))
                .brightness = CSng(strs(30))
            End With
            ' The part type is read from the file here, so no file check decides it, unlike in
            ' fix_vtr3_sub, before fix_vtr4_sub runs.
            fix_vtr4_sub(start)
            start += 1
        Next
        fix_vtr4()
    End Sub

End Module
