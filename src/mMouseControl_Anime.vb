' Turns the current mouse drag into edits of a part, the light or the camera in the animation
' view. Each routine uses the drag start and end points moving_S and moving_E. It also uses a
' value captured when the drag began, such as moving_DEF, zooming_S, parts_angle_S, light_angle_S,
' camera_angle_S or camera_R_S. Each call therefore recomputes the result from that start value
' rather than adding to the last one. Results go into the stData passed ByRef or into shared light
' and camera values. They are then copied into frmMain spinners, with frmMain.formEnable false
' during the writes, or into frm3d_Config when that form exists.
Imports Microsoft.DirectX.Direct3D

Module mMouseControl_Anime
    ''' <summary>
    ''' This is the lower bound for camera_R, so dragging up cannot bring the distance to zero or
    ''' below.
    ''' </summary>
    Private CAMERA_R_MIN As Single = 0.01
    ''' <summary>
    ''' Pixels of vertical drag per unit of camera distance, so 50 px of drag changes camera_R by 1.
    ''' </summary>
    Private CAMERA_R_MOVEDIV As Single = 50

    '// マウスコントロール 操作フレーム
    Public Sub mMC_Anime_Pos(ByRef d As stData)
        ' The new position is the value at drag start plus the mouse travel. 3D parts move 1/100 per
        ' pixel with Y inverted, so dragging a 3D part 250 px right and 100 px down adds 2.5 to X
        ' and takes 1 from Y.
        Dim t_mx As Single = d.X
        Dim t_my As Single = d.Y
        If d.PartsType = TYPE_3D Then
            d.X = moving_DEF.X + (moving_E.X - moving_S.X) / 100
            d.Y = moving_DEF.Y + -((moving_E.Y - moving_S.Y) / 100)
        Else
            ' Other parts follow the mouse one unit per pixel, with Y not inverted.
            d.X = moving_DEF.X + (moving_E.X - moving_S.X)
            d.Y = moving_DEF.Y + (moving_E.Y - moving_S.Y)
        End If
        t_mx = d.X - t_mx
        t_my = d.Y - t_my
        With frmMain
            .formEnable = False
            With frmMain
                .numX.Value = d.X
                .numY.Value = d.Y
            End With
            .formEnable = True
        End With
    End Sub
    '座標操作 (z)
    Public Sub mMC_Anime_PosZ(ByRef d As stData)
        ' A vertical drag sets Z; for a 3D part, dragging up 100 px adds 1.
        Dim t_mx As Single = d.Z
        If d.PartsType = TYPE_3D Then
            d.Z = moving_DEF.Z + -((moving_E.Y - moving_S.Y) / 100)
        Else
            d.Z = moving_DEF.Z + (moving_E.Y - moving_S.Y)
        End If
        ' d.Z is recomputed from its start value on each call, so this difference is the step
        ' since the previous call. Adding it to the other entries keeps them moving by the same
        ' total.
        t_mx = d.Z - t_mx
        ' The same Z change goes to the other selected entries of the same kind, 3D parts only with
        ' 3D parts; the first selected index is skipped.
        If frmMain.listParts.SelectedIndices.Count >= 2 Then
            Dim t_indexObj As Integer
            With frmMain.listParts
                For t_count As Integer = 1 To .SelectedIndices.Count - 1
                    t_indexObj = .SelectedIndices(t_count)
                    'オブジェクトタイプごとに処理のこと ※ライト
                    If d.PartsType = TYPE_3D Then
                        If data(t_indexObj).PartsType = TYPE_3D Then
                            data(t_indexObj).Z += t_mx
                        End If
                    Else
                        If data(t_indexObj).PartsType <> TYPE_3D Then
                            data(t_indexObj).Z += t_mx
                        End If
                    End If
                Next
            End With
        End If
        With frmMain
            .formEnable = False
            .numZ.Value = d.Z
            .formEnable = True
        End With
    End Sub
    '//////////////////////////////////////////////////////////////////
    ' 拡縮コントロール
    '//////////////////////////////////////////////////////////////////
    Public Sub mMC_Anime_ReSize(ByRef d As stData, ByVal ww As Integer, ByVal wh As Integer)
        Dim t_mouseState As mMouseControl.eMouseState
        t_mouseState = mouseState

        Dim t_w As Integer = d.X
        Dim t_h As Integer = d.Y
        Dim t_tmp As Integer
        With d
            ' The L, R, U and D bits say which edges are being dragged, and two can be set
            ' together for a corner.
            If t_mouseState And eMouseState.L Then
                Dim t_bw As Single = frmMain.getZoomValueF(.bmp_src.Width, zooming_S.X)
                If .DrawType = 0 Then
                    ' For example, with t_bw at 200, a 200-px bitmap and a drag 50 px right, t_tmp
                    ' becomes 150. ZoomX becomes 75 and X becomes moving_S.X plus 50, so the right
                    ' edge stays put.
                    t_tmp = t_bw - (moving_E.X - moving_S.X)
                    .ZoomX = t_tmp / .bmp_src.Width * 100  'スケール補正
                    .X = moving_S.X + t_bw - t_tmp
                End If
                If .DrawType = 1 Then
                    ' With DrawType 1 the width changes by twice the drag and X is left unchanged.
                    t_tmp = t_bw - (moving_E.X - moving_S.X) * 2
                    .ZoomX = t_tmp / .bmp_src.Width * 100  'スケール補正
                End If
            End If
            If t_mouseState And eMouseState.R Then
                If .DrawType = 0 Then
                    ' With DrawType 0 the new width is the distance from the part's X to the
                    ' mouse. For a part at X 100, a mouse at 250 and a 200-px bitmap, ZoomX
                    ' becomes 75.
                    t_tmp = moving_E.X - .X
                    .ZoomX = t_tmp / .bmp_src.Width * 100  'スケール補正
                End If
                If .DrawType = 1 Then
                    ' t_tmp is an Integer, so the half-width ww/2 and the result are rounded.
                    t_tmp = (moving_E.X - .X) + (ww / 2)
                    .ZoomX = t_tmp / .bmp_src.Width * 100  'スケール補正
                End If
            End If
            If t_mouseState And eMouseState.U Then
                Dim t_bh As Single = frmMain.getZoomValueF(.bmp_src.Height, zooming_S.Y)
                If .DrawType = 0 Then
                    t_tmp = t_bh - (moving_E.Y - moving_S.Y)
                    .ZoomY = t_tmp / .bmp_src.Height * 100  'スケール補正
                    .Y = moving_S.Y + t_bh - t_tmp
                End If
                If .DrawType = 1 Then
                    t_tmp = t_bh - (moving_E.Y - moving_S.Y) * 2
                    .ZoomY = t_tmp / .bmp_src.Height * 100  'スケール補正
                End If
            End If
            If t_mouseState And eMouseState.D Then
                If .DrawType = 0 Then
                    t_tmp = moving_E.Y - .Y
                    .ZoomY = t_tmp / .bmp_src.Height * 100  'スケール補正
                End If
                If .DrawType = 1 Then
                    t_tmp = (moving_E.Y - .Y) + (wh / 2)
                    .ZoomY = t_tmp / .bmp_src.Height * 100  'スケール補正
                End If
            End If
            ' Dragging an edge past the opposite one gives a negative size, which is clamped to
            ' zero percent.
            If .ZoomX < 0 Then .ZoomX = 0
            If .ZoomY < 0 Then .ZoomY = 0

            ' anime用
            With frmMain
                .formEnable = False
                .numPartsZoomX.Value = d.ZoomX
                .numPartsZoomY.Value = d.ZoomY
                .numX.Value = d.X
                .numY.Value = d.Y
                .formEnable = True
            End With
        End With

    End Sub
    Public Sub mMC_Anime_Angle(ByRef d As stData)
        Dim t_mx As Single = moving_E.X - moving_S.X
        Dim t_my As Single = moving_E.Y - moving_S.Y
        Dim t_AngleX As Single
        Dim t_AngleY As Single
        Dim t_AngleZ As Single
        ' 3D parts turn on both axes, each by the drag in degrees taken from the start angle.
        If d.PartsType = TYPE_3D Then
            ' Mod keeps the sign of the drag, so 400 px right gives 40 and 400 px left gives -40.
            t_AngleX = t_mx Mod 360
            t_AngleY = t_my Mod 360
            t_AngleZ = parts_angle_S.X - t_AngleX
            Dim t_AngleZ_y As Single = parts_angle_S.Y - t_AngleY
            With d
                Dim t_ox = .AngleX
                Dim t_oy = .AngleY
                .AngleX = getAngle(t_AngleZ)
                .AngleY = getAngle(t_AngleZ_y)
                t_oy -= .AngleY
            End With
        Else
            ' X+Yの半分で回転
            t_AngleX = (t_mx + t_my) / 2 Mod 360
            t_AngleZ = parts_angle_S.X + t_AngleX

            With d
                Dim t_ox = .AngleX
                .AngleX = getAngle(t_AngleZ)
            End With
        End If
        ' anime用
        With frmMain
            .formEnable = False
            ' All three angle spinners are refreshed, though only AngleX changes here, and AngleY
            ' too for 3D parts.
            .numAngleX.Value = d.AngleX
            .numAngleY.Value = d.AngleY
            .numAngleZ.Value = d.AngleZ
            .formEnable = True
        End With

    End Sub
    '角度操作 (光源のみ)
    Public Sub mMC_Anime_Light_Angle()
        Dim t_mx As Single = moving_E.X - moving_S.X
        Dim t_my As Single = moving_E.Y - moving_S.Y
        Dim t_angleX As Single = t_mx Mod 360
        Dim t_angleY As Single = t_my Mod 360
        ' Unlike the 3D branch of mMC_Anime_Angle, the drag is added to the start angle.
        Dim t_AngleZ As Single = light_angle_S.X + t_angleX
        Dim t_AngleZ_y As Single = light_angle_S.Y + t_angleY
        light_AngleX = getAngle(t_AngleZ)
        light_AngleY = getAngle(t_AngleZ_y)

        ' frm3d_Config's spinners are updated only while that form exists.
        If frm3d_Config.Created = True Then
            frm3d_Config.setNumLightAngle()
        End If
    End Sub
    '角度操作 (カメラのみ)
    Public Sub mMC_Anime_Camera_Angle()
        Dim t_mx As Single = moving_E.X - moving_S.X
        Dim t_my As Single = moving_E.Y - moving_S.Y
        Dim t_angleX As Single = t_mx Mod 360
        Dim t_angleY As Single = t_my Mod 360
        ' The drag is taken as degrees and converted, because the camera angles are held in
        ' radians.
        Dim t_AngleZ As Single = camera_angle_S.X + Geometry.DegreeToRadian(t_angleX)
        Dim t_AngleZ_y As Single = camera_angle_S.Y + Geometry.DegreeToRadian(t_angleY)

        ' Y軸の回転は、限度がある
        Dim t_y90 As Single = Rad0001 * 1799
        ' The vertical angle is clamped to between Rad0001 and 1799 times it, upper bound first.
        If t_AngleZ_y > t_y90 Then t_AngleZ_y = t_y90
        Dim t_y0001 As Single = Rad0001
        If t_AngleZ_y < t_y0001 Then t_AngleZ_y = t_y0001

        camera_AngleX = getAngle_Radian(t_AngleZ)       '2008/04/28
        camera_AngleY = getAngle_Radian(t_AngleZ_y)

        If frm3d_Config.Created = True Then
            frm3d_Config.setNumCamera()
        End If
    End Sub
    '距離操作 (カメラのみ)
    Public Sub mMC_Anime_Camera_R()
        Dim t_my As Single = moving_E.Y - moving_S.Y
        Dim t_my100 As Single = t_my / CAMERA_R_MOVEDIV
        ' Dragging down moves the camera away, so 100 px down adds 2 to the distance.
        camera_R = camera_R_S + t_my100
        If camera_R < CAMERA_R_MIN Then
            camera_R = CAMERA_R_MIN
        End If
        ' setMainPicture runs on every drag step, before the config spinners are refreshed.
        frmMain.setMainPicture()
        If frm3d_Config.Created = True Then
            frm3d_Config.setNumCamera()
        End If
    End Sub
End Module
