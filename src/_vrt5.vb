''' <summary>
''' Loads the newest scene format, whose part lines add a texture file, optionally followed by an
''' animation section. The header and each part line are parsed like the previous format with one
''' more field, and each part goes straight to fix_vrt6_sub. A line reading exactly "[ANIME]" ends
''' the part list. The line after that marker holds the frame count, wait and end action, and each
''' later line becomes one entry of frmAnime_m.anime, passed to fix_vrt6_anime. At the end, data is
''' cut down so that its length matches the parts that were loaded.
''' </summary>
Module _vrt5
    Public Sub fix_vtr5()
        fix_vrt6()
    End Sub
    Public Sub fix_vtr5_sub(ByVal id As Integer)
        ' texture_file is cleared for parts coming from older formats before they go on to
        ' fix_vrt6_sub.
        data(id).texture_file = ""
        fix_vrt6_sub(id)
    End Sub

    Public Sub data_load_vrt5(ByRef w() As String, ByVal start As Integer)
        Dim i As Integer
        Dim list() As String
        Dim bold As Boolean, italic As Boolean, strikeout As Boolean, underline As Boolean
        Dim ANIME As Integer
        Dim start_no As Integer

        list = Split(w(1), ",")
        screenW = CInt(list(0))
        screenH = CInt(list(1))

        frmMain.formEnable = False
        frmMain.chkZoomEnable.Checked = CBool(list(2))
        frmMain.numZoomW.Value = CInt(list(3))
        frmMain.numZoomH.Value = CInt(list(4))
        frmMain.formEnable = True

        backC = Color.FromArgb(CInt(list(5)))
        lineC = Color.FromArgb(CInt(list(6)))
        lightC = Color.FromArgb(CInt(list(8)))

        light_AngleX = CSng(list(9))
        light_AngleY = CSng(list(10))
        camera_AngleX = CSng(list(11))
        camera_AngleY = CSng(list(12))
        camera_R = CSng(list(13))

        start_no = start
        ' Zero means no marker was found, because a marker at the earliest position, w(2), already
        ' gives ANIME = 3.
        ANIME = 0
        For i = 0 To w.Length - 3
            If w(i + 2) = "[ANIME]" Then
                ' ANIME is set to the index of the line right after the marker; for example, a
                ' marker at w(10) has i = 8 and gives ANIME = 11, the animation header line.
                ANIME = i + 3
                Exit For
            End If

            bold = False : italic = False : strikeout = False : underline = False

            list = Split(w(i + 2), ",")
            ' Each part starts from a fresh stData named with the loop counter, and the name is
            ' overwritten by field 1 just below.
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
                ' Field 34 is what this format adds, and fix_vtr5_sub is skipped for this reason,
                ' since it would clear the texture just read.
                .texture_file = list(34)

                fix_vrt6_sub(start)
                start = start + 1
            End With
        Next

        ' fix_vrt6 runs once, after all parts are in place and before any animation line is read.
        fix_vrt6()

        If ANIME <> 0 Then
            Dim cnt As Integer, j As Integer

            cnt = 0
            ' j is the last index of the entry array; for example, w.Length 15 with ANIME 11 gives
            ' j = 2, covering entry lines w(12) to w(14). With a header line but no entries, j is
            ' -1, and the header is not read either.
            j = w.Length - ANIME - 2

            If j >= 0 Then

                list = Split(w(ANIME), ",")
                ' Animation header fields: 0 is frame_max, 1 is frame_wait and 2 is
                ' anime_endAction.
                frame_max = CInt(list(0))
                frame_wait = CInt(list(1))
                anime_endAction = CInt(list(2))

                ANIME = ANIME + 1

                ' ReDim gives j + 1 slots, one for each line from ANIME (now the first entry line)
                ' to the end of w, and any earlier contents of the array are replaced.
                ReDim frmAnime_m.anime(j)

                For i = ANIME To w.Length - 1
                    frmAnime_m.anime(cnt) = New frmAnime_m.stAnime("")

                    list = Split(w(i), ",")
                    With frmAnime_m.anime(cnt)
                        .name = list(0)
                        .parts_no = CInt(list(1))
                        ' With startType 0 the frames are at fields 3 and 4, and otherwise fields
                        ' 3 and 4 hold the target id and SE with the frames at 5 and 6. In both
                        ' cases act_type is read from field 7, so a startType 0 line still needs
                        ' fields 5 and 6 to be present.
                        .startType = CInt(list(2))
                        If .startType = 0 Then
                            .type0_StartFrame = CInt(list(3))
                            .type0_ActFrame = CInt(list(4))
                        Else
                            .type1_target_id = CInt(list(3))
                            .type1_SE = CInt(list(4))
                            .type0_StartFrame = CInt(list(5))
                            .type0_ActFrame = CInt(list(6))
                        End If
                        ' act_type picks which sub-structure is filled, field 8 picks its variant,
                        ' and the meaning of fields 9 onward depends on both.
                        .act_type = CInt(list(7))
                        If .act_type = 0 Then '単純移動
                            With .type_move
                                .move_type = CInt(list(8))
                                ' Variants 0 and 1 read the same field layout, three flags at 9 to
                                ' 11 and three values at 12 to 14, and differ only in the stored
                                ' move_type.
                                If .move_type = 0 Then 'ｘ、ｙ、ｚに移動
                                    .chk_x = getBooleanFromString(list(9))
                                    .chk_y = getBooleanFromString(list(10))
                                    .chk_z = getBooleanFromString(list(11))

                                    .x = CSng(list(12))
                                    .y = CSng(list(13))
                                    .z = CSng(list(14))
                                ElseIf .move_type = 1 Then 'ｘ、ｙ、ｚを移動
                                    .chk_x = getBooleanFromString(list(9))
                                    .chk_y = getBooleanFromString(list(10))
                                    .chk_z = getBooleanFromString(list(11))

                                    .x = CSng(list(12))
                                    .y = CSng(list(13))
                                    .z = CSng(list(14))
                                ElseIf .move_type = 2 Then '簡単移動
                                    ' The order of the simple fields differs by action: for move
                                    ' it is size, max, min; for rotate it is min, max with no
                                    ' size; for scale it is size, min, max.
                                    .simple_type = CSng(list(9))
                                    .simple_turn = getBooleanFromString(list(10))
                                    .simple_speed = CSng(list(11))
                                    .simple_size = CSng(list(12))
                                    .simple_max = CSng(list(13))
                                    .simple_min = CSng(list(14))
                                ElseIf .move_type = 3 Then '関数移動
                                    ' The function variant is the only layout that reaches field
                                    ' 21, so its lines need 22 fields.
                                    .chk_func_x = getBooleanFromString(list(9))
                                    .chk_func_y = getBooleanFromString(list(10))
                                    .chk_func_z = getBooleanFromString(list(11))

                                    .func_X = CInt(list(12))
                                    .func_Y = CInt(list(13))
                                    .func_Z = CInt(list(14))

                                    .func_mul_X = CInt(list(15))
                                    .func_mul_Y = CInt(list(16))
                                    .func_mul_Z = CInt(list(17))

                                    .func_hosei_X = CInt(list(18))
                                    .func_hosei_Y = CInt(list(19))
                                    .func_hosei_Z = CInt(list(20))

                                    .func_n_add = CInt(list(21))
                                End If
                            End With
                        ElseIf .act_type = 1 Then '回転
                            With .type_rotate
                                .rotate_type = CInt(list(8))
                                If .rotate_type = 0 Then 'ｘ、ｙ、ｚに回転
                                    .chk_x = getBooleanFromString(list(9))
                                    .chk_y = getBooleanFromString(list(10))
                                    .chk_z = getBooleanFromString(list(11))

                                    .x = CSng(list(12))
                                    .y = CSng(list(13))
                                    .z = CSng(list(14))
                                ElseIf .rotate_type = 1 Then 'ｘ、ｙ、ｚを回転
                                    .chk_x = getBooleanFromString(list(9))
                                    .chk_y = getBooleanFromString(list(10))
                                    .chk_z = getBooleanFromString(list(11))

                                    .x = CSng(list(12))
                                    .y = CSng(list(13))
                                    .z = CSng(list(14))
                                ElseIf .rotate_type = 2 Then '簡単回転
                                    .simple_type = CSng(list(9))
                                    .simple_turn = getBooleanFromString(list(10))
                                    .simple_speed = CSng(list(11))
                                    .simple_min = CSng(list(12))
                                    .simple_max = CSng(list(13))
                                End If
                            End With
                        ElseIf .act_type = 2 Then '拡縮
                            With .type_scale
                                .scale_type = CInt(list(8))
                                If .scale_type = 0 Then 'ｘ、ｙ、ｚ指定
                                    .chk_x = getBooleanFromString(list(9))
                                    .chk_y = getBooleanFromString(list(10))
                                    .chk_z = getBooleanFromString(list(11))

                                    .x = CSng(list(12))
                                    .y = CSng(list(13))
                                    .z = CSng(list(14))
                                ElseIf .scale_type = 1 Then 'ｘ、ｙ、ｚを拡大率
                                    .chk_x = getBooleanFromString(list(9))
                                    .chk_y = getBooleanFromString(list(10))
                                    .chk_z = getBooleanFromString(list(11))

                                    .x = CSng(list(12))
                                    .y = CSng(list(13))
                                    .z = CSng(list(14))
                                ElseIf .scale_type = 2 Then '簡単拡縮
                                    .simple_type = CSng(list(9))
                                    .simple_turn = getBooleanFromString(list(10))
                                    .simple_speed = CSng(list(11))
                                    .simple_size = CSng(list(12))
                                    .simple_min = CSng(list(13))
                                    .simple_max = CSng(list(14))
                                End If
                            End With
                        ElseIf .act_type = 3 Then 'その他
                            ' The visible value is stored through CSng, so a text such as "1" is
                            ' read as a number and not as a Boolean.
                            .type_other.visible = CSng(list(8))
                        End If
                        ' Each entry is handed to fix_vrt6_anime by its index right after it is
                        ' filled, before the next line is read.
                        fix_vrt6_anime(cnt)
                        cnt = cnt + 1
                    End With
                Next

            End If
        End If

        ' When no animation array exists after a marker was seen, data loses its last slot. When
        ' there was no marker and no array, data keeps its current length.
        If frmAnime_m.anime Is Nothing Then
            If ANIME > 0 Then
                ReDim Preserve data(data.Length - 2)
            End If
        Else
            ' After the part loop, start is one past the last part loaded. With start 0 and the
            ' marker at w(10), parts are w(2) to w(9) and data is trimmed to 0..7.
            ReDim Preserve data(start - 1)
        End If

    End Sub

End Module
