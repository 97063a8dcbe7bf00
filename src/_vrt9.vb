''' <summary>
''' Loads a saved scene from its text lines into the shared part array data, the animation array
''' anime and the screen, zoom, color, light, camera and frame settings, and offers two helpers that
''' put single fields back to default values. data_load_vrt9 reads w(1) as comma-separated scene
''' settings, then reads each following line as one part until a line that reads exactly "[ANIME]",
''' then a frame header line, then one line per animation item. Each row is read field by field
''' through getArrayData and a running index, so the order of the assignments defines the column
''' layout of the format. An animation row ends in a pipe-separated block whose layout depends on
''' act_type and, inside most actions, on a further sub-type. The method ends by resizing data with
''' ReDim Preserve.
''' </summary>
Module _vrt9
    Public Sub fix_vrt9()
    End Sub
    Public Sub fix_vrt9_sub(ByVal id As Integer)
        ' Only the memo of part id is reset, to an empty string; every other field of data(id) is
        ' left as it is.
        data(id).Memo = ""
    End Sub
    ''' <summary>
    ''' Puts the "other" action settings of animation item id into a known state: type, memoType and
    ''' memoIsTarget become 0, memo becomes empty and targetFrame becomes 1, not 0.
    ''' </summary>
    Public Sub fix_vrt9_anime(ByVal id As Integer)
        '操作の追加
        anime(id).type_other.type = 0
        anime(id).type_other.memoType = 0
        anime(id).type_other.memoIsTarget = 0
        anime(id).type_other.memo = ""
        anime(id).type_other.targetFrame = 1
    End Sub

    ''' <summary>
    ''' w holds the file's lines and start is the first index of data to fill. data must already
    ''' have a slot for each part row starting at start, because rows are stored with data(start) =
    ''' ... and the array is trimmed only at the end. w(0) is never read here.
    ''' </summary>
    Public Sub data_load_vrt9(ByRef w() As String, ByVal start As Integer)
        'コメント行は飛ばしてロード
        '============================================================
        '                              １行目
        '============================================================
        Dim s() As String
        ' i is shared by every read of the settings line, so each getArrayData call takes the
        ' column after the previous one and the order below must match the file.
        Dim i As Integer = 0
        s = Split(w(1), ",")
        screenW = getArrayData(s, i)
        screenH = getArrayData(s, i)
        ' formEnable is False only while the three zoom controls are set, and it is set to True
        ' afterwards, whatever it was before the call.
        frmMain.formEnable = False
        frmMain.chkZoomEnable.Checked = getArrayData(s, i)
        frmMain.numZoomW.Value = CInt(getArrayData(s, i))
        frmMain.numZoomH.Value = CInt(getArrayData(s, i))
        frmMain.formEnable = True
        ' Colors are stored as packed ARGB integers and rebuilt with Color.FromArgb.
        backC = Color.FromArgb(getArrayData(s, i))
        lineC = Color.FromArgb(getArrayData(s, i))
        ' The value is read and discarded only to step past its column; removing this call would
        ' move every later setting one column off.
        getArrayData(s, i) '削除
        lightC = Color.FromArgb(getArrayData(s, i))
        light_AngleX = getArrayData(s, i)
        light_AngleY = getArrayData(s, i)
        camera_AngleX = getArrayData(s, i)
        camera_AngleY = getArrayData(s, i)
        camera_AngleZ = getArrayData(s, i)
        camera_R = getArrayData(s, i)

        '============================================================
        '                              ２行目以降 パーツ情報
        '============================================================
        Dim new_start As Integer = start
        ' tmp_start stays 0 unless the marker line is found, and the code after the loop uses that
        ' to tell whether an animation section exists.
        Dim tmp_start As Integer = 0
        ' Part rows start at w(2), so j is the part number and w(j + 2) its line. For example,
        ' with w of length 10 and "[ANIME]" at w(6), parts 0 to 3 come from w(2) to w(5), and
        ' tmp_start becomes 7, the line after the marker. Without a marker, every line from w(2)
        ' to the end becomes a part.
        For j As Integer = 0 To w.Length - 3
            If w(j + 2) = "[ANIME]" Then
                tmp_start = j + 3
                Exit For
            End If
            ' The four font flags are declared inside the loop, so each row starts from False, and
            ' they are merged into one style value by getFontStye after being read.
            Dim FontR As Boolean = False
            Dim FontI As Boolean = False
            Dim FontU As Boolean = False
            Dim FontS As Boolean = False
            'ファイル途中まであるバージョンですologger(v9)に無い項目を初期化･･･
            s = Split(w(j + 2), ",")
            ' A new stData replaces whatever was in the slot, so fields this row does not set keep
            ' the constructor's values, built with a name from the row number.
            data(start) = New stData("新規パーツ" & j)
            With data(start)
                ' i2 restarts at 0 for each row, so every part line is read from its first column.
                Dim i2 As Integer = 0
                .PartsType = getArrayData(s, i2)
                .Name = getArrayData(s, i2)
                .FileName = getArrayData(s, i2)
                .X = getArrayData(s, i2)
                .Y = getArrayData(s, i2)
                .Z = getArrayData(s, i2)
                .AngleX = getArrayData(s, i2)
                .AngleY = getArrayData(s, i2)
                .AngleZ = getArrayData(s, i2)
                .ZoomX = getArrayData(s, i2)
                .ZoomY = getArrayData(s, i2)
                .ZoomZ = getArrayData(s, i2)
                ' The saved priority is offset by the start index given by the caller. For
                ' example, loading at start 5 turns a saved priority of 2 into 7, which keeps the
                ' loaded parts ordered after the slots below start.
                .Priority = CInt(getArrayData(s, i2)) + new_start
                .A = CInt(getArrayData(s, i2))
                .chkMainColor = getArrayData(s, i2)
                .MainColor = Color.FromArgb(getArrayData(s, i2))
                .chkDrawColor = getArrayData(s, i2)
                .DrawColor = Color.FromArgb(getArrayData(s, i2))
                .chkTransparent = getArrayData(s, i2)
                .Transparent = Color.FromArgb(getArrayData(s, i2))
                .FontName = getArrayData(s, i2)
                .FontSize = getArrayData(s, i2)
                FontR = getArrayData(s, i2)
                FontI = getArrayData(s, i2)
                FontU = getArrayData(s, i2)
                FontS = getArrayData(s, i2)
                .FontST = getFontStye(FontR, FontI, FontU, FontS)
                .Filter = getArrayData(s, i2)
                .DrawType = getArrayData(s, i2)
                .Turn = getArrayData(s, i2)
                .Mask = getArrayData(s, i2)
                .visible = getArrayData(s, i2)
                .DivW = getArrayData(s, i2)
                .DivH = getArrayData(s, i2)
                .DivNo = getArrayData(s, i2)
                .args1 = getArrayData(s, i2)
                .args2 = getArrayData(s, i2)
                .args3 = getArrayData(s, i2)
                .args4 = getArrayData(s, i2)
                .brightness = CSng(getArrayData(s, i2))
                .specular = CSng(getArrayData(s, i2))
                .specularSharpness = CSng(getArrayData(s, i2))
                .texture_file = getArrayData(s, i2)
                ' Memo is the last column read for a part; any later columns on the line are
                ' ignored.
                .Memo = getArrayData(s, i2)
            End With
            ' start advances once per part row, so after the loop it is one past the last part
            ' filled.
            start += 1
        Next
        '---ファイルによってはパーツ情報の直後にアニメーション情報なしの場合があるため NULLチェック
        If tmp_start <> 0 Then
            Dim anime_count As Integer = 0

            '============================================================
            '                              アニメーション情報
            '============================================================
            Dim num As Integer = w.Length - tmp_start - 2
            If num >= 0 Then 'アニメーションデータあり
                s = Split(w(tmp_start), ",")
                ' The header is indexed directly and not through getArrayData, so it must hold at
                ' least four comma-separated fields in this order.
                frame_max = s(0)
                frame_wait = s(1)
                frame_skip = s(2)
                anime_endAction = s(3)
                tmp_start += 1
                ' ReDim without Preserve drops any items anime held before, so the animation list
                ' is replaced, not added to.
                ReDim anime(num)
                For j As Integer = tmp_start To w.Length - 1
                    Dim z As Integer = 0 'start
                    ' Each row gets a fresh stAnime, so the action blocks not chosen by act_type
                    ' keep the constructor's values.
                    anime(anime_count) = New stAnime("")
                    s = Split(w(j), ",")
                    With anime(anime_count)
                        .name = getArrayData(s, z)
                        .parts_no = getArrayData(s, z)
                        .startType = getArrayData(s, z)
                        .type0_StartFrame = getArrayData(s, z)
                        .type0_ActFrame = getArrayData(s, z)
                        .type1_target_id = getArrayData(s, z)
                        .type1_SE = getArrayData(s, z)
                        .act_type = getArrayData(s, z)
                        ' The action-specific settings are one field of the row, split again on
                        ' "|". z2 is the index into this block and is separate from z.
                        Dim w2() As String = Split(getArrayData(s, z), "|")
                        Dim z2 As Integer = 0 'start2
                        ' 移動 and 移動2 steps share the move layout.
                        If .act_type = ACT_MOVE Or .act_type = ACT_MOVE2 Then '---[共通] 座標関連
                            With .type_move
                                .move_type = getArrayData(w2, z2)
                                ' Absolute and relative moves use the same six-field layout: three
                                ' check flags, then x, y and z.
                                If .move_type = MOVE_TYPE_TO Then '---絶対値 
                                    .chk_x = getBooleanFromString(getArrayData(w2, z2))
                                    .chk_y = getBooleanFromString(getArrayData(w2, z2))
                                    .chk_z = getBooleanFromString(getArrayData(w2, z2))
                                    .x = getArrayData(w2, z2)
                                    .y = getArrayData(w2, z2)
                                    .z = getArrayData(w2, z2)

                                ElseIf .move_type = MOVE_TYPE_ADD Then '---相対値 
                                    .chk_x = getBooleanFromString(getArrayData(w2, z2))
                                    .chk_y = getBooleanFromString(getArrayData(w2, z2))
                                    .chk_z = getBooleanFromString(getArrayData(w2, z2))
                                    .x = getArrayData(w2, z2)
                                    .y = getArrayData(w2, z2)
                                    .z = getArrayData(w2, z2)

                                ' The back-and-forth move reads size before max and min. The
                                ' rotate and scale blocks read these fields in other orders, so
                                ' each branch has to follow its own order.
                                ElseIf .move_type = MOVE_TYPE_SIMPLE Then '---往復
                                    .simple_type = CSng(getArrayData(w2, z2))
                                    .simple_turn = getBooleanFromString(getArrayData(w2, z2))
                                    .simple_speed = getArrayData(w2, z2)
                                    .simple_size = getArrayData(w2, z2)
                                    .simple_max = getArrayData(w2, z2)
                                    .simple_min = getArrayData(w2, z2)

                                ElseIf .move_type = MOVE_TYPE_FUNC Then '---関数
                                    .chk_func_x = getBooleanFromString(getArrayData(w2, z2))
                                    .chk_func_y = getBooleanFromString(getArrayData(w2, z2))
                                    .chk_func_z = getBooleanFromString(getArrayData(w2, z2))
                                    .func_X = getArrayData(w2, z2)
                                    .func_Y = getArrayData(w2, z2)
                                    .func_Z = getArrayData(w2, z2)
                                    .func_mul_X = getArrayData(w2, z2)
                                    .func_mul_Y = getArrayData(w2, z2)
                                    .func_mul_Z = getArrayData(w2, z2)
                                    .func_hosei_X = getArrayData(w2, z2)
                                    .func_hosei_Y = getArrayData(w2, z2)
                                    .func_hosei_Z = getArrayData(w2, z2)
                                    .func_n_def = getArrayData(w2, z2)
                                    .func_n_add = getArrayData(w2, z2)
                                    .func_a = getArrayData(w2, z2)
                                    .func_b = getArrayData(w2, z2)

                                ' The direction move reads a speed and three correction values, in
                                ' the order speed, then X, Y and Z.
                                ElseIf .move_type = MOVE_TYPE_DIR Then '---方向考慮

                                    .direction_speed = getArrayData(w2, z2)
                                    .direction_HoseiX = getArrayData(w2, z2)
                                    .direction_HoseiY = getArrayData(w2, z2)
                                    .direction_HoseiZ = getArrayData(w2, z2)

                                ' The follow move reads its speed before the id of the part it
                                ' follows.
                                ElseIf .move_type = MOVE_TYPE_PARTS Then '---追従

                                    .Parts_Speed = getArrayData(w2, z2)
                                    .Parts_id = getArrayData(w2, z2)
                                End If
                            End With

                        ElseIf .act_type = ACT_ROTATE Then '--- 回転
                            With .type_rotate
                                .rotate_type = getArrayData(w2, z2)
                                If .rotate_type = ROTATE_TYPE_TO Then '---絶対値 Index=0
                                    .chk_x = getBooleanFromString(getArrayData(w2, z2))
                                    .chk_y = getBooleanFromString(getArrayData(w2, z2))
                                    .chk_z = getBooleanFromString(getArrayData(w2, z2))
                                    .x = getArrayData(w2, z2)
                                    .y = getArrayData(w2, z2)
                                    .z = getArrayData(w2, z2)

                                ElseIf .rotate_type = ROTATE_TYPE_ADD Then '---相対値 Index=1
                                    .chk_x = getBooleanFromString(getArrayData(w2, z2))
                                    .chk_y = getBooleanFromString(getArrayData(w2, z2))
                                    .chk_z = getBooleanFromString(getArrayData(w2, z2))
                                    .x = getArrayData(w2, z2)
                                    .y = getArrayData(w2, z2)
                                    .z = getArrayData(w2, z2)

                                ' The back-and-forth rotation has no size field. It reads min
                                ' before max and then an angle.
                                ElseIf .rotate_type = ROTATE_TYPE_SIMPLE Then '---往復 Index=2
                                    .simple_type = CSng(getArrayData(w2, z2))
                                    .simple_turn = getBooleanFromString(getArrayData(w2, z2))
                                    .simple_speed = getArrayData(w2, z2)
                                    .simple_min = getArrayData(w2, z2)
                                    .simple_max = getArrayData(w2, z2)
                                    .simple_angle = getArrayData(w2, z2)
                                End If
                            End With

                        ElseIf .act_type = ACT_SCALE Then '--- 拡大・縮小
                            With .type_scale
                                .scale_type = getArrayData(w2, z2)
                                If .scale_type = SCALE_TYPE_TO Then '---絶対値 Index=0
                                    .chk_x = getBooleanFromString(getArrayData(w2, z2))
                                    .chk_y = getBooleanFromString(getArrayData(w2, z2))
                                    .chk_z = getBooleanFromString(getArrayData(w2, z2))
                                    .x = getArrayData(w2, z2)
                                    .y = getArrayData(w2, z2)
                                    .z = getArrayData(w2, z2)

                                ElseIf .scale_type = SCALE_TYPE_ADD Then '---相対値 Index=1
                                    .chk_x = getBooleanFromString(getArrayData(w2, z2))
                                    .chk_y = getBooleanFromString(getArrayData(w2, z2))
                                    .chk_z = getBooleanFromString(getArrayData(w2, z2))
                                    .x = getArrayData(w2, z2)
                                    .y = getArrayData(w2, z2)
                                    .z = getArrayData(w2, z2)

                                ' The back-and-forth scale reads size first, then min before max,
                                ' which differs from the move block's order.
                                ElseIf .scale_type = SCALE_TYPE_SIMPLE Then '--- 往復 Index=2
                                    .simple_type = CSng(getArrayData(w2, z2))
                                    .simple_turn = getBooleanFromString(getArrayData(w2, z2))
                                    .simple_speed = getArrayData(w2, z2)
                                    .simple_size = getArrayData(w2, z2)
                                    .simple_min = getArrayData(w2, z2)
                                    .simple_max = getArrayData(w2, z2)
                                End If
                            End With

                        ElseIf .act_type = ACT_PATTERN Then ' --- パターン
                            With .type_pattern
                                ' Pattern sub-type 0 reads a start number, a wait and an action,
                                ' type 1 reads only a stop action, and type 2 reads only a pattern
                                ' number. Any other type leaves the other fields at their
                                ' defaults.
                                .type = getArrayData(w2, z2)
                                If .type = 0 Then
                                    .play_startNo = getArrayData(w2, z2)
                                    .play_wait = getArrayData(w2, z2)
                                    .play_action = getArrayData(w2, z2)
                                ElseIf .type = 1 Then
                                    .stop_action = getArrayData(w2, z2)
                                ElseIf .type = 2 Then
                                    .pattern_No = getArrayData(w2, z2)
                                End If
                            End With

                        ElseIf .act_type = ACT_COLOR Then '--- 色・透明度
                            With .type_color
                                .color_type = getArrayData(w2, z2)
                                ' Only the absolute color type is read. For any other color_type,
                                ' only color_type is set from the block.
                                If .color_type = COLOR_TYPE_TO Then '---絶対値 Index=0
                                    ' The four channel flags are stored as integers and become
                                    ' Boolean on assignment, with 0 as False and any other number
                                    ' as True.
                                    .chk_a = CInt(getArrayData(w2, z2)) 'Integer To Boolean
                                    .chk_r = CInt(getArrayData(w2, z2)) 'Integer To Boolean
                                    .chk_g = CInt(getArrayData(w2, z2)) 'Integer To Boolean
                                    .chk_b = CInt(getArrayData(w2, z2)) 'Integer To Boolean
                                    .draw_color = Color.FromArgb(getArrayData(w2, z2))
                                End If
                            End With

                        ElseIf .act_type = ACT_MOUSE Then '--- マウス操作
                            With .type_mouse
                                ' The loop runs once per block element and each pass takes the
                                ' next element. Empty elements are skipped, and each other element
                                ' must be "x;y;z" with at least three parts.
                                For j2 As Integer = 0 To w2.Length - 1
                                    Dim w3 As String = getArrayData(w2, z2)
                                    If w3 <> "" Then
                                        Dim item() As String = Split(w3, ";")
                                        Dim d As Microsoft.DirectX.Vector3
                                        d.X = item(0)
                                        d.Y = item(1)
                                        d.Z = item(2)
                                        ' Points are appended to orbit in file order, so the order
                                        ' of the block is the order of the path.
                                        .orbit.Add(d)
                                    End If
                                Next
                            End With

                        ElseIf .act_type = ACT_PARTICLE Then
                            With .type_particle

                                ' Particle settings are one flat list with no sub-type, so all 21
                                ' fields are read for every particle action.
                                .Particle_Type = getArrayData(w2, z2)
                                .Seed = getArrayData(w2, z2)
                                .SeedReset_Frame = getArrayData(w2, z2)
                                .Angle = getArrayData(w2, z2)
                                .Size = getArrayData(w2, z2)
                                .Gravity = getArrayData(w2, z2)
                                .X = getArrayData(w2, z2)
                                .Y = getArrayData(w2, z2)
                                .Z = getArrayData(w2, z2)
                                .Num = getArrayData(w2, z2)
                                .repop = getArrayData(w2, z2)
                                .Speed = getArrayData(w2, z2)
                                .UpDown = getArrayData(w2, z2)
                                .Move_Angle = getArrayData(w2, z2)
                                .Move_bure = getArrayData(w2, z2)
                                .Freq = getArrayData(w2, z2)
                                .Time = getArrayData(w2, z2)
                                .FadeIn = getArrayData(w2, z2)
                                .FadeOut = getArrayData(w2, z2)
                                .Zahyo_Type = getArrayData(w2, z2)
                                .AngType = getArrayData(w2, z2)
                            End With

                        ElseIf .act_type = ACT_EFFECT Then '--- エフェクト
                            With .type_effect
                                .shader_no = getArrayData(w2, z2)
                                .target = getArrayData(w2, z2)
                                ' One parameter set of four values and a flag is read for every
                                ' effect, whatever its shader.
                                Dim p As stParam
                                p.p1 = getArrayData(w2, z2)
                                p.p2 = getArrayData(w2, z2)
                                p.p3 = getArrayData(w2, z2)
                                p.p4 = getArrayData(w2, z2)
                                p.flag = CSng(getArrayData(w2, z2))
                                ' The shader number picks the one slot that receives the
                                ' parameters: 1 or 2 go to p_wave, 3 or 4 to p_mosaic, 5 to
                                ' p_spiral, 6 to p_distort, and any other number also to p_wave.
                                ' The other slots are left unchanged.
                                Select Case .shader_no
                                    Case 1, 2
                                        .p_wave = p
                                    Case 3, 4
                                        .p_mosaic = p
                                    Case 5
                                        .p_spiral = p
                                    Case 6
                                        .p_distort = p
                                    Case Else
                                        .p_wave = p
                                End Select

                            End With

                        ' The "other" action reads six fields, including the memo settings and
                        ' target frame that fix_vrt9_anime puts back to defaults.
                        ElseIf .act_type = ACT_OTHER Then '--- その他

                            With .type_other
                                .type = getArrayData(w2, z2)
                                .visible = getArrayData(w2, z2)
                                .memoType = getArrayData(w2, z2)
                                .memoIsTarget = getArrayData(w2, z2)
                                .memo = getArrayData(w2, z2)
                                .targetFrame = getArrayData(w2, z2)
                            End With

                        End If
                    End With
                    ' anime_count is the index of the next item to fill and goes up once per row,
                    ' whatever its act_type.
                    anime_count += 1
                Next
            End If
        End If

        If anime Is Nothing Then
            ' This branch is reached when the marker was found but anime stays Nothing. In that
            ' case data loses its last slot.
            If tmp_start > 0 Then
                ReDim Preserve data(data.Length - 2)
            End If
        Else
            ' start is now one past the last loaded part, so the bound is start minus 1. For
            ' example, with the marker at w(6) and loading from 0, parts are in w(2)..w(5), start
            ' is 4, and data keeps indexes 0 to 3.
            ReDim Preserve data(start - 1)
        End If
    End Sub
End Module
