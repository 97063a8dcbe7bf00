' Drives per-frame movement of animation parts. actMove reads an animation record's move type and
' rewrites the position or offset fields of the matching entry in frmAnime_m.data_ani_draw. The
' to-target, additive, function, direction and chase-another-part moves change X/Y/Z directly. The
' simple presets write only the X_hosei_anime/Y_hosei_anime/Z_hosei_anime offsets. Per-record
' working state (start position, swing value and swing direction) lives in the stAnime passed
' ByRef down the call chain, so it carries from frame to frame only through that reference.
' mAnime_Move_setCmb creates the cLink lists held in the module fields and fills the form's move
' combo boxes.
Option Strict Off
Option Explicit On
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Module frmAnime_1_Move

    ''' <summary>
    ''' Move-type codes compared against type_move.move_type in actMove. The order of the ElseIf
    ''' chain there does not matter, because every value here is distinct.
    ''' </summary>
    Public Const MOVE_TYPE_TO As Integer = 0
    Public Const MOVE_TYPE_ADD As Integer = 1
    Public Const MOVE_TYPE_SIMPLE As Integer = 2
    Public Const MOVE_TYPE_FUNC As Integer = 3
    Public Const MOVE_TYPE_DIR As Integer = 4
    Public Const MOVE_TYPE_PARTS As Integer = 5

    ''' <summary>
    ''' 2D simple-motion codes, grouped in tens by motion family, with the last digit picking the
    ''' axis. They share one Select Case with the 3D codes below, so the two sets must never
    ''' overlap.
    ''' </summary>
    Public Const MOVE_SIMPLE_2D_ROT As Integer = 0
    Public Const MOVE_SIMPLE_2D_ROT_BS As Integer = 10
    Public Const MOVE_SIMPLE_2D_ROT_SB As Integer = 20
    Public Const MOVE_SIMPLE_2D_SWING_A_X As Integer = 30
    Public Const MOVE_SIMPLE_2D_SWING_A_Y As Integer = 31
    Public Const MOVE_SIMPLE_2D_SWING_B_X As Integer = 40
    Public Const MOVE_SIMPLE_2D_SWING_B_Y As Integer = 41

    ''' <summary>
    ''' Display labels paired with the codes above when the lists are built. The 2D and 3D swing
    ''' labels are identical text, so a label alone does not tell which set an entry came from.
    ''' </summary>
    Public Const MOVE_SIMPLE_2D_ROT_STR As String = "回転"
    Public Const MOVE_SIMPLE_2D_ROT_BS_STR As String = "スパイラル"
    Public Const MOVE_SIMPLE_2D_ROT_SB_STR As String = "逆スパイラル"
    Public Const MOVE_SIMPLE_2D_SWING1_X_STR As String = "スイング１X"
    Public Const MOVE_SIMPLE_2D_SWING1_Y_STR As String = "スイング１Y"
    Public Const MOVE_SIMPLE_2D_SWING2_X_STR As String = "スイング２X"
    Public Const MOVE_SIMPLE_2D_SWING2_Y_STR As String = "スイング２Y"

    ''' <summary>
    ''' 3D codes start at 1000 to stay clear of the 2D range. The last digit selects the plane (0
    ''' XY, 1 XZ, 2 YZ) for rotations, or the axis (0 X, 1 Y, 2 Z) for swings.
    ''' </summary>
    Public Const MOVE_SIMPLE_3D_ROT_XY As Integer = 1000
    Public Const MOVE_SIMPLE_3D_ROT_XZ As Integer = 1001
    Public Const MOVE_SIMPLE_3D_ROT_YZ As Integer = 1002
    Public Const MOVE_SIMPLE_3D_ROT_BS_XY As Integer = 1010
    Public Const MOVE_SIMPLE_3D_ROT_BS_XZ As Integer = 1011
    Public Const MOVE_SIMPLE_3D_ROT_BS_YZ As Integer = 1012
    Public Const MOVE_SIMPLE_3D_ROT_SB_XY As Integer = 1020
    Public Const MOVE_SIMPLE_3D_ROT_SB_XZ As Integer = 1021
    Public Const MOVE_SIMPLE_3D_ROT_SB_YZ As Integer = 1022
    Public Const MOVE_SIMPLE_3D_SWING_A_X As Integer = 1030
    Public Const MOVE_SIMPLE_3D_SWING_A_Y As Integer = 1031
    Public Const MOVE_SIMPLE_3D_SWING_A_Z As Integer = 1032
    Public Const MOVE_SIMPLE_3D_SWING_B_X As Integer = 1040
    Public Const MOVE_SIMPLE_3D_SWING_B_Y As Integer = 1041
    Public Const MOVE_SIMPLE_3D_SWING_B_Z As Integer = 1042

    Public Const MOVE_SIMPLE_3D_ROT_XY_STR As String = "回転XY"
    Public Const MOVE_SIMPLE_3D_ROT_XZ_STR As String = "回転XZ"
    Public Const MOVE_SIMPLE_3D_ROT_YZ_STR As String = "回転YZ"
    Public Const MOVE_SIMPLE_3D_ROT_BS_XY_STR As String = "スパイラルXY"
    Public Const MOVE_SIMPLE_3D_ROT_BS_XZ_STR As String = "スパイラルXZ"
    Public Const MOVE_SIMPLE_3D_ROT_BS_YZ_STR As String = "スパイラルYZ"
    Public Const MOVE_SIMPLE_3D_ROT_SB_XY_STR As String = "逆スパイラルXY"
    Public Const MOVE_SIMPLE_3D_ROT_SB_XZ_STR As String = "逆スパイラルXZ"
    Public Const MOVE_SIMPLE_3D_ROT_SB_YZ_STR As String = "逆スパイラルYZ"
    Public Const MOVE_SIMPLE_3D_SWING1_X_STR As String = "スイング１X"
    Public Const MOVE_SIMPLE_3D_SWING1_Y_STR As String = "スイング１Y"
    Public Const MOVE_SIMPLE_3D_SWING1_Z_STR As String = "スイング１Z"
    Public Const MOVE_SIMPLE_3D_SWING2_X_STR As String = "スイング２X"
    Public Const MOVE_SIMPLE_3D_SWING2_Y_STR As String = "スイング２Y"
    Public Const MOVE_SIMPLE_3D_SWING2_Z_STR As String = "スイング２Z"

    ''' <summary>
    ''' Shared lists created by mAnime_Move_setCmb; they stay Nothing until it has run.
    ''' </summary>
    Public link_move_func As cLink
    Public link_Move_Simple_2D As cLink
    Public link_Move_Simple_3D As cLink


    ''' <summary>
    ''' Rebuilds the lists from scratch on each call and passes them to setComboBox for the form's
    ''' move combo boxes. It then refills the part-name box from _data.data.
    ''' </summary>
    Public Sub mAnime_Move_setCmb()

        link_move_func = New cLink
        ' The keys jump from 4 to 10, so a key cannot be assumed to equal its position in the
        ' list.
        link_move_func.add(0, "SIN(θ)", -1)
        link_move_func.add(1, "COS(θ)", -1)
        link_move_func.add(2, "SIN(aθ)×SIN(bθ)", -1)
        link_move_func.add(3, "SIN(aθ)×COS(bθ)", -1)
        link_move_func.add(4, "COS(aθ)×COS(bθ)", -1)

        link_move_func.add(10, "f", -1)
        link_move_func.add(11, "f×f", -1)


        link_Move_Simple_2D = New cLink
        link_Move_Simple_2D.add(MOVE_SIMPLE_2D_ROT, MOVE_SIMPLE_2D_ROT_STR, -1)
        link_Move_Simple_2D.add(MOVE_SIMPLE_2D_ROT_BS, MOVE_SIMPLE_2D_ROT_BS_STR, -1)
        link_Move_Simple_2D.add(MOVE_SIMPLE_2D_ROT_SB, MOVE_SIMPLE_2D_ROT_SB_STR, -1)
        link_Move_Simple_2D.add(MOVE_SIMPLE_2D_SWING_A_X, MOVE_SIMPLE_2D_SWING1_X_STR, -1)
        link_Move_Simple_2D.add(MOVE_SIMPLE_2D_SWING_A_Y, MOVE_SIMPLE_2D_SWING1_Y_STR, -1)
        link_Move_Simple_2D.add(MOVE_SIMPLE_2D_SWING_B_X, MOVE_SIMPLE_2D_SWING2_X_STR, -1)
        link_Move_Simple_2D.add(MOVE_SIMPLE_2D_SWING_B_Y, MOVE_SIMPLE_2D_SWING2_Y_STR, -1)

        link_Move_Simple_3D = New cLink
        link_Move_Simple_3D.add(MOVE_SIMPLE_3D_ROT_XY, MOVE_SIMPLE_3D_ROT_XY_STR, -1)
        link_Move_Simple_3D.add(MOVE_SIMPLE_3D_ROT_XZ, MOVE_SIMPLE_3D_ROT_XZ_STR, -1)
        link_Move_Simple_3D.add(MOVE_SIMPLE_3D_ROT_YZ, MOVE_SIMPLE_3D_ROT_YZ_STR, -1)
        link_Move_Simple_3D.add(MOVE_SIMPLE_3D_ROT_BS_XY, MOVE_SIMPLE_3D_ROT_BS_XY_STR, -1)
        link_Move_Simple_3D.add(MOVE_SIMPLE_3D_ROT_BS_XZ, MOVE_SIMPLE_3D_ROT_BS_XZ_STR, -1)
        link_Move_Simple_3D.add(MOVE_SIMPLE_3D_ROT_BS_YZ, MOVE_SIMPLE_3D_ROT_BS_YZ_STR, -1)
        link_Move_Simple_3D.add(MOVE_SIMPLE_3D_ROT_SB_XY, MOVE_SIMPLE_3D_ROT_SB_XY_STR, -1)
        link_Move_Simple_3D.add(MOVE_SIMPLE_3D_ROT_SB_XZ, MOVE_SIMPLE_3D_ROT_SB_XZ_STR, -1)
        link_Move_Simple_3D.add(MOVE_SIMPLE_3D_ROT_SB_YZ, MOVE_SIMPLE_3D_ROT_SB_YZ_STR, -1)
        link_Move_Simple_3D.add(MOVE_SIMPLE_3D_SWING_A_X, MOVE_SIMPLE_3D_SWING1_X_STR, -1)
        link_Move_Simple_3D.add(MOVE_SIMPLE_3D_SWING_A_Y, MOVE_SIMPLE_3D_SWING1_Y_STR, -1)
        link_Move_Simple_3D.add(MOVE_SIMPLE_3D_SWING_A_Z, MOVE_SIMPLE_3D_SWING1_Z_STR, -1)
        link_Move_Simple_3D.add(MOVE_SIMPLE_3D_SWING_B_X, MOVE_SIMPLE_3D_SWING2_X_STR, -1)
        link_Move_Simple_3D.add(MOVE_SIMPLE_3D_SWING_B_Y, MOVE_SIMPLE_3D_SWING2_Y_STR, -1)
        link_Move_Simple_3D.add(MOVE_SIMPLE_3D_SWING_B_Z, MOVE_SIMPLE_3D_SWING2_Z_STR, -1)

        link_Move_Simple_2D.setComboBox(frmAnime.cmbMove_Simple)

        ' The same function list is passed for all three axis boxes, so X, Y and Z offer identical
        ' choices.
        link_move_func.setComboBox(frmAnime.cmbMove_Func_X)
        link_move_func.setComboBox(frmAnime.cmbMove_Func_Y)
        link_move_func.setComboBox(frmAnime.cmbMove_Func_Z)

        ' Setting index 0 relies on setComboBox having left at least one item in each box; on an
        ' empty ComboBox this assignment throws.
        frmAnime.cmbMove_Simple.SelectedIndex = 0
        frmAnime.cmbMove_Func_X.SelectedIndex = 0
        frmAnime.cmbMove_Func_Y.SelectedIndex = 0
        frmAnime.cmbMove_Func_Z.SelectedIndex = 0

        ' Cleared first so repeated calls do not append duplicate names. Item i corresponds to
        ' _data.data(i).
        frmAnime.cmbMove2_Parts_Name.Items.Clear()

        ' With no part data, a single blank entry keeps the box from being empty.
        If _data.data Is Nothing Then
            frmAnime.cmbMove2_Parts_Name.Items.Add("")
        Else
            For i As Integer = 0 To _data.data.Length - 1
                frmAnime.cmbMove2_Parts_Name.Items.Add(_data.data(i).Name)
            Next
        End If

    End Sub


    ''' <summary>
    ''' Applies one frame of movement for one animation record, dispatching on type_move.move_type;
    ''' any other type value does nothing. ani is ByRef, so the working fields written here and in
    ''' the helpers (w_x, w_y, w_z, w_simple_sng, w_simple_bln) reach the caller's record.
    ''' </summary>
    Public Sub actMove(ByRef ani As frmAnime_m.stAnime)

        ' A negative parts_no means there is no target part, and it could not index data_ani_draw
        ' anyway.
        If ani.parts_no < 0 Then Exit Sub

        With ani.type_move
            If .move_type = MOVE_TYPE_TO Then
                ' The start position is captured only on the call where w_count is 1, and later
                ' calls interpolate from it. If a record is entered with w_count already past 1,
                ' it interpolates from whatever w_x/w_y/w_z already hold.
                If ani.w_count = 1 Then
                    ani.w_x = frmAnime_m.data_ani_draw(ani.parts_no).X
                    ani.w_y = frmAnime_m.data_ani_draw(ani.parts_no).Y
                    ani.w_z = frmAnime_m.data_ani_draw(ani.parts_no).Z
                End If
                ' f is the move's length in frames. A length of 0 is treated as 1 to avoid
                ' dividing by zero, and then the part jumps straight to the target on the w_count
                ' 1 call.
                Dim f As Integer = ani.getActFrame
                ' Positions are written while w_count is at most f + 1 and left alone afterwards.
                ' Example with start X 10, target 50 and f 4: w_count 1 to 4 gives 20, 30, 40, 50.
                ' At w_count 5 the multiplier is clamped to 4, so X stays 50. From w_count 6 on, X
                ' is no longer touched.
                If f >= ani.w_count - 1 Then
                    Dim f2 As Integer
                    If f = 0 Then
                        f2 = 1
                    Else
                        f2 = f
                    End If
                    ' Each axis is written only when its flag is set, so unchecked axes keep
                    ' whatever value they already had.
                    If .chk_x Then
                        Dim i As Single
                        i = (.x - ani.w_x) / f2
                        i *= System.Math.Min(ani.w_count, f2)
                        frmAnime_m.data_ani_draw(ani.parts_no).X = ani.w_x + i
                    End If
                    If .chk_y Then
                        Dim i As Single
                        i = (.y - ani.w_y) / f2
                        i *= System.Math.Min(ani.w_count, f2)
                        frmAnime_m.data_ani_draw(ani.parts_no).Y = ani.w_y + i
                    End If
                    If .chk_z Then
                        Dim i As Single
                        i = (.z - ani.w_z) / f2
                        i *= System.Math.Min(ani.w_count, f2)
                        frmAnime_m.data_ani_draw(ani.parts_no).Z = ani.w_z + i
                    End If
                End If

            ' Adds the configured amounts on every call, so the total displacement grows with the
            ' number of frames the move runs.
            ElseIf .move_type = MOVE_TYPE_ADD Then
                If .chk_x Then frmAnime_m.data_ani_draw(ani.parts_no).X += .x
                If .chk_y Then frmAnime_m.data_ani_draw(ani.parts_no).Y += .y
                If .chk_z Then frmAnime_m.data_ani_draw(ani.parts_no).Z += .z

            ' Simple presets use w_count as their frame number and write only the *_hosei_anime
            ' offsets, not X/Y/Z.
            ElseIf .move_type = MOVE_TYPE_SIMPLE Then
                mfunc_move_simpleAnime(ani.parts_no, ani, ani.w_count)

            ElseIf .move_type = MOVE_TYPE_DIR Then
                mfunc_move_Direction(ani.parts_no, ani)

            ElseIf .move_type = MOVE_TYPE_PARTS Then
                mfunc_move_Parts(ani.parts_no, ani)


            ' Function moves overwrite the coordinate with mFunc_move's result for axis 0, 1 or 2
            ' rather than adding to it.
            ElseIf .move_type = MOVE_TYPE_FUNC Then

                If .chk_func_x Then
                    frmAnime_m.data_ani_draw(ani.parts_no).X = frmAnime_1_Move_Func.mFunc_move(ani, 0)
                    ' For 3D parts the function value is divided by 100 before the offset is
                    ' added. With a result of 250 and func_hosei_X of 1, a 3D part gets 3.5 and a
                    ' 2D part gets 251.
                    If frmAnime_m.data_ani_draw(ani.parts_no).PartsType = TYPE_3D Then
                        frmAnime_m.data_ani_draw(ani.parts_no).X /= 100
                        frmAnime_m.data_ani_draw(ani.parts_no).X += .func_hosei_X
                    Else
                        frmAnime_m.data_ani_draw(ani.parts_no).X += .func_hosei_X
                    End If
                End If

                If .chk_func_y Then
                    frmAnime_m.data_ani_draw(ani.parts_no).Y = frmAnime_1_Move_Func.mFunc_move(ani, 1)
                    If frmAnime_m.data_ani_draw(ani.parts_no).PartsType = TYPE_3D Then
                        frmAnime_m.data_ani_draw(ani.parts_no).Y /= 100
                        frmAnime_m.data_ani_draw(ani.parts_no).Y += .func_hosei_Y
                    Else
                        frmAnime_m.data_ani_draw(ani.parts_no).Y += .func_hosei_Y
                    End If
                End If

                If .chk_func_z Then
                    frmAnime_m.data_ani_draw(ani.parts_no).Z = frmAnime_1_Move_Func.mFunc_move(ani, 2)
                    If frmAnime_m.data_ani_draw(ani.parts_no).PartsType = TYPE_3D Then
                        frmAnime_m.data_ani_draw(ani.parts_no).Z /= 100
                        frmAnime_m.data_ani_draw(ani.parts_no).Z += .func_hosei_Z
                    Else
                        frmAnime_m.data_ani_draw(ani.parts_no).Z += .func_hosei_Z
                    End If
                End If

            End If
        End With


    End Sub


    '//=================================================================
    '//　動きアニメーション
    '//=================================================================
    Public Sub mfunc_move_simpleAnime(ByVal id As Integer, ByRef _ani As frmAnime_m.stAnime, ByVal f As Integer)

        ' Computes this frame's offset for the preset in simple_type at frame f and stores it in
        ' the part's *_hosei_anime fields. Only the fields named in the chosen case are written,
        ' and a type matching no case writes none of them.
        Dim type As Integer = _ani.type_move.simple_type
        Dim speed As Single = _ani.type_move.simple_speed
        Dim size As Single = _ani.type_move.simple_size
        Dim bln As Boolean = _ani.type_move.simple_turn

        ' simple_turn flips the sign of the angle or swing value, reversing the direction of
        ' travel.
        Dim hosei_turn As Integer

        If bln Then
            hosei_turn = -1
        Else
            hosei_turn = 1
        End If

        ' Rotation cases put the first axis at sin and the second at cos, so at frame 0 the offset
        ' is (0, size) and it turns speed degrees per frame. Example: speed 1, size 10 and f 90
        ' give X 10 and Y about 0.
        Select Case type
            Case MOVE_SIMPLE_2D_ROT
                Dim rad As Single = Geometry.DegreeToRadian(f) * speed * hosei_turn
                frmAnime_m.data_ani_draw(id).X_hosei_anime = System.Math.Sin(rad) * size
                frmAnime_m.data_ani_draw(id).Y_hosei_anime = System.Math.Cos(rad) * size

            Case MOVE_SIMPLE_2D_ROT_BS
                Dim rad As Single = Geometry.DegreeToRadian(f) * speed * hosei_turn
                Dim sizeS As Single

                ' The spiral radius shrinks by one unit per frame and is clamped at 0 once f
                ' exceeds size. Size 30 gives radius 20 at f 10, and 0 from f 31 on.
                If f > size Then
                    sizeS = 0
                Else
                    sizeS = size - f
                End If

                frmAnime_m.data_ani_draw(id).X_hosei_anime = System.Math.Sin(rad) * sizeS
                frmAnime_m.data_ani_draw(id).Y_hosei_anime = System.Math.Cos(rad) * sizeS

            Case MOVE_SIMPLE_2D_ROT_SB
                Dim rad As Single = Geometry.DegreeToRadian(f) * speed * hosei_turn
                ' The reverse spiral radius grows by one unit per frame with no upper limit.
                Dim sizeS As Single = size + f

                frmAnime_m.data_ani_draw(id).X_hosei_anime = System.Math.Sin(rad) * sizeS
                frmAnime_m.data_ani_draw(id).Y_hosei_anime = System.Math.Cos(rad) * sizeS

            ' Swing 1 is a sine wave of amplitude size driven by the frame number f.
            Case MOVE_SIMPLE_2D_SWING_A_X
                Dim v As Single = mMove_get_swing1(f, speed, size) * hosei_turn
                frmAnime_m.data_ani_draw(id).X_hosei_anime = v

            Case MOVE_SIMPLE_2D_SWING_A_Y
                Dim v As Single = mMove_get_swing1(f, speed, size) * hosei_turn
                frmAnime_m.data_ani_draw(id).Y_hosei_anime = v

            ' Swing 2 does not use f for its value. Instead it steps the state stored in _ani, so
            ' each call advances it once.
            Case MOVE_SIMPLE_2D_SWING_B_X
                Dim v As Single = mMove_get_swing2(f, _ani) * hosei_turn
                frmAnime_m.data_ani_draw(id).X_hosei_anime = v

            Case MOVE_SIMPLE_2D_SWING_B_Y
                Dim v As Single = mMove_get_swing2(f, _ani) * hosei_turn
                frmAnime_m.data_ani_draw(id).Y_hosei_anime = v



            ' The 3D cases mirror the 2D ones but take the plane or axis from the code's last
            ' digit. ROT_XY produces the same values as the 2D rotation.
            Case MOVE_SIMPLE_3D_ROT_XY
                Dim rad As Single = Geometry.DegreeToRadian(f) * speed * hosei_turn
                frmAnime_m.data_ani_draw(id).X_hosei_anime = System.Math.Sin(rad) * size
                frmAnime_m.data_ani_draw(id).Y_hosei_anime = System.Math.Cos(rad) * size

            Case MOVE_SIMPLE_3D_ROT_XZ
                Dim rad As Single = Geometry.DegreeToRadian(f) * speed * hosei_turn
                frmAnime_m.data_ani_draw(id).X_hosei_anime = System.Math.Sin(rad) * size
                frmAnime_m.data_ani_draw(id).Z_hosei_anime = System.Math.Cos(rad) * size

            Case MOVE_SIMPLE_3D_ROT_YZ
                Dim rad As Single = Geometry.DegreeToRadian(f) * speed * hosei_turn
                frmAnime_m.data_ani_draw(id).Y_hosei_anime = System.Math.Sin(rad) * size
                frmAnime_m.data_ani_draw(id).Z_hosei_anime = System.Math.Cos(rad) * size

            Case MOVE_SIMPLE_3D_ROT_BS_XY
                Dim rad As Single = Geometry.DegreeToRadian(f) * speed * hosei_turn
                Dim sizeS As Single

                If f > size Then
                    sizeS = 0
                Else
                    sizeS = size - f
                End If

                frmAnime_m.data_ani_draw(id).X_hosei_anime = System.Math.Sin(rad) * sizeS
                frmAnime_m.data_ani_draw(id).Y_hosei_anime = System.Math.Cos(rad) * sizeS

            Case MOVE_SIMPLE_3D_ROT_BS_XZ
                Dim rad As Single = Geometry.DegreeToRadian(f) * speed * hosei_turn
                Dim sizeS As Single

                If f > size Then
                    sizeS = 0
                Else
                    sizeS = size - f
                End If

                frmAnime_m.data_ani_draw(id).X_hosei_anime = System.Math.Sin(rad) * sizeS
                frmAnime_m.data_ani_draw(id).Z_hosei_anime = System.Math.Cos(rad) * sizeS

            Case MOVE_SIMPLE_3D_ROT_BS_YZ
                Dim rad As Single = Geometry.DegreeToRadian(f) * speed * hosei_turn
                Dim sizeS As Single

                If f > size Then
                    sizeS = 0
                Else
                    sizeS = size - f
                End If

                frmAnime_m.data_ani_draw(id).Y_hosei_anime = System.Math.Sin(rad) * sizeS
                frmAnime_m.data_ani_draw(id).Z_hosei_anime = System.Math.Cos(rad) * sizeS


            Case MOVE_SIMPLE_3D_ROT_SB_XY
                Dim rad As Single = Geometry.DegreeToRadian(f) * speed * hosei_turn
                Dim sizeS As Single = size + f

                frmAnime_m.data_ani_draw(id).X_hosei_anime = System.Math.Sin(rad) * sizeS
                frmAnime_m.data_ani_draw(id).Y_hosei_anime = System.Math.Cos(rad) * sizeS

            Case MOVE_SIMPLE_3D_ROT_SB_XZ
                Dim rad As Single = Geometry.DegreeToRadian(f) * speed * hosei_turn
                Dim sizeS As Single = size + f

                frmAnime_m.data_ani_draw(id).X_hosei_anime = System.Math.Sin(rad) * sizeS
                frmAnime_m.data_ani_draw(id).Z_hosei_anime = System.Math.Cos(rad) * sizeS

            Case MOVE_SIMPLE_3D_ROT_SB_YZ
                Dim rad As Single = Geometry.DegreeToRadian(f) * speed * hosei_turn
                Dim sizeS As Single = size + f

                frmAnime_m.data_ani_draw(id).Y_hosei_anime = System.Math.Sin(rad) * sizeS
                frmAnime_m.data_ani_draw(id).Z_hosei_anime = System.Math.Cos(rad) * sizeS

            Case MOVE_SIMPLE_3D_SWING_A_X
                Dim v As Single = mMove_get_swing1(f, speed, size) * hosei_turn
                frmAnime_m.data_ani_draw(id).X_hosei_anime = v

            Case MOVE_SIMPLE_3D_SWING_A_Y
                Dim v As Single = mMove_get_swing1(f, speed, size) * hosei_turn
                frmAnime_m.data_ani_draw(id).Y_hosei_anime = v

            Case MOVE_SIMPLE_3D_SWING_A_Z
                Dim v As Single = mMove_get_swing1(f, speed, size) * hosei_turn
                frmAnime_m.data_ani_draw(id).Z_hosei_anime = v

            Case MOVE_SIMPLE_3D_SWING_B_X
                Dim v As Single = mMove_get_swing2(f, _ani) * hosei_turn
                frmAnime_m.data_ani_draw(id).X_hosei_anime = v

            Case MOVE_SIMPLE_3D_SWING_B_Y
                Dim v As Single = mMove_get_swing2(f, _ani) * hosei_turn
                frmAnime_m.data_ani_draw(id).Y_hosei_anime = v

            Case MOVE_SIMPLE_3D_SWING_B_Z
                Dim v As Single = mMove_get_swing2(f, _ani) * hosei_turn
                frmAnime_m.data_ani_draw(id).Z_hosei_anime = v

        End Select

        ' For 3D parts, each of the three offset fields is divided by 50 after the case has
        ' written its values. Example: a size-10 rotation peak becomes 0.2.
        If frmAnime_m.data_ani_draw(id).PartsType = TYPE_3D Then
            frmAnime_m.data_ani_draw(id).X_hosei_anime /= 50
            frmAnime_m.data_ani_draw(id).Y_hosei_anime /= 50
            frmAnime_m.data_ani_draw(id).Z_hosei_anime /= 50
        End If
    End Sub
    ''' <summary>
    ''' Returns sin(f degrees × speed) × size, a wave between -size and size with a period of 360 /
    ''' speed frames; speed 2 repeats every 180 frames.
    ''' </summary>
    Public Function mMove_get_swing1(ByVal f As Integer, ByVal speed As Single, ByVal size As Single) As Single
        Return System.Math.Sin(Geometry.DegreeToRadian(f) * speed) * size
    End Function
    ''' <summary>
    ''' Produces a triangle wave between -simple_size/2 and +simple_size/2 that moves speed units
    ''' per call. The current value is kept in w_simple_sng and the direction in w_simple_bln (False
    ''' rising, True falling), both on the ByRef record.
    ''' </summary>
    Public Function mMove_get_swing2(ByVal f As Integer, ByRef _ani As frmAnime_m.stAnime) As Single
        Dim speed As Single = _ani.type_move.simple_speed
        Dim size As Single = _ani.type_move.simple_size / 2

        ' An overshoot is clamped to the bound, and the direction flips on that same call. Example
        ' with size 20 and speed 3: 3, 6, 9, 10, then 7, 4, 1, -2, -5, -8, -10, then rising again.
        If Not _ani.w_simple_bln Then
            _ani.w_simple_sng += speed
            If _ani.w_simple_sng > size Then
                _ani.w_simple_sng = size
                _ani.w_simple_bln = True
            End If
        Else
            _ani.w_simple_sng -= speed
            If _ani.w_simple_sng < -size Then
                _ani.w_simple_sng = -size
                _ani.w_simple_bln = False
            End If
        End If
        Return _ani.w_simple_sng
    End Function

    ''' <summary>
    ''' Moves a part speed units per call along the heading AngleX plus direction_HoseiX, in
    ''' degrees. Only parts whose PartsType is not TYPE_3D are moved.
    ''' </summary>
    Public Sub mfunc_move_Direction(ByVal id As Integer, ByRef _ani As frmAnime_m.stAnime)
        With frmAnime_m.data_ani_draw(id)
            Dim X As Single = .AngleX + _ani.type_move.direction_HoseiX
            Dim Y As Single = .AngleY + _ani.type_move.direction_HoseiY
            Dim Z As Single = .AngleZ + _ani.type_move.direction_HoseiZ

            Dim rad_x As Single = Geometry.DegreeToRadian(X)
            Dim rad_y As Single = Geometry.DegreeToRadian(Y)
            Dim rad_z As Single = Geometry.DegreeToRadian(Z)

            Dim speed As Single = _ani.type_move.direction_speed

            If .PartsType <> TYPE_3D Then
                ' Example: AngleX 80 and direction_HoseiX 10 give a heading of 90 degrees, so with
                ' speed 5, X changes by about 0 and Y grows by 5.
                Dim move_x As Double = System.Math.Cos(rad_x) * speed
                Dim move_y As Double = System.Math.Sin(rad_x) * speed
                .X += move_x
                .Y += move_y
            End If
        End With
    End Sub

    ''' <summary>
    ''' Moves a non-3D part toward the part numbered Parts_id by Parts_Speed per call. Once the
    ''' remaining distance is no more than one step, it places the part on the target.
    ''' </summary>
    Public Sub mfunc_move_Parts(ByVal id As Integer, ByRef _ani As frmAnime_m.stAnime)
        With frmAnime_m.data_ani_draw(id)
            Dim parts_id = _ani.type_move.Parts_id

            ' The direction vector runs between the getX/getY values of the two parts. Atan2 turns
            ' it into a heading in radians that is valid in every quadrant.
            Dim V_X As Single = frmAnime_m.data_ani_draw(parts_id).getX - .getX
            Dim V_Y As Single = frmAnime_m.data_ani_draw(parts_id).getY - .getY

            Dim Rad As Single = System.Math.Atan2(V_Y, V_X)

            Dim X As Single = Geometry.DegreeToRadian(0)
            Dim Y As Single = Geometry.DegreeToRadian(0)

            Dim speed As Single = _ani.type_move.Parts_Speed

            If .PartsType <> TYPE_3D Then
                Dim move_x As Double = System.Math.Cos(Rad) * speed
                Dim move_y As Double = System.Math.Sin(Rad) * speed
                Dim len As Single = (New Vector2(V_X, V_Y)).Length
                Dim len2 As Single = (New Vector2(move_x, move_y)).Length
                ' Example: 10 units apart with speed 4, the part steps 4, then 4. The remaining 2
                ' is within one step, so the part is set exactly to the target's getX/getY. A part
                ' chasing itself has distance 0 and is set to its own getX/getY.
                If len > len2 Then
                    .X += move_x
                    .Y += move_y
                Else
                    .X = frmAnime_m.data_ani_draw(parts_id).getX
                    .Y = frmAnime_m.data_ani_draw(parts_id).getY
                End If
            End If
        End With
    End Sub


End Module
