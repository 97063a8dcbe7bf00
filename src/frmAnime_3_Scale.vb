''' <summary>
''' Drives zoom animation for the draw entry data_ani_draw(ani.parts_no). actScale branches on
''' type_scale.scale_type. The TO mode captures the zoom on the first step (w_count 1) into ani.w_x,
''' w_y and w_z, then interpolates to the target over getActFrame steps. ADD adds a fixed amount
''' each call, and SIMPLE hands off to mScale_simpleAnime, which either moves the Zoom fields by
''' simple_speed with a one-sided clamp from getRange, or writes a back-and-forth offset from
''' mScale_get_Flex1 into the scale*_hosei_anime fields. The offset's progress lives in
''' ani.w_simple_sng and ani.w_simple_bln between calls.
''' </summary>
Module frmAnime_3_Scale

    '------------------------------------------------------------------------------
    '　拡大・縮小アニメ　定数
    '------------------------------------------------------------------------------
    Public Const SCALE_TYPE_TO As Integer = 0           'スケールの種類（　ある時間で指定の値になる　）
    Public Const SCALE_TYPE_ADD As Integer = 1          'スケールの種類（　加算していく　）
    Public Const SCALE_TYPE_SIMPLE As Integer = 2       'スケールの種類（　簡単設定　）

    ''' <summary>
    ''' The 2D simple codes use 0 to 22 and the 3D codes use 1000 to 1023, so both sets share one
    ''' Select in mScale_simpleAnime without clashing; the units digit picks the axis (0 all, 1 X, 2
    ''' Y, 3 Z).
    ''' </summary>
    Public Const SCALE_SIMPLE_2D_UP As Integer = 0          '拡大
    Public Const SCALE_SIMPLE_2D_UP_X As Integer = 1        '拡大X
    Public Const SCALE_SIMPLE_2D_UP_Y As Integer = 2        '拡大Y
    Public Const SCALE_SIMPLE_2D_FLEX1 As Integer = 10      '伸縮
    Public Const SCALE_SIMPLE_2D_FLEX1_X As Integer = 11    '伸縮X
    Public Const SCALE_SIMPLE_2D_FLEX1_Y As Integer = 12    '伸縮Y
    Public Const SCALE_SIMPLE_2D_FLEX2 As Integer = 20      '伸縮
    Public Const SCALE_SIMPLE_2D_FLEX2_X As Integer = 21    '伸縮X
    Public Const SCALE_SIMPLE_2D_FLEX2_Y As Integer = 22    '伸縮Y
    Public Const SCALE_SIMPLE_2D_UP_STR As String = "拡大"
    Public Const SCALE_SIMPLE_2D_UP_X_STR As String = "拡大X"
    Public Const SCALE_SIMPLE_2D_UP_Y_STR As String = "拡大Y"
    Public Const SCALE_SIMPLE_2D_FLEX1_STR As String = "伸縮"
    Public Const SCALE_SIMPLE_2D_FLEX1_X_STR As String = "伸縮X"
    Public Const SCALE_SIMPLE_2D_FLEX1_Y_STR As String = "伸縮Y"
    Public Const SCALE_SIMPLE_2D_FLEX2_STR As String = "伸縮B1"
    Public Const SCALE_SIMPLE_2D_FLEX2_X_STR As String = "伸縮B2"
    Public Const SCALE_SIMPLE_2D_FLEX2_Y_STR As String = "伸縮B3"

    Public Const SCALE_SIMPLE_3D_UP As Integer = 1000          '拡大
    Public Const SCALE_SIMPLE_3D_UP_X As Integer = 1001        '拡大X
    Public Const SCALE_SIMPLE_3D_UP_Y As Integer = 1002        '拡大Y
    Public Const SCALE_SIMPLE_3D_UP_Z As Integer = 1003        '拡大Z
    Public Const SCALE_SIMPLE_3D_FLEX1 As Integer = 1010      '伸縮
    Public Const SCALE_SIMPLE_3D_FLEX1_X As Integer = 1011    '伸縮X
    Public Const SCALE_SIMPLE_3D_FLEX1_Y As Integer = 1012    '伸縮Y
    Public Const SCALE_SIMPLE_3D_FLEX1_Z As Integer = 1013    '伸縮Z
    Public Const SCALE_SIMPLE_3D_FLEX2 As Integer = 1020      '伸縮
    Public Const SCALE_SIMPLE_3D_FLEX2_X As Integer = 1021    '伸縮X
    Public Const SCALE_SIMPLE_3D_FLEX2_Y As Integer = 1022    '伸縮Y
    Public Const SCALE_SIMPLE_3D_FLEX2_Z As Integer = 1023    '伸縮Z
    Public Const SCALE_SIMPLE_3D_UP_STR As String = "拡大"
    Public Const SCALE_SIMPLE_3D_UP_X_STR As String = "拡大X"
    Public Const SCALE_SIMPLE_3D_UP_Y_STR As String = "拡大Y"
    Public Const SCALE_SIMPLE_3D_UP_Z_STR As String = "拡大Z"
    Public Const SCALE_SIMPLE_3D_FLEX1_STR As String = "伸縮"
    Public Const SCALE_SIMPLE_3D_FLEX1_X_STR As String = "伸縮X"
    Public Const SCALE_SIMPLE_3D_FLEX1_Y_STR As String = "伸縮Y"
    Public Const SCALE_SIMPLE_3D_FLEX1_Z_STR As String = "伸縮Z"
    Public Const SCALE_SIMPLE_3D_FLEX2_STR As String = "伸縮B1"
    Public Const SCALE_SIMPLE_3D_FLEX2_X_STR As String = "伸縮B2"
    Public Const SCALE_SIMPLE_3D_FLEX2_Y_STR As String = "伸縮B3"
    Public Const SCALE_SIMPLE_3D_FLEX2_Z_STR As String = "伸縮B4"

    '------------------------------------------------------------------------------
    '　拡大・縮小アニメ　変数
    '------------------------------------------------------------------------------
    Public link_scale_func As cLink
    ''' <summary>
    ''' These are the choice lists filled by mAnime_Scale_setCmb.
    ''' </summary>
    Public link_Scale_Simple_2D As cLink
    Public link_Scale_Simple_3D As cLink

    Public Sub mAnime_Scale_setCmb()
        ' Only the UP and FLEX1 codes are registered. Both lists are filled, but only the 2D list
        ' is bound here, to cmbScale_Simple.
        link_Scale_Simple_2D = New cLink()
        link_Scale_Simple_2D.add(SCALE_SIMPLE_2D_UP, SCALE_SIMPLE_2D_UP_STR)
        link_Scale_Simple_2D.add(SCALE_SIMPLE_2D_UP_X, SCALE_SIMPLE_2D_UP_X_STR)
        link_Scale_Simple_2D.add(SCALE_SIMPLE_2D_UP_Y, SCALE_SIMPLE_2D_UP_Y_STR)
        link_Scale_Simple_2D.add(SCALE_SIMPLE_2D_FLEX1, SCALE_SIMPLE_2D_FLEX1_STR)
        link_Scale_Simple_2D.add(SCALE_SIMPLE_2D_FLEX1_X, SCALE_SIMPLE_2D_FLEX1_X_STR)
        link_Scale_Simple_2D.add(SCALE_SIMPLE_2D_FLEX1_Y, SCALE_SIMPLE_2D_FLEX1_Y_STR)
        link_Scale_Simple_3D = New cLink()
        link_Scale_Simple_3D.add(SCALE_SIMPLE_3D_UP, SCALE_SIMPLE_3D_UP_STR)
        link_Scale_Simple_3D.add(SCALE_SIMPLE_3D_UP_X, SCALE_SIMPLE_3D_UP_X_STR)
        link_Scale_Simple_3D.add(SCALE_SIMPLE_3D_UP_Y, SCALE_SIMPLE_3D_UP_Y_STR)
        link_Scale_Simple_3D.add(SCALE_SIMPLE_3D_UP_Z, SCALE_SIMPLE_3D_UP_Z_STR)
        link_Scale_Simple_3D.add(SCALE_SIMPLE_3D_FLEX1, SCALE_SIMPLE_3D_FLEX1_STR)
        link_Scale_Simple_3D.add(SCALE_SIMPLE_3D_FLEX1_X, SCALE_SIMPLE_3D_FLEX1_X_STR)
        link_Scale_Simple_3D.add(SCALE_SIMPLE_3D_FLEX1_Y, SCALE_SIMPLE_3D_FLEX1_Y_STR)
        link_Scale_Simple_3D.add(SCALE_SIMPLE_3D_FLEX1_Z, SCALE_SIMPLE_3D_FLEX1_Z_STR)
        link_Scale_Simple_2D.setComboBox(frmAnime.cmbScale_Simple)
    End Sub
    Public Sub actScale(ByRef ani As stAnime)
        If ani.parts_no < 0 Then Exit Sub

        With ani.type_scale
            If .scale_type = SCALE_TYPE_TO Then                     'スケールの種類（　ある時間で指定の値になる　）
                ' Start values are captured on the first step, so w_count must begin at 1 for the
                ' interpolation to have a base.
                If ani.w_count = 1 Then
                    ani.w_x = data_ani_draw(ani.parts_no).ZoomX
                    ani.w_y = data_ani_draw(ani.parts_no).ZoomY
                    ani.w_z = data_ani_draw(ani.parts_no).ZoomZ
                End If

                Dim chkCount As Integer = ani.getActFrame()
                ' Interpolation runs only while w_count is at most chkCount (at least 1), so the
                ' last step lands on the target. After that the zoom is left as it stands.
                If Math.Max(chkCount, 1) >= ani.w_count Then
                    Dim one_chk As Integer
                    ' This guards the divisions below: a step count of 0 or 1 uses a divisor of 1,
                    ' so the first step already lands on the target.
                    If chkCount <= 1 Then
                        one_chk = 1
                    Else
                        one_chk = chkCount
                    End If

                    ' Axes whose check flag is off keep their current zoom.
                    If .chk_x Then
                        ' Example: start ZoomX 1, target .x 3, chkCount 4 gives a step of 0.5, so
                        ' w_count 2 gives 2 and w_count 4 gives 3. Each value is computed from the
                        ' captured start, not from the current zoom, so per-step rounding does not
                        ' pile up.
                        Dim dx As Single = (.x - ani.w_x) / one_chk
                        dx = dx * ani.w_count
                        data_ani_draw(ani.parts_no).ZoomX = ani.w_x + dx
                    End If
                    If .chk_y Then
                        Dim dy As Single = (.y - ani.w_y) / one_chk
                        dy = dy * ani.w_count
                        data_ani_draw(ani.parts_no).ZoomY = ani.w_y + dy
                    End If
                    If .chk_z Then
                        Dim dz As Single = (.z - ani.w_z) / one_chk
                        dz = dz * ani.w_count
                        data_ani_draw(ani.parts_no).ZoomZ = ani.w_z + dz
                    End If
                End If

            ElseIf .scale_type = SCALE_TYPE_ADD Then                'スケールの種類（　加算していく　）
                ' The change is cumulative and has no limit: ZoomX 1 with .x 0.1 reaches 1.5 after
                ' five calls.
                If .chk_x Then data_ani_draw(ani.parts_no).ZoomX += .x
                If .chk_y Then data_ani_draw(ani.parts_no).ZoomY += .y
                If .chk_z Then data_ani_draw(ani.parts_no).ZoomZ += .z

            ElseIf .scale_type = SCALE_TYPE_SIMPLE Then             'スケールの種類（　簡単設定　）
                ' ani is passed by reference so mScale_get_Flex1 can keep its progress in it
                ' between calls.
                mScale_simpleAnime(ani.parts_no, ani, frame)
            End If
        End With

    End Sub
    '------------------------------------------------------------------------------
    '　拡大・縮小アニメ　簡単設定
    '------------------------------------------------------------------------------
    Public Sub mScale_simpleAnime(ByVal id As Integer, ByRef _ani As stAnime, ByVal f As Integer)
        Dim simpleType As Integer = _ani.type_scale.simple_type
        ' All four settings are read once here; the step itself comes from mScale_get_UP or
        ' mScale_get_Flex1.
        Dim turn As Boolean = _ani.type_scale.simple_turn
        Dim max As Single = _ani.type_scale.simple_max
        Dim min As Single = _ani.type_scale.simple_min

        Dim turnNo As Integer
        ' turn reverses direction: the step is negated, and getRange then clamps at min instead of
        ' max.
        If turn = True Then
            turnNo = -1
        Else
            turnNo = 1
        End If


        With data_ani_draw(id)
            Select Case simpleType

                Case SCALE_SIMPLE_2D_UP
                    '-------------------------------------------------------------
                    '　★拡大・縮小アニメ　
                    '　　画像を拡大・縮小する
                    '-------------------------------------------------------------
                    Dim def_WH_chk As Single = (.ZoomY / .ZoomX)
                    ' When either zoom is 0 the ratio falls back to 1, so ZoomY ends up equal to
                    ' ZoomX.
                    If .ZoomY = 0 Or .ZoomX = 0 Then
                        def_WH_chk = 1
                    End If

                    Dim sngZoom As Single = mScale_get_UP(f, _ani) * turnNo
                    ' Once ZoomX reaches max, each later call clamps it back, so it holds there.
                    .ZoomX = getRange(.ZoomX + sngZoom, min, max, turn)
                    .ZoomY = .ZoomX * def_WH_chk

                Case SCALE_SIMPLE_2D_UP_X
                    Dim sngZoom As Single = mScale_get_UP(f, _ani) * turnNo
                    .ZoomX = getRange(.ZoomX + sngZoom, min, max, turn)

                Case SCALE_SIMPLE_2D_UP_Y
                    Dim sngZoom As Single = mScale_get_UP(f, _ani) * turnNo
                    .ZoomY = getRange(.ZoomY + sngZoom, min, max, turn)

                Case SCALE_SIMPLE_2D_FLEX1
                    '-------------------------------------------------------------
                    '　★伸縮１・縮小アニメ　
                    '　　画像を拡大・縮小する
                    '-------------------------------------------------------------
                    Dim def_WH_chk As Single = (.ZoomY / .ZoomX)
                    If .ZoomY = 0 Or .ZoomX = 0 Then
                        def_WH_chk = 1
                    End If

                    ' FLEX1 leaves the Zoom fields alone. It writes an offset that runs from 0 to
                    ' simple_size, negated when turn is set, into scaleX_hosei_anime; Y gets the
                    ' same offset times the current Y to X zoom ratio.
                    Dim sngZoom As Single = mScale_get_Flex1(f, _ani) * turnNo
                    .scaleX_hosei_anime = sngZoom
                    .scaleY_hosei_anime = sngZoom * def_WH_chk

                Case SCALE_SIMPLE_2D_FLEX1_X
                    Dim sngZoom As Single = mScale_get_Flex1(f, _ani) * turnNo
                    .scaleX_hosei_anime = sngZoom

                Case SCALE_SIMPLE_2D_FLEX1_Y
                    Dim sngZoom As Single = mScale_get_Flex1(f, _ani) * turnNo
                    .scaleY_hosei_anime = sngZoom

                Case SCALE_SIMPLE_3D_UP
                    '-------------------------------------------------------------
                    '　★拡大・縮小アニメ　
                    '　　画像を拡大・縮小する
                    '-------------------------------------------------------------
                    Dim def_WH_chk As Single = (.ZoomY / .ZoomX)
                    Dim def_DH_chk As Single = (.ZoomZ / .ZoomX)
                    If .ZoomY = 0 Or .ZoomX = 0 Then
                        def_WH_chk = 1
                        def_DH_chk = 1
                    End If

                    Dim sngZoom As Single = .ZoomX + (mScale_get_UP(f, _ani) * turnNo)
                    .ZoomX = getRange(sngZoom, min, max, turn)
                    .ZoomY = .ZoomX * def_WH_chk
                    .ZoomZ = .ZoomX * def_DH_chk

                ' The single-axis variants change only their own Zoom field, clamped by getRange
                ' like the others.
                Case SCALE_SIMPLE_3D_UP_X
                    '-------------------------------------------------------------
                    '　★拡大・縮小アニメ　
                    '　　画像を拡大・縮小する
                    '-------------------------------------------------------------
                    Dim sngZoom As Single = .ZoomX + (mScale_get_UP(f, _ani) * turnNo)
                    .ZoomX = getRange(sngZoom, min, max, turn)

                Case SCALE_SIMPLE_3D_UP_Y
                    '-------------------------------------------------------------
                    '　★拡大・縮小アニメ　
                    '　　画像を拡大・縮小する
                    '-------------------------------------------------------------
                    Dim sngZoom As Single = .ZoomY + (mScale_get_UP(f, _ani) * turnNo)
                    .ZoomY = getRange(sngZoom, min, max, turn)

                Case SCALE_SIMPLE_3D_UP_Z
                    '-------------------------------------------------------------
                    '　★拡大・縮小アニメ　
                    '　　画像を拡大・縮小する
                    '-------------------------------------------------------------
                    Dim sngZoom As Single = .ZoomZ + (mScale_get_UP(f, _ani) * turnNo)
                    .ZoomZ = getRange(sngZoom, min, max, turn)

                Case SCALE_SIMPLE_3D_FLEX1
                    '-------------------------------------------------------------
                    '　★伸縮１・縮小アニメ　
                    '　　画像を拡大・縮小する
                    '-------------------------------------------------------------
                    Dim def_WH_chk As Single = (.ZoomY / .ZoomX)
                    Dim def_DH_chk As Single = (.ZoomZ / .ZoomX)
                    If .ZoomY = 0 Or .ZoomX = 0 Then
                        def_WH_chk = 1
                        def_DH_chk = 1
                    End If

                    ' This is the same oscillating offset as the 2D FLEX1 case, with Z following X
                    ' by the Z to X ratio.
                    Dim sngZoom As Single = mScale_get_Flex1(f, _ani) * turnNo
                    .scaleX_hosei_anime = sngZoom
                    .scaleY_hosei_anime = .scaleX_hosei_anime * def_WH_chk
                    .scaleZ_hosei_anime = .scaleX_hosei_anime * def_DH_chk

                Case SCALE_SIMPLE_3D_FLEX1_X
                    '-------------------------------------------------------------
                    '　★伸縮１・縮小アニメ　
                    '　　画像を拡大・縮小する
                    '-------------------------------------------------------------
                    Dim sngZoom As Single = mScale_get_Flex1(f, _ani) * turnNo
                    .scaleX_hosei_anime = sngZoom

                Case SCALE_SIMPLE_3D_FLEX1_Y
                    '-------------------------------------------------------------
                    '　★伸縮１・縮小アニメ　
                    '　　画像を拡大・縮小する
                    '-------------------------------------------------------------
                    Dim sngZoom As Single = mScale_get_Flex1(f, _ani) * turnNo
                    .scaleY_hosei_anime = sngZoom

                Case SCALE_SIMPLE_3D_FLEX1_Z
                    '-------------------------------------------------------------
                    '　★伸縮１・縮小アニメ　
                    '　　画像を拡大・縮小する
                    '-------------------------------------------------------------
                    Dim sngZoom As Single = mScale_get_Flex1(f, _ani) * turnNo
                    .scaleZ_hosei_anime = sngZoom

                Case SCALE_SIMPLE_2D_FLEX2, SCALE_SIMPLE_2D_FLEX2_X, SCALE_SIMPLE_2D_FLEX2_Y

                Case SCALE_SIMPLE_3D_FLEX2, SCALE_SIMPLE_3D_FLEX2_X, SCALE_SIMPLE_3D_FLEX2_Y, SCALE_SIMPLE_3D_FLEX2_Z
                Case Else
            End Select

            ' Any NaN left in the six fields is reset to 0 so it is not carried into later calls.
            If Single.IsNaN(.ZoomX) = True Then
                .ZoomX = 0
            End If
            If Single.IsNaN(.ZoomY) = True Then
                .ZoomY = 0
            End If
            If Single.IsNaN(.ZoomZ) = True Then
                .ZoomZ = 0
            End If
            If Single.IsNaN(.scaleX_hosei_anime) = True Then
                .scaleX_hosei_anime = 0
            End If
            If Single.IsNaN(.scaleY_hosei_anime) = True Then
                .scaleY_hosei_anime = 0
            End If
            If Single.IsNaN(.scaleZ_hosei_anime) = True Then
                .scaleZ_hosei_anime = 0
            End If

        End With

    End Sub
    ''' <summary>
    ''' This is a one-sided clamp: with turn set only the lower bound min applies, otherwise only
    ''' the upper bound max. Examples: v 0.3, min 0.5, turn True gives 0.5; v 1.2, max 1, turn False
    ''' gives 1; v 1.2 with turn True comes back unchanged.
    ''' </summary>
    Private Function getRange(ByVal v As Single, ByVal min As Single, ByVal max As Single, ByVal turn As Boolean) As Single
        Dim range As Single = v

        If turn = True Then
            '最小値を超えたとき
            If range < min Then
                range = min
            End If
        Else
            If range > max Then
                range = max
            End If
        End If

        Return range

    End Function
    '------------------------------------------------------------------------------
    '　拡大・縮小アニメ
    '　　画像を拡大・縮小させる
    '------------------------------------------------------------------------------
    Public Function mScale_get_UP(ByVal f As Integer, ByRef _ani As stAnime) As Single

        ' The step is the same on every call: simple_speed.
        Dim speed As Single = _ani.type_scale.simple_speed

        Return speed

    End Function
    ''' <summary>
    ''' Returns a triangle wave between 0 and simple_size that moves by simple_speed per call.
    ''' w_simple_bln holds the direction (True means rising) and w_simple_sng holds the value, both
    ''' kept in ani across calls. Example: size 1, speed 0.4, rising from 0 gives 0.4, 0.8, 1
    ''' (clamped, turns down), 0.6, 0.2, 0 (clamped, turns up).
    ''' </summary>
    Public Function mScale_get_Flex1(ByVal f As Integer, ByRef _ani As stAnime) As Single

        Dim speed As Single = _ani.type_scale.simple_speed
        Dim min As Single = 0
        Dim max As Single = _ani.type_scale.simple_size

        If _ani.w_simple_bln Then
            _ani.w_simple_sng += speed
            ' An overshoot is clamped to the bound and the direction flips, so the peak value is
            ' returned once before the wave heads back.
            If _ani.w_simple_sng > max Then
                _ani.w_simple_sng = max
                _ani.w_simple_bln = False
            End If
        Else
            _ani.w_simple_sng -= speed
            If _ani.w_simple_sng < min Then
                _ani.w_simple_sng = min
                _ani.w_simple_bln = True
            End If
        End If
        Return _ani.w_simple_sng

    End Function
End Module
