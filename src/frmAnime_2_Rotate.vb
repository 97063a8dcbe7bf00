' Animates the rotation of one drawn part per frame, and builds the lists of simple-animation
' choices used by the rotation combo box. actRotate is the entry point: it reads the rotation
' settings of an animation record and then interpolates toward target angles, adds fixed
' increments, or hands off to mfunc_move_simpleAnime, which calls the two swing helpers. All
' results are written into frmAnime_m.data_ani_draw at the part's index. Running state (w_count,
' w_x/w_y/w_z, w_simple_sng, w_simple_bln) lives in the record passed ByRef, so the caller must
' keep the same record between frames. A w_count of 1 is treated as the first frame everywhere.
Option Explicit On
Imports Microsoft.DirectX.Direct3D

Module frmAnime_2_Rotate
    '回転アニメ
    Public link_rotate_func As cLink
    ''' <summary>
    ''' Rotate-type codes compared against type_rotate.rotate_type in actRotate: TO moves toward
    ''' target angles, ADD adds a step each call, SIMPLE delegates to mfunc_move_simpleAnime.
    ''' </summary>
    Public Const ROTATE_TYPE_TO As Integer = 0

    '移動アニメ
    Public Const ROTATE_TYPE_ADD As Integer = 1

    '単純アニメ
    Public Const ROTATE_TYPE_SIMPLE As Integer = 2

#Region "単純アニメ"
    '単純アニメ2D
    Public Const ROTATE_SIMPLE_2D_UP As Integer = 0                        'x,y,z
    ''' <summary>
    ''' 2D simple codes step by 10. mfunc_move_simpleAnime matches them exactly, so a new code needs
    ''' a new Case there.
    ''' </summary>
    Public Const ROTATE_SIMPLE_2D_DOWN As Integer = 10                        'x,y,z
    Public Const ROTATE_SIMPLE_2D_SWING_A As Integer = 20
    Public Const ROTATE_SIMPLE_2D_SWING_B As Integer = 30

    ''' <summary>
    ''' Display text paired with the code above, registered through cLink.add in
    ''' mAnime_Rotate_setCmb.
    ''' </summary>
    Public Const ROTATE_SIMPLE_2D_UP_STR As String = "加速回転"
    Public Const ROTATE_SIMPLE_2D_DOWN_STR As String = "減速回転"
    Public Const ROTATE_SIMPLE_2D_SWING_A_STR As String = "スイング１"
    Public Const ROTATE_SIMPLE_2D_SWING_B_STR As String = "スイング２"

    '単純アニメ3D
    'x
    Public Const ROTATE_SIMPLE_3D_UP_X As Integer = 1000                        'x,y,z
    Public Const ROTATE_SIMPLE_3D_UP_Y As Integer = 1001
    Public Const ROTATE_SIMPLE_3D_UP_Z As Integer = 1002

    Public Const ROTATE_SIMPLE_3D_DOWN_X As Integer = 1010
    Public Const ROTATE_SIMPLE_3D_DOWN_Y As Integer = 1011
    Public Const ROTATE_SIMPLE_3D_DOWN_Z As Integer = 1012

    Public Const ROTATE_SIMPLE_3D_SWING_A_X As Integer = 1020
    Public Const ROTATE_SIMPLE_3D_SWING_A_Y As Integer = 1021
    Public Const ROTATE_SIMPLE_3D_SWING_A_Z As Integer = 1022

    Public Const ROTATE_SIMPLE_3D_SWING_B_X As Integer = 1030
    Public Const ROTATE_SIMPLE_3D_SWING_B_Y As Integer = 1031
    Public Const ROTATE_SIMPLE_3D_SWING_B_Z As Integer = 1032

    Public Const ROTATE_SIMPLE_3D_UP_X_STR As String = "加速回転X"
    Public Const ROTATE_SIMPLE_3D_UP_Y_STR As String = "加速回転Y"
    Public Const ROTATE_SIMPLE_3D_UP_Z_STR As String = "加速回転Z"

    Public Const ROTATE_SIMPLE_3D_DOWN_X_STR As String = "減速回転X"
    Public Const ROTATE_SIMPLE_3D_DOWN_Y_STR As String = "減速回転Y"
    Public Const ROTATE_SIMPLE_3D_DOWN_Z_STR As String = "減速回転Z"

    Public Const ROTATE_SIMPLE_3D_SWING_A_X_STR As String = "スイング１X"
    Public Const ROTATE_SIMPLE_3D_SWING_A_Y_STR As String = "スイング１Y"
    Public Const ROTATE_SIMPLE_3D_SWING_A_Z_STR As String = "スイング１Z"

    Public Const ROTATE_SIMPLE_3D_SWING_B_X_STR As String = "スイング２X"
    Public Const ROTATE_SIMPLE_3D_SWING_B_Y_STR As String = "スイング２Y"
    Public Const ROTATE_SIMPLE_3D_SWING_B_Z_STR As String = "スイング２Z"

    ''' <summary>
    ''' Code/label lists rebuilt by mAnime_Rotate_setCmb; each call replaces them with new
    ''' instances.
    ''' </summary>
    Public link_Rotate_Simple_2D As cLink
    Public link_Rotate_Simple_3D As cLink

    ''' <summary>
    ''' Registers every simple code with its label, passing -1 as the third argument each time, then
    ''' fills the combo from the 2D list.
    ''' </summary>
    Sub mAnime_Rotate_setCmb()
        '単純
        '2D

        link_Rotate_Simple_2D = New cLink

        link_Rotate_Simple_2D.add(ROTATE_SIMPLE_2D_UP, ROTATE_SIMPLE_2D_UP_STR, -1)
        link_Rotate_Simple_2D.add(ROTATE_SIMPLE_2D_DOWN, ROTATE_SIMPLE_2D_DOWN_STR, -1)
        link_Rotate_Simple_2D.add(ROTATE_SIMPLE_2D_SWING_A, ROTATE_SIMPLE_2D_SWING_A_STR, -1)
        link_Rotate_Simple_2D.add(ROTATE_SIMPLE_2D_SWING_B, ROTATE_SIMPLE_2D_SWING_B_STR, -1)

        link_Rotate_Simple_3D = New cLink
        '3d
        link_Rotate_Simple_3D.add(ROTATE_SIMPLE_3D_UP_X, ROTATE_SIMPLE_3D_UP_X_STR, -1)
        link_Rotate_Simple_3D.add(ROTATE_SIMPLE_3D_UP_Y, ROTATE_SIMPLE_3D_UP_Y_STR, -1)
        link_Rotate_Simple_3D.add(ROTATE_SIMPLE_3D_UP_Z, ROTATE_SIMPLE_3D_UP_Z_STR, -1)

        link_Rotate_Simple_3D.add(ROTATE_SIMPLE_3D_DOWN_X, ROTATE_SIMPLE_3D_DOWN_X_STR, -1)
        link_Rotate_Simple_3D.add(ROTATE_SIMPLE_3D_DOWN_Y, ROTATE_SIMPLE_3D_DOWN_Y_STR, -1)
        link_Rotate_Simple_3D.add(ROTATE_SIMPLE_3D_DOWN_Z, ROTATE_SIMPLE_3D_DOWN_Z_STR, -1)

        link_Rotate_Simple_3D.add(ROTATE_SIMPLE_3D_SWING_A_X, ROTATE_SIMPLE_3D_SWING_A_X_STR, -1)
        link_Rotate_Simple_3D.add(ROTATE_SIMPLE_3D_SWING_A_Y, ROTATE_SIMPLE_3D_SWING_A_Y_STR, -1)
        link_Rotate_Simple_3D.add(ROTATE_SIMPLE_3D_SWING_A_Z, ROTATE_SIMPLE_3D_SWING_A_Z_STR, -1)

        link_Rotate_Simple_3D.add(ROTATE_SIMPLE_3D_SWING_B_X, ROTATE_SIMPLE_3D_SWING_B_X_STR, -1)
        link_Rotate_Simple_3D.add(ROTATE_SIMPLE_3D_SWING_B_Y, ROTATE_SIMPLE_3D_SWING_B_Y_STR, -1)
        link_Rotate_Simple_3D.add(ROTATE_SIMPLE_3D_SWING_B_Z, ROTATE_SIMPLE_3D_SWING_B_Z_STR, -1)

        ' Only the 2D list is bound to frmAnime.cmbRotate_Simple here; the 3D list is built but
        ' not attached in this method.
        link_Rotate_Simple_2D.setComboBox(frmAnime.cmbRotate_Simple)
    End Sub

#End Region

    ''' <summary>
    ''' Applies one frame of rotation to the part at ani.parts_no. It is ByRef so that start angles
    ''' and simple-animation state written into ani persist for the next frame.
    ''' </summary>
    Sub actRotate(ByRef ani As frmAnime_m.stAnime)
        'idx = 0~
        If ani.parts_no < 0 Then Exit Sub

        With ani.type_rotate

            Select Case .rotate_type
                Case ROTATE_TYPE_TO
                    ' On the first frame the part's current angles are captured as the start
                    ' point. Later frames interpolate from these saved values rather than from the
                    ' moving current angle, which keeps the motion linear.
                    If ani.w_count = 1 Then
                        With frmAnime_m.data_ani_draw(ani.parts_no)
                            ani.w_x = .AngleX
                            ani.w_y = .AngleY
                            ani.w_z = .AngleZ
                        End With
                    End If
                    ' A frame count of 0 is treated as 1, so the part jumps straight to the target
                    ' on the first frame and a division by zero is avoided. After the last frame
                    ' nothing runs and the part stays at the target.
                    Dim w_frame As Integer = ani.getActFrame
                    If ani.w_count <= Math.Max(w_frame, 1) Then
                        Dim w_max_frame As Integer
                        If w_frame = 0 Then
                            w_max_frame = 1
                        Else
                            w_max_frame = w_frame
                        End If

                        ' Axes whose check box is off are left untouched, whatever their target
                        ' value.
                        If .chk_x Then
                            ' Linear step: start + (target − start) / frames × count. Example:
                            ' start 0, target 90, 3 frames gives 30, 60 and 90 on counts 1 to 3.
                            Dim x As Single = (.x - ani.w_x) / w_max_frame
                            x *= ani.w_count
                            frmAnime_m.data_ani_draw(ani.parts_no).AngleX = ani.w_x + x
                        End If

                        If .chk_y Then
                            Dim y As Single = (.y - ani.w_y) / w_max_frame
                            y *= ani.w_count
                            frmAnime_m.data_ani_draw(ani.parts_no).AngleY = ani.w_y + y
                        End If


                        If .chk_z Then
                            Dim z As Single = (.z - ani.w_z) / w_max_frame
                            z *= ani.w_count
                            frmAnime_m.data_ani_draw(ani.parts_no).AngleZ = ani.w_z + z
                        End If
                    End If


                ' Each call adds the full x/y/z step with no frame limit, so the total change is
                ' the step times the number of calls.
                Case ROTATE_TYPE_ADD
                    '移動    
                    '差分値を加える

                    If .chk_x Then
                        frmAnime_m.data_ani_draw(ani.parts_no).AngleX += .x
                    End If

                    If .chk_y Then
                        frmAnime_m.data_ani_draw(ani.parts_no).AngleY += .y
                    End If


                    If .chk_z Then
                        frmAnime_m.data_ani_draw(ani.parts_no).AngleZ += .z
                    End If


                Case ROTATE_TYPE_SIMPLE
                    '単純アニメ
                    Call mfunc_move_simpleAnime(ani.parts_no, ani, ani.w_count)

            End Select

        End With

    End Sub

    ''' <summary>
    ''' Advances one simple animation for part id. Accelerate and decelerate cases accumulate into
    ''' AngleX/Y/Z. Swing cases overwrite the per-axis hosei_anime offset instead of touching the
    ''' base angle.
    ''' </summary>
    Sub mfunc_move_simpleAnime(ByVal id As Integer, ByRef _ani As frmAnime_m.stAnime, ByVal f As Integer)

        Dim n As Integer = _ani.type_rotate.simple_type
        Dim speed As Single = _ani.type_rotate.simple_speed
        Dim turn As Boolean = _ani.type_rotate.simple_turn
        Dim sMax As Single = _ani.type_rotate.simple_max
        Dim sMin As Single = _ani.type_rotate.simple_min
        Dim size As Single = _ani.type_rotate.simple_angle

        Dim swing_pm As Integer
        ' The turn flag flips the direction of every case by multiplying the result by -1.
        If turn Then
            swing_pm = -1
        Else
            swing_pm = 1
        End If

        Select Case n

            '---2D---
            Case ROTATE_SIMPLE_2D_UP
                '加速
                If _ani.w_count = 1 Then
                    ' Accelerate starts at the minimum on the first frame and grows by speed,
                    ' clamped at the maximum. Example: min 1, speed 0.5, max 2 gives steps 1, 1.5,
                    ' 2, 2, 2.
                    _ani.w_simple_sng = sMin
                Else
                    _ani.w_simple_sng += speed
                End If

                If _ani.w_simple_sng > sMax Then
                    _ani.w_simple_sng = sMax
                End If

                ' The step is subtracted, so without turn a positive step lowers the angle.
                frmAnime_m.data_ani_draw(id).AngleX -= _ani.w_simple_sng * swing_pm
            Case ROTATE_SIMPLE_2D_DOWN
                '減速

                If _ani.w_count = 1 Then
                    ' Decelerate mirrors accelerate: it starts at the maximum and shrinks by speed
                    ' each frame, floored at the minimum.
                    _ani.w_simple_sng = sMax
                Else
                    _ani.w_simple_sng -= speed
                End If

                If _ani.w_simple_sng < sMin Then
                    _ani.w_simple_sng = sMin
                End If

                frmAnime_m.data_ani_draw(id).AngleX -= _ani.w_simple_sng * swing_pm
            ' Swing one is an absolute offset computed from the frame number, so each frame
            ' replaces the previous offset instead of adding to it.
            Case ROTATE_SIMPLE_2D_SWING_A
                'スイング１
                Dim val As Single = mRotate_get_swing1(f, speed, size) * swing_pm

                frmAnime_m.data_ani_draw(id).angX_hosei_anime = val
            ' Swing two keeps its running value and direction in w_simple_sng and w_simple_bln
            ' between frames; see mRotate_get_swing2.
            Case ROTATE_SIMPLE_2D_SWING_B
                'スイング２
                '１定数aを加える
                Dim val As Single = mRotate_get_swing2(f, _ani) * swing_pm

                frmAnime_m.data_ani_draw(id).angX_hosei_anime = val

                '---3D---
            Case ROTATE_SIMPLE_3D_UP_X
                '加速
                If _ani.w_count = 1 Then
                    _ani.w_simple_sng = sMin
                Else
                    _ani.w_simple_sng += speed
                End If

                If _ani.w_simple_sng > sMax Then
                    _ani.w_simple_sng = sMax
                End If

                frmAnime_m.data_ani_draw(id).AngleX -= _ani.w_simple_sng * swing_pm
            Case ROTATE_SIMPLE_3D_UP_Y
                '加速
                If _ani.w_count = 1 Then
                    _ani.w_simple_sng = sMin
                Else
                    _ani.w_simple_sng += speed
                End If

                If _ani.w_simple_sng > sMax Then
                    _ani.w_simple_sng = sMax
                End If

                frmAnime_m.data_ani_draw(id).AngleY -= _ani.w_simple_sng * swing_pm
            Case ROTATE_SIMPLE_3D_UP_Z
                '加速
                If _ani.w_count = 1 Then
                    _ani.w_simple_sng = sMin
                Else
                    _ani.w_simple_sng += speed
                End If

                If _ani.w_simple_sng > sMax Then
                    _ani.w_simple_sng = sMax
                End If

                frmAnime_m.data_ani_draw(id).AngleZ -= _ani.w_simple_sng * swing_pm

            Case ROTATE_SIMPLE_3D_DOWN_X
                '減速
                If _ani.w_count = 1 Then
                    _ani.w_simple_sng = sMax
                Else
                    _ani.w_simple_sng -= speed
                End If

                If _ani.w_simple_sng < sMin Then
                    _ani.w_simple_sng = sMin
                End If


                frmAnime_m.data_ani_draw(id).AngleX -= _ani.w_simple_sng * swing_pm
            Case ROTATE_SIMPLE_3D_DOWN_Y
                '減速
                If _ani.w_count = 1 Then
                    _ani.w_simple_sng = sMax
                Else
                    _ani.w_simple_sng -= speed
                End If

                If _ani.w_simple_sng < sMin Then
                    _ani.w_simple_sng = sMin
                End If


                frmAnime_m.data_ani_draw(id).AngleY -= _ani.w_simple_sng * swing_pm
            Case ROTATE_SIMPLE_3D_DOWN_Z
                '減速
                If _ani.w_count = 1 Then
                    _ani.w_simple_sng = sMax
                Else
                    _ani.w_simple_sng -= speed
                End If

                If _ani.w_simple_sng < sMin Then
                    _ani.w_simple_sng = sMin
                End If


                frmAnime_m.data_ani_draw(id).AngleZ -= _ani.w_simple_sng * swing_pm

            ' The 3D swing cases write to the hosei_anime offset of the matching axis.
            Case ROTATE_SIMPLE_3D_SWING_A_X
                'スイング１
                Dim val As Single = mRotate_get_swing1(f, speed, size) * swing_pm

                frmAnime_m.data_ani_draw(id).angX_hosei_anime = val
            Case ROTATE_SIMPLE_3D_SWING_A_Y
                'スイング１
                Dim val As Single = mRotate_get_swing1(f, speed, size) * swing_pm

                frmAnime_m.data_ani_draw(id).angY_hosei_anime = val
            Case ROTATE_SIMPLE_3D_SWING_A_Z
                'スイング１
                Dim val As Single = mRotate_get_swing1(f, speed, size) * swing_pm

                frmAnime_m.data_ani_draw(id).angZ_hosei_anime = val

            Case ROTATE_SIMPLE_3D_SWING_B_X
                'スイング２
                '１定数aを加える
                Dim val As Single = mRotate_get_swing2(f, _ani) * swing_pm

                frmAnime_m.data_ani_draw(id).angX_hosei_anime = val
            Case ROTATE_SIMPLE_3D_SWING_B_Y
                'スイング２
                '１定数aを加える
                Dim val As Single = mRotate_get_swing2(f, _ani) * swing_pm

                frmAnime_m.data_ani_draw(id).angY_hosei_anime = val

            Case ROTATE_SIMPLE_3D_SWING_B_Z
                'スイング２
                '１定数aを加える
                Dim val As Single = mRotate_get_swing2(f, _ani) * swing_pm

                frmAnime_m.data_ani_draw(id).angZ_hosei_anime = val

        End Select



        ' All three angles are reduced after every case, including cases that did not change them.
        ' VB Mod keeps the sign of the dividend, so the result lies strictly between -360 and 360,
        ' e.g. -370 becomes -10.
        frmAnime_m.data_ani_draw(id).AngleX = frmAnime_m.data_ani_draw(id).AngleX Mod 360
        frmAnime_m.data_ani_draw(id).AngleY = frmAnime_m.data_ani_draw(id).AngleY Mod 360
        frmAnime_m.data_ani_draw(id).AngleZ = frmAnime_m.data_ani_draw(id).AngleZ Mod 360
    End Sub

    ''' <summary>
    ''' Sine swing: the frame number is read as degrees, converted to radians, scaled by speed, and
    ''' its sine multiplied by size, then negated. Example: f 90, speed 1, size 10 gives -10. A full
    ''' cycle takes 360 / speed frames.
    ''' </summary>
    Function mRotate_get_swing1(ByVal f As Integer, ByVal speed As Single, ByVal size As Single) As Single
        Dim x As Single
        x = Geometry.DegreeToRadian(f)

        Dim rtn As Single

        rtn = Math.Sin(x * speed) * size

        Return -rtn
    End Function

    ''' <summary>
    ''' Triangle swing between -b and b with step a. The flag selects the direction, and it flips
    ''' when a bound is reached, with the value clamped to that bound. Example: a 2, b 5, starting
    ''' at 0 and rising gives 2, 4, 5, 3, 1, -1, -3, -5, -3. It starts from whatever w_simple_sng
    ''' and w_simple_bln the record already holds.
    ''' </summary>
    Function mRotate_get_swing2(ByVal f As Integer, ByRef _ani As frmAnime_m.stAnime) As Single
        Dim a As Single = _ani.type_rotate.simple_speed
        Dim b As Single = _ani.type_rotate.simple_angle

        If _ani.w_simple_bln Then
            _ani.w_simple_sng += a
            If _ani.w_simple_sng >= b Then
                _ani.w_simple_sng = b
                _ani.w_simple_bln = False
            End If
        Else
            _ani.w_simple_sng -= a
            If _ani.w_simple_sng <= -b Then
                _ani.w_simple_sng = -b
                _ani.w_simple_bln = True
            End If
        End If


        Return _ani.w_simple_sng
    End Function

End Module
