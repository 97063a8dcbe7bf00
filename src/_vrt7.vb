''' <summary>
''' Reads one saved scene layout from an array of text lines: w(1) holds screen, zoom, color, light
''' and camera settings, the lines after it each describe one part until a line equal to "[ANIME]",
''' and after that marker come an animation header line and one line per animation. Each record is
''' split on commas and read field by field through a shared cursor, and an animation's action
''' settings sit in one field that is split again on "|". The three fix_vrt7 routines set default
''' values and then call the matching fix_vrt8 routine, so defaults are applied as a chain with the
''' later routine running last. The loader itself calls fix_vrt8_anime on each new animation before
''' filling it, and it writes parts into data from index start onward.
''' </summary>
Module _vrt7
    ''' <summary>
    ''' Only the camera Z angle is reset here; fix_vrt8 runs afterwards, so on any field both
    ''' routines set, its value is the one that remains.
    ''' </summary>
    Public Sub fix_vrt7()
        camera_AngleZ = DEF_CAMERA_ANGLE_Z
        Call fix_vrt8()
    End Sub
    ''' <summary>
    ''' Makes part id visible, a single 1x1 division at index 0, with draw color turned off and set
    ''' to white, then hands the same id to fix_vrt8_sub; id must be a valid index into data.
    ''' </summary>
    Public Sub fix_vrt7_sub(ByVal id As Integer)
        With data(id)
            .visible = 1
            .DivW = 1
            .DivH = 1
            .DivNo = 0
            .chkDrawColor = False
            .DrawColor = Color.White
        End With
        Call fix_vrt8_sub(id)
    End Sub
    ''' <summary>
    ''' Sets func_n_def to 0, func_a and func_b to 1, the rotate simple_angle to 100 and all six
    ''' pattern fields to 0 on animation id, then chains to fix_vrt8_anime for the same id.
    ''' </summary>
    Public Sub fix_vrt7_anime(ByVal id As Integer)
        With frmAnime_m.anime(id)
            .type_move.func_n_def = 0
            .type_move.func_a = 1
            .type_move.func_b = 1
            .type_rotate.simple_angle = 100

            .type_pattern.type = 0
            .type_pattern.pattern_No = 0
            .type_pattern.play_action = 0
            .type_pattern.play_startNo = 0
            .type_pattern.play_wait = 0
            .type_pattern.stop_action = 0
        End With
        Call fix_vrt8_anime(id)
    End Sub
    ''' <summary>
    ''' Parts are written to data(start), data(start + 1) and so on, one per part line, so data must
    ''' already have a slot at each of those indexes or the assignment fails.
    ''' </summary>
    Public Sub data_load_vrt7(ByRef w() As String, ByVal start As Integer)


        Dim stp As Integer
        Dim w2() As String
        Dim anime_start As Integer
        Dim start_base As Integer
        Dim bolFontB As Boolean
        Dim bolFontU As Boolean
        Dim bolFontI As Boolean
        Dim bolFontS As Boolean
        ' Header values come only from w(1), read in order through the cursor stp; w(0) is not
        ' read by this routine.
        stp = 0
        w2 = Split(w(1), ",")
        screenW = getArrayData(w2, stp)
        screenH = getArrayData(w2, stp)

        ' The zoom controls are assigned while frmMain.formEnable is False and the flag is set
        ' back to True right after, so anything in frmMain that checks the flag sees it off during
        ' these assignments.
        frmMain.formEnable = False
        frmMain.chkZoomEnable.Checked = getArrayData(w2, stp)
        frmMain.numZoomW.Value = CInt(getArrayData(w2, stp))
        frmMain.numZoomH.Value = CInt(getArrayData(w2, stp))
        frmMain.formEnable = True

        ' Colors are stored as packed ARGB integers and rebuilt with Color.FromArgb.
        backC = Color.FromArgb(CInt(getArrayData(w2, stp)))
        lineC = Color.FromArgb(CInt(getArrayData(w2, stp)))


        ' One header field between lineC and lightC is read only to move stp past it.
        getArrayData(w2, stp)
        lightC = Color.FromArgb(CInt(getArrayData(w2, stp)))

        light_AngleX = getArrayData(w2, stp)
        light_AngleY = getArrayData(w2, stp)

        camera_AngleX = getArrayData(w2, stp)
        camera_AngleY = getArrayData(w2, stp)
        camera_AngleZ = getArrayData(w2, stp)
        camera_R = getArrayData(w2, stp)

        ' start_base keeps the first target index for the priority offset, while start itself
        ' moves forward one slot per part.
        start_base = start
        anime_start = 0
        ' A line equal to "[ANIME]" ends the part list and is not itself a part; anime_start
        ' becomes s + 3, the index of the line after the marker, and stays 0 when no marker
        ' exists. Example: marker at w(5) gives s = 3 and anime_start = 6.
        For s As Integer = 0 To w.Length - 3
            If w(2 + s) = "[ANIME]" Then
                anime_start = s + 3
                Exit For
            End If
            ' The style flags are cleared for each line so one part's font style never carries
            ' into the next.
            bolFontB = False
            bolFontI = False
            bolFontU = False
            bolFontS = False
            w2 = Split(w(2 + s), ",")
            ' The numbered name given to the new stData is replaced by the stored name read just
            ' below.
            data(start) = New stData("新規パーツ" & s)

            With data(start)
                stp = 0
                .PartsType = CInt(getArrayData(w2, stp)) 'パーツタイプ
                .Name = getArrayData(w2, stp)      'パーツネーム
                .FileName = getArrayData(w2, stp)  'ファイルネーム
                .X = getArrayData(w2, stp)         'Ｘ
                .Y = getArrayData(w2, stp)         'Ｙ
                .Z = getArrayData(w2, stp)         'Ｚ
                .AngleX = getArrayData(w2, stp)    'Ｘ回転角度
                .AngleY = getArrayData(w2, stp)    'Ｙ回転角度
                .AngleZ = getArrayData(w2, stp)    'Ｚ回転角度
                .ZoomX = getArrayData(w2, stp)     'Ｘ拡大率
                .ZoomY = getArrayData(w2, stp)     'Ｙ拡大率
                .ZoomZ = getArrayData(w2, stp)     'Ｚ拡大率
                ' Stored priorities are shifted by start_base so the loaded parts keep their order
                ' after any parts already before start; a stored priority 2 loaded with start 5
                ' becomes 7.
                .Priority = CInt(getArrayData(w2, stp)) + start_base
                .A = CInt(getArrayData(w2, stp))   '透過度
                .chkMainColor = CBool(getArrayData(w2, stp))   'メインカラーON/OFF
                .MainColor = Color.FromArgb(CInt(getArrayData(w2, stp)))   'メインカラー
                .chkDrawColor = CBool(getArrayData(w2, stp))   '描画色指定ON/OFF
                .DrawColor = Color.FromArgb(CInt(getArrayData(w2, stp)))  '描画色
                .chkTransparent = CBool(getArrayData(w2, stp))   '透過色指定ON/OFF
                .Transparent = Color.FromArgb(CInt(getArrayData(w2, stp))) '透過色
                .FontName = getArrayData(w2, stp) 'フォント名
                .FontSize = getArrayData(w2, stp) 'ポイント
                ' The four font flags are read into locals and combined into one style value by
                ' getFontStye.
                bolFontB = getArrayData(w2, stp) 'B
                bolFontI = getArrayData(w2, stp) 'I
                bolFontU = getArrayData(w2, stp) 'U
                bolFontS = getArrayData(w2, stp) 'S
                .FontST = getFontStye(bolFontB, bolFontI, bolFontU, bolFontS)
                .Filter = CInt(getArrayData(w2, stp))  'Filterタイプ
                .DrawType = CInt(getArrayData(w2, stp))          '描画タイプ
                .Turn = CInt(getArrayData(w2, stp))              '反転No
                .Mask = CInt(getArrayData(w2, stp))              'マスクグループ
                .visible = CInt(getArrayData(w2, stp))           '表示フラグ
                .DivW = CInt(getArrayData(w2, stp))              '横分割数
                .DivH = CInt(getArrayData(w2, stp))              '縦分割数
                .DivNo = CInt(getArrayData(w2, stp))             '分割番号
                .args1 = getArrayData(w2, stp)                   'argsパラメータ１
                .args2 = getArrayData(w2, stp)                   'argsパラメータ２
                .args3 = getArrayData(w2, stp)                   'argsパラメータ３
                .args4 = getArrayData(w2, stp)                   'argsパラメータ４
                ' These three values go through Single before Integer, so a text such as "50.0" is
                ' accepted; CInt rounds halves to the even number, so 50.5 becomes 50.
                .brightness = CInt(CSng(getArrayData(w2, stp)))  '明るさ(0〜100)
                .specular = CInt(CSng(getArrayData(w2, stp)))    '反射率(0〜100)
                .specularSharpness = CInt(CSng(getArrayData(w2, stp)))  '反射(0〜100)
                .texture_file = getArrayData(w2, stp)            '3D・ポリゴン用テクスチャファイル
            End With
            ' After the loop, start is one past the last part written, which the final ReDim uses
            ' as the new length of data.
            start = start + 1
        Next
        Dim detail_anime_ep As Integer
        Dim load_anime_count As Integer

        If anime_start <> 0 Then
            load_anime_count = 0
            ' detail_anime_ep is the upper bound for the animation array: one header line at
            ' anime_start, then entries up to the last line. Example: w.Length 10 and anime_start
            ' 6 give 10 - 6 - 2 = 2, so entries w(7) to w(9) fill anime(0) to anime(2). A negative
            ' result, meaning no entry lines, skips the header as well.
            detail_anime_ep = w.Length - anime_start - 2
            If detail_anime_ep >= 0 Then

                w2 = Split(w(anime_start), ",")

                ' The animation header is read by direct index, so it needs at least three comma
                ' fields.
                frame_max = CInt(w2(0))
                frame_wait = CInt(w2(1))
                anime_endAction = CInt(w2(2))

                ' anime_start now points at the first entry line.
                anime_start += 1
                ReDim frmAnime_m.anime(detail_anime_ep)

                For s As Integer = anime_start To w.Length - 1

                    stp = 0
                    ' fix_vrt8_anime runs before the stored fields are read, so any field this
                    ' format does not carry keeps that routine's default.
                    frmAnime_m.anime(load_anime_count) = New frmAnime_m.stAnime("")
                    fix_vrt8_anime(load_anime_count)

                    w2 = Split(w(s), ",")
                    With frmAnime_m.anime(load_anime_count)
                        .name = getArrayData(w2, stp)
                        .parts_no = CInt(getArrayData(w2, stp))
                        .startType = CInt(getArrayData(w2, stp))
                        ' Both start types use four fields, so the cursor is at the same place
                        ' afterwards either way.
                        If .startType = 0 Then
                            .type0_StartFrame = CInt(getArrayData(w2, stp))
                            .type0_ActFrame = CInt(getArrayData(w2, stp))
                            ' Start type 0 has two unused fields, read only to advance stp.
                            getArrayData(w2, stp)
                            getArrayData(w2, stp)
                        Else
                            .type1_target_id = CInt(getArrayData(w2, stp))
                            .type1_SE = CInt(getArrayData(w2, stp))
                            .type0_StartFrame = CInt(getArrayData(w2, stp))
                            .type0_ActFrame = CInt(getArrayData(w2, stp))
                        End If

                        .act_type = CInt(getArrayData(w2, stp))
                        Dim ww2() As String
                        ' The action parameters are one comma field split again on "|", read with
                        ' their own cursor ss starting at 0.
                        ww2 = Split(getArrayData(w2, stp), "|")
                        Dim ss As Integer
                        ss = 0
                        If .act_type = 0 Then 'move
                            With .type_move
                                .move_type = getArrayData(ww2, ss)

                                ' Move types 0 and 1 share one layout: three axis flags, then x, y
                                ' and z; type 2 reads simple settings and type 3 function
                                ' settings, and any other type reads nothing.
                                If .move_type = 0 Then
                                    .chk_x = getBooleanFromString(getArrayData(ww2, ss))
                                    .chk_y = getBooleanFromString(getArrayData(ww2, ss))
                                    .chk_z = getBooleanFromString(getArrayData(ww2, ss))
                                    .x = getArrayData(ww2, ss)
                                    .y = getArrayData(ww2, ss)
                                    .z = getArrayData(ww2, ss)
                                ElseIf .move_type = 1 Then
                                    .chk_x = getBooleanFromString(getArrayData(ww2, ss))
                                    .chk_y = getBooleanFromString(getArrayData(ww2, ss))
                                    .chk_z = getBooleanFromString(getArrayData(ww2, ss))
                                    .x = getArrayData(ww2, ss)
                                    .y = getArrayData(ww2, ss)
                                    .z = getArrayData(ww2, ss)
                                ElseIf .move_type = 2 Then
                                    .simple_type = CInt(CSng(getArrayData(ww2, ss)))
                                    .simple_turn = getBooleanFromString(getArrayData(ww2, ss))
                                    .simple_speed = getArrayData(ww2, ss)
                                    .simple_size = getArrayData(ww2, ss)
                                    .simple_max = getArrayData(ww2, ss)
                                    .simple_min = getArrayData(ww2, ss)
                                ElseIf .move_type = 3 Then
                                    .chk_func_x = getBooleanFromString(getArrayData(ww2, ss))
                                    .chk_func_y = getBooleanFromString(getArrayData(ww2, ss))
                                    .chk_func_z = getBooleanFromString(getArrayData(ww2, ss))
                                    .func_X = CInt(getArrayData(ww2, ss))
                                    .func_Y = CInt(getArrayData(ww2, ss))
                                    .func_Z = CInt(getArrayData(ww2, ss))
                                    .func_mul_X = getArrayData(ww2, ss)
                                    .func_mul_Y = getArrayData(ww2, ss)
                                    .func_mul_Z = getArrayData(ww2, ss)
                                    .func_hosei_X = getArrayData(ww2, ss)
                                    .func_hosei_Y = getArrayData(ww2, ss)
                                    .func_hosei_Z = getArrayData(ww2, ss)
                                    .func_n_def = getArrayData(ww2, ss)
                                    .func_n_add = getArrayData(ww2, ss)
                                    .func_a = getArrayData(ww2, ss)
                                    .func_b = getArrayData(ww2, ss)
                                End If
                            End With
                        ElseIf .act_type = 1 Then 'rotate
                            With .type_rotate
                                ' Rotate types 0 and 1 have the same layout as move types 0 and 1.
                                .rotate_type = getArrayData(ww2, ss)
                                If .rotate_type = 0 Then
                                    .chk_x = getBooleanFromString(getArrayData(ww2, ss))
                                    .chk_y = getBooleanFromString(getArrayData(ww2, ss))
                                    .chk_z = getBooleanFromString(getArrayData(ww2, ss))
                                    .x = getArrayData(ww2, ss)
                                    .y = getArrayData(ww2, ss)
                                    .z = getArrayData(ww2, ss)
                                ElseIf .rotate_type = 1 Then
                                    .chk_x = getBooleanFromString(getArrayData(ww2, ss))
                                    .chk_y = getBooleanFromString(getArrayData(ww2, ss))
                                    .chk_z = getBooleanFromString(getArrayData(ww2, ss))
                                    .x = getArrayData(ww2, ss)
                                    .y = getArrayData(ww2, ss)
                                    .z = getArrayData(ww2, ss)
                                ' The simple rotate order is speed, min, max, angle, unlike move
                                ' (size, max, min) and scale (size, min, max), so each order must
                                ' match how the line was written.
                                ElseIf .rotate_type = 2 Then
                                    .simple_type = CInt(CSng(getArrayData(ww2, ss)))
                                    .simple_turn = getBooleanFromString(getArrayData(ww2, ss))
                                    .simple_speed = getArrayData(ww2, ss)
                                    .simple_min = getArrayData(ww2, ss)
                                    .simple_max = getArrayData(ww2, ss)
                                    .simple_angle = getArrayData(ww2, ss)
                                End If
                            End With
                        ElseIf .act_type = 2 Then 'scale

                            With .type_scale
                                .scale_type = getArrayData(ww2, ss)
                                If .scale_type = 0 Then
                                    .chk_x = getBooleanFromString(getArrayData(ww2, ss))
                                    .chk_y = getBooleanFromString(getArrayData(ww2, ss))
                                    .chk_z = getBooleanFromString(getArrayData(ww2, ss))
                                    .x = getArrayData(ww2, ss)
                                    .y = getArrayData(ww2, ss)
                                    .z = getArrayData(ww2, ss)
                                ElseIf .scale_type = 1 Then
                                    .chk_x = getBooleanFromString(getArrayData(ww2, ss))
                                    .chk_y = getBooleanFromString(getArrayData(ww2, ss))
                                    .chk_z = getBooleanFromString(getArrayData(ww2, ss))
                                    .x = getArrayData(ww2, ss)
                                    .y = getArrayData(ww2, ss)
                                    .z = getArrayData(ww2, ss)
                                ElseIf .scale_type = 2 Then
                                    .simple_type = CInt(CSng(getArrayData(ww2, ss)))
                                    .simple_turn = getBooleanFromString(getArrayData(ww2, ss))
                                    .simple_speed = getArrayData(ww2, ss)
                                    .simple_size = getArrayData(ww2, ss)
                                    .simple_min = getArrayData(ww2, ss)
                                    .simple_max = getArrayData(ww2, ss)
                                End If
                            End With
                        ' Pattern type 0 reads three play fields, type 1 one stop field and type 2
                        ' one pattern number.
                        ElseIf .act_type = 5 Then
                            With .type_pattern
                                .type = getArrayData(ww2, ss)

                                If .type = 0 Then
                                    .play_startNo = CInt(getArrayData(ww2, ss))
                                    .play_wait = CInt(getArrayData(ww2, ss))
                                    .play_action = CInt(getArrayData(ww2, ss))
                                ElseIf .type = 1 Then
                                    .stop_action = CInt(getArrayData(ww2, ss))
                                ElseIf .type = 2 Then
                                    .pattern_No = CInt(getArrayData(ww2, ss))
                                End If

                            End With

                        ElseIf .act_type = 4 Then
                            With .type_color
                                .color_type = CInt(getArrayData(ww2, ss))

                                If .color_type = 0 Then
                                    ' Color channel flags are stored as integers, and any nonzero
                                    ' value means on.
                                    .chk_a = CInt(getArrayData(ww2, ss)) <> 0
                                    .chk_r = CInt(getArrayData(ww2, ss)) <> 0
                                    .chk_g = CInt(getArrayData(ww2, ss)) <> 0
                                    .chk_b = CInt(getArrayData(ww2, ss)) <> 0
                                    .draw_color = Color.FromArgb(CInt(getArrayData(ww2, ss)))
                                End If
                            End With

                        ' Action type 3 reads only a visible value; an action type not listed here
                        ' leaves the parameters as set by fix_vrt8_anime.
                        ElseIf .act_type = 3 Then 'OTHER
                            .type_other.visible = CInt(CSng(getArrayData(ww2, ss)))
                        End If
                    End With
                    ' load_anime_count is the array index being filled and runs from 0 up to
                    ' detail_anime_ep.
                    load_anime_count = load_anime_count + 1
                Next
            End If
        End If


        ' This test sees frmAnime_m.anime as it stands after the load, including an array it held
        ' before the call, since this routine only replaces it when entry lines exist.
        If frmAnime_m.anime Is Nothing Then
            If anime_start > 0 Then
                ' With no animation array but a marker present, data loses its last slot: a length
                ' of 10 becomes 9, whatever start ended at.
                ReDim Preserve data(data.Length - 2)
            End If
        Else
            ' Otherwise data is cut to exactly start elements, ending at the last part written;
            ' with no marker and no animation array, data is left at its current size.
            ReDim Preserve data(start - 1)

        End If


    End Sub

End Module
