Imports Microsoft.DirectX

Module _vrt8

    ''' <summary>
    ''' Does no work of its own and only forwards to fix_vrt9.
    ''' </summary>
    Sub fix_vrt8()
        fix_vrt9()
    End Sub
    ''' <summary>
    ''' Forces the part's visible value to 1 before fix_vrt9_sub processes the same entry.
    ''' </summary>
    Sub fix_vrt8_sub(ByVal id As Integer)
        _data.data(id).visible = 1
        fix_vrt9_sub(id)

    End Sub
    ''' <summary>
    ''' Empties the mouse orbit point list of this animation entry before fix_vrt9_anime sees it, so
    ''' that routine starts from no points.
    ''' </summary>
    Sub fix_vrt8_anime(ByVal id As Integer)
        frmAnime_m.anime(id).type_mouse.orbit.Clear()
        fix_vrt9_anime(id)
    End Sub

    ''' <summary>
    ''' w is the array of file lines, and start is the first index of _data.data to receive parts;
    ''' w(0) is not read here. _data.data must already have a slot for every part line from start
    ''' onward, because entries are assigned without resizing. start is ByVal, so its advance stays
    ''' local and is used at the end to trim the array.
    ''' </summary>
    Sub data_load_vrt8(ByRef w() As String, ByVal start As Integer)
        '-------------------------------------------
        '  データ読み込み
        '-------------------------------------------
        Dim iPos As Integer
        Dim t() As String

        t = Split(w(1), ",")
        iPos = 0
        _data.screenW = _data.getArrayData(t, iPos)
        _data.screenH = _data.getArrayData(t, iPos)
        ' formEnable is held False while the zoom controls receive file values and is set back to
        ' True afterwards, so any code that tests the flag sees False during these assignments.
        frmMain.formEnable = False
        frmMain.chkZoomEnable.Checked = _data.getArrayData(t, iPos)
        frmMain.numZoomW.Value = CInt(_data.getArrayData(t, iPos))
        frmMain.numZoomH.Value = CInt(_data.getArrayData(t, iPos))
        frmMain.formEnable = True

        _data.backC = Color.FromArgb(_data.getArrayData(t, iPos))
        _data.lineC = Color.FromArgb(_data.getArrayData(t, iPos))
        ' The field between lineC and lightC is read and discarded, only to move iPos past it.
        _data.getArrayData(t, iPos)
        _data.lightC = Color.FromArgb(_data.getArrayData(t, iPos))
        _data.light_AngleX = _data.getArrayData(t, iPos)
        _data.light_AngleY = _data.getArrayData(t, iPos)
        _data.camera_AngleX = _data.getArrayData(t, iPos)
        _data.camera_AngleY = _data.getArrayData(t, iPos)
        _data.camera_AngleZ = _data.getArrayData(t, iPos)
        _data.camera_R = _data.getArrayData(t, iPos)
        ' id_start keeps the original base index, because start is incremented for each part while
        ' priorities need a fixed offset.
        Dim id_start As Integer = start
        ' Stays 0 unless the marker is found, since the earliest possible marker position already
        ' gives 3.
        Dim anime_start As Integer = 0
        ' Part lines start at w(2), so i runs up to w.Length - 3 to keep w(i + 2) in range.
        For i As Integer = 0 To w.Length - 3
            ' Example: a marker at w(5) is reached at i = 3, so anime_start = 6, the index of the
            ' animation header line just after the marker.
            If w(i + 2) = "[ANIME]" Then
                '　アニメーションあり
                anime_start = i + 3
                Exit For
            End If
            Dim chkFontB As Boolean = False
            Dim chkFontI As Boolean = False
            Dim chkFontS As Boolean = False
            Dim chkFontU As Boolean = False


            ' Each part line is split on commas, and iPos is reset to 0 for each new line.
            t = Split(w(i + 2), ",")

            ' A fresh record with a placeholder name built from the loop index replaces whatever
            ' was in this slot; the fields read below then fill it.
            _data.data(start) = New _data.stData("新規パーツ" & i)
            With _data.data(start)
                iPos = 0

                .PartsType = _data.getArrayData(t, iPos)
                .Name = _data.getArrayData(t, iPos)
                .FileName = _data.getArrayData(t, iPos)
                .X = _data.getArrayData(t, iPos)
                .Y = _data.getArrayData(t, iPos)
                .Z = _data.getArrayData(t, iPos)
                .AngleX = _data.getArrayData(t, iPos)
                .AngleY = _data.getArrayData(t, iPos)
                .AngleZ = _data.getArrayData(t, iPos)
                .ZoomX = _data.getArrayData(t, iPos)
                .ZoomY = _data.getArrayData(t, iPos)
                .ZoomZ = _data.getArrayData(t, iPos)
                ' Stored priorities are shifted by the insert base. Example: id_start = 5 and a
                ' file value of 2 give Priority 7, which keeps the loaded parts' priorities
                ' relative to where they are placed.
                .Priority = _data.getArrayData(t, iPos) + id_start
                .A = CInt(_data.getArrayData(t, iPos))
                .chkMainColor = _data.getArrayData(t, iPos)
                .MainColor = Color.FromArgb(_data.getArrayData(t, iPos))
                .chkDrawColor = _data.getArrayData(t, iPos)
                .DrawColor = Color.FromArgb(_data.getArrayData(t, iPos))
                .chkTransparent = _data.getArrayData(t, iPos)
                .Transparent = Color.FromArgb(_data.getArrayData(t, iPos))
                .FontName = _data.getArrayData(t, iPos)
                .FontSize = _data.getArrayData(t, iPos)
                ' The four font style flags are held in locals and merged into one value by
                ' getFontStye, instead of being stored on the part.
                chkFontB = _data.getArrayData(t, iPos)
                chkFontI = _data.getArrayData(t, iPos)
                chkFontS = _data.getArrayData(t, iPos)
                chkFontU = _data.getArrayData(t, iPos)
                .FontST = _data.getFontStye(chkFontB, chkFontI, chkFontS, chkFontU)

                .Filter = _data.getArrayData(t, iPos)
                .DrawType = _data.getArrayData(t, iPos)
                .Turn = _data.getArrayData(t, iPos)
                .Mask = _data.getArrayData(t, iPos)
                .visible = _data.getArrayData(t, iPos)
                .DivW = _data.getArrayData(t, iPos)
                .DivH = _data.getArrayData(t, iPos)
                .DivNo = _data.getArrayData(t, iPos)
                .args1 = _data.getArrayData(t, iPos)
                .args2 = _data.getArrayData(t, iPos)
                .args3 = _data.getArrayData(t, iPos)
                .args4 = _data.getArrayData(t, iPos)
                ' The text is converted to Single and then rounded to Integer by CInt, which uses
                ' banker's rounding, so "2.5" becomes 2 and "3.5" becomes 4.
                .brightness = CInt(CSng(_data.getArrayData(t, iPos)))
                .specular = CInt(CSng(_data.getArrayData(t, iPos)))
                .specularSharpness = CInt(CSng(_data.getArrayData(t, iPos)))

                ' The texture file is the last field of a part line; any later fields are ignored.
                .texture_file = _data.getArrayData(t, iPos)
            End With

            ' Moves to the next array slot, so after the loop start is one past the last part
            ' written.
            start += 1
        Next
        ' Non-zero only when a "[ANIME]" marker ended the part loop.
        If anime_start <> 0 Then
            '  アニメーションあり

            Dim anime_count As Integer = 0
            ' Upper bound for the animation array, one less than the number of record lines after
            ' the header. Example: w.Length = 10 and anime_start = 6 give header w(6), records
            ' w(7) to w(9), and anime_end = 10 - 6 - 2 = 2, which is three slots.
            Dim anime_end As Integer = w.Length - anime_start - 2

            ' A negative bound means the marker is the last line or only the header follows it;
            ' then nothing is read and frmAnime_m.anime is left as it was.
            If anime_end >= 0 Then
                '  アニメーション あり
                t = Split(w(anime_start), ",")
                ' The header needs at least three comma fields. frame_max takes the raw text
                ' through implicit conversion, while the other two go through CInt.
                _data.frame_max = t(0)
                _data.frame_wait = CInt(t(1))
                _data.anime_endAction = CInt(t(2))
                ' Moves past the header so the loop below starts at the first record, while
                ' anime_count indexes the array from 0.
                anime_start += 1
                ' ReDim without Preserve discards any previous animation entries before the new
                ' ones are filled.
                ReDim frmAnime_m.anime(anime_end)
                For i As Integer = anime_start To w.Length - 1
                    Dim aPos As Integer = 0

                    frmAnime_m.anime(anime_count) = New frmAnime_m.stAnime("")
                    ' fix_vrt9_anime runs on the blank entry before its fields are read, so every
                    ' field assigned below overrides what it set.
                    fix_vrt9_anime(anime_count)
                    t = Split(w(i), ",")
                    With frmAnime_m.anime(anime_count)
                        .name = _data.getArrayData(t, aPos)
                        .parts_no = _data.getArrayData(t, aPos)
                        .startType = CInt(_data.getArrayData(t, aPos))
                        .type0_StartFrame = CInt(_data.getArrayData(t, aPos))
                        .type0_ActFrame = CInt(_data.getArrayData(t, aPos))
                        .type1_target_id = CInt(_data.getArrayData(t, aPos))
                        .type1_SE = CInt(_data.getArrayData(t, aPos))

                        ' act_type selects which sub-structure receives the parameters below.
                        ' Values outside 0 to 8 leave that field unread.
                        .act_type = CInt(_data.getArrayData(t, aPos))

                        Dim t2() As String
                        ' The field after act_type packs all action parameters, separated by "|",
                        ' into one comma field, so they are split into their own array.
                        t2 = Split(_data.getArrayData(t, aPos), "|")
                        ' iPos is reused as the cursor into t2 because part parsing is finished;
                        ' aPos still tracks the position in the outer record.
                        iPos = 0
                        ' act_type 0 and 6 share the type_move layout. Or evaluates both
                        ' comparisons, which has no side effects here.
                        If .act_type = 0 Or .act_type = 6 Then
                            With .type_move
                                .move_type = CInt(_data.getArrayData(t2, iPos))

                                ' move_type 0 and 1 use the same layout of three
                                ' getBooleanFromString flags followed by x, y and z; a move_type
                                ' above 5 reads nothing more.
                                If .move_type = 0 Then
                                    .chk_x = _data.getBooleanFromString(_data.getArrayData(t2, iPos))
                                    .chk_y = _data.getBooleanFromString(_data.getArrayData(t2, iPos))
                                    .chk_z = _data.getBooleanFromString(_data.getArrayData(t2, iPos))

                                    .x = _data.getArrayData(t2, iPos)
                                    .y = _data.getArrayData(t2, iPos)
                                    .z = _data.getArrayData(t2, iPos)

                                ElseIf .move_type = 1 Then
                                    .chk_x = _data.getBooleanFromString(_data.getArrayData(t2, iPos))
                                    .chk_y = _data.getBooleanFromString(_data.getArrayData(t2, iPos))
                                    .chk_z = _data.getBooleanFromString(_data.getArrayData(t2, iPos))

                                    .x = _data.getArrayData(t2, iPos)
                                    .y = _data.getArrayData(t2, iPos)
                                    .z = _data.getArrayData(t2, iPos)

                                ElseIf .move_type = 2 Then
                                    .simple_type = CInt(CSng(_data.getArrayData(t2, iPos)))    '  0:ループ  1:片道
                                    .simple_turn = _data.getBooleanFromString(_data.getArrayData(t2, iPos))
                                    .simple_speed = _data.getArrayData(t2, iPos)
                                    .simple_size = _data.getArrayData(t2, iPos)         ' sin cos の場合の幅
                                    .simple_max = _data.getArrayData(t2, iPos)          ' 終了時　最大座標
                                    .simple_min = _data.getArrayData(t2, iPos)          ' 終了時　最小座標

                                ElseIf .move_type = 3 Then
                                    .chk_func_x = _data.getBooleanFromString(_data.getArrayData(t2, iPos))
                                    .chk_func_y = _data.getBooleanFromString(_data.getArrayData(t2, iPos))
                                    .chk_func_z = _data.getBooleanFromString(_data.getArrayData(t2, iPos))

                                    .func_X = _data.getArrayData(t2, iPos)
                                    .func_Y = _data.getArrayData(t2, iPos)
                                    .func_Z = _data.getArrayData(t2, iPos)

                                    .func_mul_X = _data.getArrayData(t2, iPos)
                                    .func_mul_Y = _data.getArrayData(t2, iPos)
                                    .func_mul_Z = _data.getArrayData(t2, iPos)

                                    .func_hosei_X = _data.getArrayData(t2, iPos)
                                    .func_hosei_Y = _data.getArrayData(t2, iPos)
                                    .func_hosei_Z = _data.getArrayData(t2, iPos)

                                    .func_n_def = _data.getArrayData(t2, iPos)
                                    .func_n_add = _data.getArrayData(t2, iPos)

                                    .func_a = _data.getArrayData(t2, iPos)
                                    .func_b = _data.getArrayData(t2, iPos)

                                ElseIf .move_type = 4 Then
                                    .direction_speed = _data.getArrayData(t2, iPos)
                                    .direction_HoseiX = _data.getArrayData(t2, iPos)
                                    .direction_HoseiY = _data.getArrayData(t2, iPos)
                                    .direction_HoseiZ = _data.getArrayData(t2, iPos)
                                ElseIf .move_type = 5 Then
                                    .Parts_Speed = _data.getArrayData(t2, iPos)
                                    .Parts_id = _data.getArrayData(t2, iPos)
                                End If
                            End With

                        ' Rotation follows the same pattern as movement: rotate_type picks the
                        ' layout, and types 0 and 1 share one.
                        ElseIf .act_type = 1 Then
                            With .type_rotate
                                .rotate_type = CInt(_data.getArrayData(t2, iPos))

                                If .rotate_type = 0 Then
                                    .chk_x = _data.getBooleanFromString(_data.getArrayData(t2, iPos))
                                    .chk_y = _data.getBooleanFromString(_data.getArrayData(t2, iPos))
                                    .chk_z = _data.getBooleanFromString(_data.getArrayData(t2, iPos))

                                    .x = _data.getArrayData(t2, iPos)
                                    .y = _data.getArrayData(t2, iPos)
                                    .z = _data.getArrayData(t2, iPos)

                                ElseIf .rotate_type = 1 Then
                                    .chk_x = _data.getBooleanFromString(_data.getArrayData(t2, iPos))
                                    .chk_y = _data.getBooleanFromString(_data.getArrayData(t2, iPos))
                                    .chk_z = _data.getBooleanFromString(_data.getArrayData(t2, iPos))

                                    .x = _data.getArrayData(t2, iPos)
                                    .y = _data.getArrayData(t2, iPos)
                                    .z = _data.getArrayData(t2, iPos)

                                ' This simple layout reads min before max and ends with
                                ' simple_angle, whereas the move form reads size, max, min; each
                                ' order must match the text exactly.
                                ElseIf .rotate_type = 2 Then
                                    .simple_type = CInt(CSng(_data.getArrayData(t2, iPos)))    '  0:ループ  1:片道
                                    .simple_turn = _data.getBooleanFromString(_data.getArrayData(t2, iPos))
                                    .simple_speed = _data.getArrayData(t2, iPos)
                                    .simple_min = _data.getArrayData(t2, iPos)          ' 終了時　最小座標
                                    .simple_max = _data.getArrayData(t2, iPos)          ' 終了時　最大座標
                                    .simple_angle = _data.getArrayData(t2, iPos)
                                End If
                            End With

                        ' Scaling uses the move form's order of three flags and values for types 0
                        ' and 1, but its simple form reads size, min, max.
                        ElseIf .act_type = 2 Then
                            With .type_scale
                                .scale_type = CInt(_data.getArrayData(t2, iPos))

                                If .scale_type = 0 Then
                                    .chk_x = _data.getBooleanFromString(_data.getArrayData(t2, iPos))
                                    .chk_y = _data.getBooleanFromString(_data.getArrayData(t2, iPos))
                                    .chk_z = _data.getBooleanFromString(_data.getArrayData(t2, iPos))

                                    .x = _data.getArrayData(t2, iPos)
                                    .y = _data.getArrayData(t2, iPos)
                                    .z = _data.getArrayData(t2, iPos)

                                ElseIf .scale_type = 1 Then
                                    .chk_x = _data.getBooleanFromString(_data.getArrayData(t2, iPos))
                                    .chk_y = _data.getBooleanFromString(_data.getArrayData(t2, iPos))
                                    .chk_z = _data.getBooleanFromString(_data.getArrayData(t2, iPos))

                                    .x = _data.getArrayData(t2, iPos)
                                    .y = _data.getArrayData(t2, iPos)
                                    .z = _data.getArrayData(t2, iPos)

                                ElseIf .scale_type = 2 Then
                                    .simple_type = CInt(CSng(_data.getArrayData(t2, iPos)))    '  0:ループ  1:片道
                                    .simple_turn = _data.getBooleanFromString(_data.getArrayData(t2, iPos))
                                    .simple_speed = _data.getArrayData(t2, iPos)
                                    .simple_size = _data.getArrayData(t2, iPos)         ' sin cos の場合の幅
                                    .simple_min = _data.getArrayData(t2, iPos)          ' 終了時　最小座標
                                    .simple_max = _data.getArrayData(t2, iPos)          ' 終了時　最大座標
                                End If
                            End With
                        ' pattern type 0 reads three play settings, type 1 one stop action and
                        ' type 2 one pattern number; any other type reads nothing more.
                        ElseIf .act_type = 5 Then
                            With .type_pattern
                                .type = CInt(_data.getArrayData(t2, iPos))

                                If .type = 0 Then
                                    .play_startNo = CInt(_data.getArrayData(t2, iPos))
                                    .play_wait = CInt(_data.getArrayData(t2, iPos))
                                    .play_action = CInt(_data.getArrayData(t2, iPos))

                                ElseIf .type = 1 Then
                                    .stop_action = CInt(_data.getArrayData(t2, iPos))

                                ElseIf .type = 2 Then
                                    .pattern_No = CInt(_data.getArrayData(t2, iPos))

                                End If
                            End With


                        ElseIf .act_type = 4 Then
                            '-------------------------------------
                            'カラー
                            '-------------------------------------

                            With .type_color
                                ' Only color_type 0 reads further values; other types leave the
                                ' color fields as created.
                                .color_type = CInt(_data.getArrayData(t2, iPos))
                                If .color_type = 0 Then
                                    ' These flags are stored as integer text, where any non-zero
                                    ' value means checked, unlike the getBooleanFromString fields
                                    ' of the other action types.
                                    .chk_a = CInt(_data.getArrayData(t2, iPos)) <> 0
                                    .chk_r = CInt(_data.getArrayData(t2, iPos)) <> 0
                                    .chk_g = CInt(_data.getArrayData(t2, iPos)) <> 0
                                    .chk_b = CInt(_data.getArrayData(t2, iPos)) <> 0
                                    .draw_color = Color.FromArgb(_data.getArrayData(t2, iPos))

                                End If
                            End With

                        ElseIf .act_type = 7 Then
                            '-------------------------------------
                            'マウス
                            '-------------------------------------

                            With .type_mouse
                                ' The loop runs once per "|" item, and each read advances iPos, so
                                ' every item of t2 is visited exactly once.
                                For i2 As Integer = 0 To t2.Length - 1

                                    Dim str As String = _data.getArrayData(t2, iPos)

                                    ' Empty items, such as one produced by a trailing "|", are
                                    ' skipped and add no point.
                                    If str <> "" Then
                                        Dim t3() As String
                                        Dim p As Vector3

                                        ' Each point is written as "x;y;z", and an item with fewer
                                        ' than three parts throws an index error. Example:
                                        ' "1.5;2;0" becomes X = 1.5, Y = 2, Z = 0 through implicit
                                        ' conversion to Single.
                                        t3 = Split(str, ";")
                                        p.X = t3(0)
                                        p.Y = t3(1)
                                        p.Z = t3(2)

                                        ' Points are appended in file order, so the orbit keeps
                                        ' the recorded sequence.
                                        .orbit.Add(p)
                                    End If
                                Next
                            End With
                        ' Particle settings are a flat list read in one fixed order, with no
                        ' sub-type switch.
                        ElseIf .act_type = 8 Then
                            With .type_particle
                                .Particle_Type = _data.getArrayData(t2, iPos)
                                .Seed = _data.getArrayData(t2, iPos)
                                .SeedReset_Frame = _data.getArrayData(t2, iPos)
                                .Angle = _data.getArrayData(t2, iPos)
                                .Size = _data.getArrayData(t2, iPos)
                                .Gravity = _data.getArrayData(t2, iPos)

                                .X = _data.getArrayData(t2, iPos)
                                .Y = _data.getArrayData(t2, iPos)
                                .Z = _data.getArrayData(t2, iPos)

                                .Num = _data.getArrayData(t2, iPos)
                                .repop = _data.getArrayData(t2, iPos)
                                .Speed = _data.getArrayData(t2, iPos)
                                .UpDown = _data.getArrayData(t2, iPos)
                                .Move_Angle = _data.getArrayData(t2, iPos)
                                .Move_bure = _data.getArrayData(t2, iPos)
                                .Freq = _data.getArrayData(t2, iPos)
                                .Time = _data.getArrayData(t2, iPos)

                                .FadeIn = _data.getArrayData(t2, iPos)
                                .FadeOut = _data.getArrayData(t2, iPos)

                                .Zahyo_Type = _data.getArrayData(t2, iPos)
                                .AngType = _data.getArrayData(t2, iPos)
                            End With
                        ' act_type 3 carries a single visibility value, rounded through Single to
                        ' Integer like the part brightness fields.
                        ElseIf .act_type = 3 Then
                            .type_other.visible = CInt(CSng(_data.getArrayData(t2, iPos)))

                        End If


                    End With

                    ' Counts records independently of i, which started at the first record line
                    ' rather than at 0.
                    anime_count += 1
                Next
            End If
        End If
        ' The test is on the array itself rather than on anime_start, so an animation array left
        ' from before this call also leads to the Else branch.
        If frmAnime_m.anime Is Nothing Then
            If anime_start > 0 Then
                ' Marker found but no animation array exists: ReDim Preserve keeps indices 0 to
                ' Length - 2 and drops the final slot, whatever the value of start.
                ReDim Preserve _data.data(_data.data.Length - 2)
            End If
        Else
            ' With animation present, the array is cut to indices 0 to start - 1, as start is now one
            ' past the last part loaded. For example, 3 part lines loaded from id_start give the
            ' upper bound id_start + 2.
            ReDim Preserve _data.data(start - 1)
        End If
    End Sub

End Module
