Module _vrt6
    Public Sub fix_vrt6()
        Call fix_vrt7()
    End Sub

    Public Sub fix_vrt6_sub(ByVal id As Integer)
        Call fix_vrt7_sub(id)
    End Sub

    Public Sub fix_vrt6_anime(ByVal id As Integer)

        ' simple_angle on frmAnime_m.anime(id) is already 100 when fix_vrt7_anime runs for this
        ' entry.
        frmAnime_m.anime(id).type_rotate.simple_angle = 100.0F

        Call fix_vrt7_anime(id)
    End Sub

    Public Sub data_load_vrt6(ByRef w() As String, ByVal start As Integer)
        Dim w2() As String
        ' Header fields by index: 0-1 screen size, 2-4 zoom check and zoom size, 5 background
        ' colour, 6 line colour, 8 light colour, 9-10 light angles, 11-12 camera angles, 13 camera
        ' distance. Index 7 is not read. Colours are whole ARGB integers for Color.FromArgb.
        w2 = Split(w(1), ",")
        '解像度
        screenW = w2(0)
        screenH = w2(1)

        ' formEnable is False only while the zoom check box and the two numeric controls are
        ' written, and is set back to True straight after them.
        frmMain.formEnable = False
        frmMain.chkZoomEnable.Checked = w2(2)
        frmMain.numZoomW.Value = CInt(w2(3))
        frmMain.numZoomH.Value = CInt(w2(4))
        frmMain.formEnable = True

        '背景色＆線色
        backC = Color.FromArgb(w2(5))
        '拡大描画枠の色はすでにセットされている
        lineC = Color.FromArgb(w2(6))
        '禁止色はすでにセットされている

        '照明色
        lightC = Color.FromArgb(w2(8))
        '照明左右角度
        light_AngleX = w2(9)
        '照明上下角度
        light_AngleY = w2(10)
        '視線左右角度
        camera_AngleX = w2(11)
        '視線上下角度
        camera_AngleY = w2(12)
        '視点距離
        camera_R = w2(13)

        '図形
        Dim w3() As String
        Dim p As Integer
        ' p keeps the first slot index because start moves on with each part, and every stored
        ' priority is offset by it. Example: loading at start 5, a saved priority of 2 becomes 7.
        p = start
        ' Stays 0 unless the marker is found; it then holds the index of the frame header line
        ' just after the marker. The first part line is w(2), so a found marker gives at least 3,
        ' and any nonzero value means the marker exists.
        Dim ParPoint As Integer = 0 'パーツポイント
        '生成する
        For n As Integer = 0 To w.Length - 3
            ' Example: a marker at w(7) is reached when n is 5, so ParPoint becomes 8 and the
            ' parts came from w(2) to w(6).
            If w(n + 2) = "[ANIME]" Then
                ParPoint = n + 3
                Exit For
            End If
            Dim bIsTextFont As Boolean = False
            Dim bIsTextBold As Boolean = False
            Dim bIsTextItalic As Boolean = False
            Dim bIsTextStrikeout As Boolean = False

            ' Each part line has 35 comma-separated fields, indices 0 to 34, read by fixed
            ' position; a line with fewer fields raises an index error.
            w3 = Split(w(n + 2), ",")
            data(start) = New stData("新規パーツ" & n)
            With data(start)
                .PartsType = w3(0)

                .Name = w3(1)
                .FileName = w3(2)
                .X = w3(3)
                .Y = w3(4)
                .Z = w3(5)
                .AngleX = w3(6)
                .AngleY = w3(7)
                .AngleZ = w3(8)
                .ZoomX = w3(9)
                .ZoomY = w3(10)
                .ZoomZ = w3(11)
                .Priority = CInt(w3(12)) + p
                .chkMainColor = w3(13)
                .MainColor = Color.FromArgb(w3(14))
                .A = .MainColor.A
                .chkTransparent = w3(15)
                .Transparent = Color.FromArgb(w3(16))


                .FontName = w3(17)
                .FontSize = w3(18)
                ' Fields 19 to 22 are four Boolean flags kept only in locals and combined into the
                ' single FontST value by getFontStye.
                bIsTextFont = w3(19)
                bIsTextBold = w3(20)
                bIsTextItalic = w3(21)
                bIsTextStrikeout = w3(22)
                '上記よりセット
                .FontST = getFontStye(bIsTextFont, bIsTextBold, bIsTextItalic, bIsTextStrikeout)

                .Filter = w3(23)
                .DrawType = w3(24)
                .Turn = w3(25)
                .Mask = w3(26)
                .args1 = w3(27)
                .args2 = w3(28)
                .args3 = w3(29)
                .args4 = w3(30)
                .brightness = CSng(w3(31))
                .specular = CSng(w3(32))
                .specularSharpness = CSng(w3(33))
                .texture_file = w3(34)

            End With
            ' fix_vrt7_sub runs after every field of the part is filled, so it works on the loaded
            ' values; start then moves to the next slot.
            fix_vrt7_sub(start)
            start += 1
        Next
        ' Runs once, after all parts are stored and before any animation data is read.
        fix_vrt7()
        'アニメデータがあればロード
        If ParPoint Then
            Dim animeP As Integer = 0
            ' Counts the lines from the frame header to the end. The header takes one, so animeMax
            ' - 1 lines are animations, and at least one is needed to load anything. Example: 10
            ' lines with the marker at w(5) give ParPoint 6, animeMax 4, header w(6) and
            ' animations w(7) to w(9).
            Dim animeMax As Integer = w.Length - ParPoint

            If 0 <= animeMax - 2 Then
                Dim w4() As String
                w4 = Split(w(ParPoint), ",")
                ' Frame header fields: 0 frame count, 1 wait, 2 end action. They are read only
                ' when at least one animation line follows.
                frame_max = w4(0)
                frame_wait = w4(1)
                anime_endAction = w4(2)

                ParPoint += 1
                ' Without Preserve, this discards earlier contents and leaves exactly animeMax - 1
                ' entries, one per line after the header; in the example above, anime(0) to
                ' anime(2).
                ReDim anime(animeMax - 2)

                For n As Integer = ParPoint To w.Length - 1
                    anime(animeP) = New stAnime("")
                    ' fix_vrt7_anime is called with the new index before any field is read from
                    ' the line.
                    fix_vrt7_anime(animeP)
                    w4 = Split(w(n), ",")
                    With anime(animeP)
                        .name = w4(0)                           'アニメ名
                        .parts_no = w4(1)                       '選択肢番号
                        ' Start type 0 keeps its frames at fields 3 and 4. Other types put the
                        ' target id and SE there and the frames at 5 and 6. act_type is read from
                        ' field 7 in both cases, so the column positions up to there stay fixed.
                        .startType = w4(2)                              '開始タイプ=0:指定フレーム起動=1:他のアニメ開始
                        If .startType = START_TYPE_0 Then
                            .type0_StartFrame = w4(3)               '開始フレーム
                            .type0_ActFrame = w4(4)                 '動作フレーム長
                        Else
                            .type1_target_id = w4(3)                'アニメid
                            .type1_SE = w4(4)                               'セットされたSE
                            .type0_StartFrame = w4(5)               '開始フレーム
                            .type0_ActFrame = w4(6)         '動作フレーム長

                        End If
                        .act_type = w4(7)                                        '動作タイプ=0:移動=1:回転=2:拡大=3:その他
                        ' Fields from 9 on depend on act_type and on the sub-type in field 8. An
                        ' act_type outside 0 to 3 leaves all four blocks as created.
                        If .act_type = 0 Then
                            With .type_move
                                .move_type = CInt(w4(8))        '移動タイプ=0:相対=1:絶対=2:定型=3:関数
                                ' Types 0 and 1 share one layout: three axis flags in fields 9 to
                                ' 11 and amounts in fields 12 to 14.
                                If .move_type = 0 Then
                                    .chk_x = getBooleanFromString(w4(9))             'X軸動作
                                    .chk_y = getBooleanFromString(w4(10))             'Y軸動作
                                    .chk_z = getBooleanFromString(w4(11))             'Z軸動作
                                    .x = w4(12)                 'X加算・減算距離
                                    .y = w4(13)                 'Y加算・減算距離
                                    .z = w4(14)                 'Z加算・減算距離
                                ElseIf .move_type = 1 Then
                                    .chk_x = getBooleanFromString(w4(9))             'X軸動作
                                    .chk_y = getBooleanFromString(w4(10))             'Y軸動作
                                    .chk_z = getBooleanFromString(w4(11))             'Z軸動作
                                    .x = w4(12)                 'X加算・減算距離
                                    .y = w4(13)                 'Y加算・減算距離
                                    .z = w4(14)                 'Z加算・減算距離
                                ' In the movement wave layout, field 12 is size, 13 the maximum
                                ' and 14 the minimum. Rotation and scaling below order these
                                ' fields differently, so a change to one layout does not carry
                                ' over to the others.
                                ElseIf .move_type = 2 Then
                                    .simple_type = CSng(w4(9))        'タイプ=0:波、1:三角、2:四角、3:鋸=-1:右の逆
                                    .simple_turn = getBooleanFromString(w4(10))      '「往復」をするか、否か
                                    .simple_speed = w4(11)      '速度(秒)
                                    .simple_size = w4(12)       '大きさ
                                    .simple_max = w4(13)        '最大
                                    .simple_min = w4(14)        '最小
                                ' The function layout reads fields 9 to 21, so these lines are
                                ' longer than every other kind.
                                ElseIf .move_type = 3 Then
                                    .chk_func_x = getBooleanFromString(w4(9))             'X軸動作
                                    .chk_func_y = getBooleanFromString(w4(10))            'Y軸動作
                                    .chk_func_z = getBooleanFromString(w4(11))            'Z軸動作
                                    .func_X = w4(12)    '◆X軸位置関数コード
                                    .func_Y = w4(13)    '◆Y軸位置関数コード
                                    .func_Z = w4(14)    '◆Z軸位置関数コード
                                    .func_mul_X = w4(15)    '◆X軸位置定数
                                    .func_mul_Y = w4(16)    '◆Y軸位置定数
                                    .func_mul_Z = w4(17)    '◆Z軸位置定数
                                    .func_hosei_X = w4(18)  '◆X軸位置補正
                                    .func_hosei_Y = w4(19)  '◆Y軸位置補正
                                    .func_hosei_Z = w4(20)  '◆Z軸位置補正
                                    .func_n_add = w4(21)    '◆軸移動加算n
                                End If
                            End With
                        ElseIf .act_type = 1 Then
                            With .type_rotate
                                .rotate_type = w4(8)                        '回転タイプ=0:相対=1:絶対=2:定型=3:関数
                                If .rotate_type = 0 Then
                                    .chk_x = getBooleanFromString(w4(9))             'X軸動作
                                    .chk_y = getBooleanFromString(w4(10))             'Y軸動作
                                    .chk_z = getBooleanFromString(w4(11))             'Z軸動作
                                    .x = w4(12)                 'X加算・減算距離
                                    .y = w4(13)                 'Y加算・減算距離
                                    .z = w4(14)                 'Z加算・減算距離
                                ElseIf .rotate_type = 1 Then
                                    .chk_x = getBooleanFromString(w4(9))             'X軸動作
                                    .chk_y = getBooleanFromString(w4(10))             'Y軸動作
                                    .chk_z = getBooleanFromString(w4(11))             'Z軸動作
                                    .x = w4(12)                 'X加算・減算距離
                                    .y = w4(13)                 'Y加算・減算距離
                                    .z = w4(14)                 'Z加算・減算距離
                                ' For rotation, field 12 is the minimum, 13 the maximum and 14
                                ' simple_angle, with no size field.
                                ElseIf .rotate_type = 2 Then
                                    .simple_type = CSng(w4(9))        'タイプ=0:波、1:三角、2:四角、3:鋸=-1:右の逆
                                    .simple_turn = getBooleanFromString(w4(10))      '「往復」をするか、否か
                                    .simple_speed = w4(11)      '速度(秒)
                                    .simple_min = w4(12)        '最小
                                    .simple_max = w4(13)        '最大
                                    .simple_angle = w4(14)      '角度(現在未使用)
                                End If
                            End With
                        ElseIf .act_type = 2 Then
                            With .type_scale
                                .scale_type = CInt(w4(8))        '拡大タイプ=0:相対=1:絶対=3:定型
                                If .scale_type = 0 Then
                                    .chk_x = getBooleanFromString(w4(9))             'X軸動作
                                    .chk_y = getBooleanFromString(w4(10))             'Y軸動作
                                    .chk_z = getBooleanFromString(w4(11))             'Z軸動作
                                    .x = w4(12)                 'X加算・減算距離
                                    .y = w4(13)                 'Y加算・減算距離
                                    .z = w4(14)                 'Z加算・減算距離
                                ElseIf .scale_type = 1 Then
                                    .chk_x = getBooleanFromString(w4(9))             'X軸動作
                                    .chk_y = getBooleanFromString(w4(10))             'Y軸動作
                                    .chk_z = getBooleanFromString(w4(11))             'Z軸動作
                                    .x = w4(12)                 'X加算・減算距離
                                    .y = w4(13)                 'Y加算・減算距離
                                    .z = w4(14)                 'Z加算・減算距離
                                ' For scaling, field 12 is size, 13 the minimum and 14 the
                                ' maximum.
                                ElseIf .scale_type = 2 Then
                                    .simple_type = CSng(w4(9))        'タイプ=0:波、1:三角、2:四角、3:鋸=-1:右の逆
                                    .simple_turn = getBooleanFromString(w4(10))      '「往復」をするか、否か
                                    .simple_speed = w4(11)      '速度(秒)
                                    .simple_size = w4(12)       '大きさ
                                    .simple_min = w4(13)        '最小
                                    .simple_max = w4(14)        '最大
                                End If
                            End With
                        ElseIf .act_type = 3 Then
                            With .type_other
                                .visible = CSng(w4(8))            '表示・非表示 =0:非表示=1:表示
                            End With
                        End If

                    End With
                    animeP += 1
                Next
            End If
        End If

        '終了
        If IsNothing(anime) Then
            ' Reached while anime is still Nothing. If a marker was found, the last slot of data
            ' is dropped; with no marker, data keeps its size.
            If ParPoint > 0 Then
                ReDim Preserve data(data.Length - 2)
            End If
        Else
            ' start is now one past the last part loaded, so this leaves one slot per part line.
            ' For example, a marker at w(7) loaded from 0 gives 5 parts and data(0..4).
            ReDim Preserve data(start - 1)
        End If

    End Sub


End Module
