''' <summary>
''' Applies a mouse drag to the edited parts, the camera or the light, using the press values
''' recorded by mMouseControl and the current point moving_E. Each routine recomputes its target
''' from the start value plus the total delta, so repeated move events don't pile up rounding. Part
''' routines then apply the change since the previous event to the other selected parts of the same
''' kind (3D or not), starting from the second selected index. They write the new values into
''' frmMain's numeric controls, with formEnable False during those writes. Camera and light routines
''' instead update frm3d_Config's numbers when that form has been created.
''' </summary>
Module mMouseControl_Main
    ''' <summary>
    ''' Lower bound for camera_R after a drag, so the distance never reaches zero or below.
    ''' </summary>
    Private CAMERA_R_MIN As Single = 0.01

    Public Sub mMC_Parts_Pos(ByRef d As _data.stData)
        Dim p_x As Single = d.X
        Dim p_y As Single = d.Y

        ' 3D parts move one unit per 100 px, with screen Y inverted: dragging 50 px right and 30
        ' px down gives X0 + 0.5 and Y0 - 0.3.
        If d.PartsType = TYPE_3D Then

            d.X = moving_DEF.X + (moving_E.X - moving_S.X) / 100
            d.Y = moving_DEF.Y - (moving_E.Y - moving_S.Y) / 100
        Else
            d.X = moving_DEF.X + (moving_E.X - moving_S.X)
            d.Y = moving_DEF.Y + (moving_E.Y - moving_S.Y)
        End If
        ' p_x and p_y become the step since the previous event; other selected parts get this step
        ' added each time because they have no start values of their own.
        p_x = d.X - p_x
        p_y = d.Y - p_y
        If frmMain.listParts.SelectedIndices.Count >= 2 Then
            ' Index 0 of the selection is skipped; a 3D driving part shifts only other 3D parts,
            ' and a 2D driving part shifts only other 2D parts.
            For cnt As Integer = 1 To frmMain.listParts.SelectedIndices.Count - 1
                Dim id As Integer = frmMain.listParts.SelectedIndices(cnt)
                If d.PartsType = TYPE_3D Then
                    If _data.data(id).PartsType = TYPE_3D Then
                        _data.data(id).X += p_x
                        _data.data(id).Y += p_y
                    End If
                Else
                    If _data.data(id).PartsType <> TYPE_3D Then
                        _data.data(id).X += p_x
                        _data.data(id).Y += p_y
                    End If
                End If
            Next
        End If
        'データ適用
        frmMain.formEnable = False
        ' formEnable is False only while the numeric boxes take the new position and is set back
        ' to True right after.
        frmMain.numX.Value = CDec(d.X)
        frmMain.numY.Value = CDec(d.Y)
        frmMain.formEnable = True
    End Sub
    Public Sub mMC_Parts_PosZ(ByRef d As _data.stData)
        Dim p_z As Single = d.Z

        ' Vertical drag drives Z: for 3D, dragging 200 px up raises Z by 2; for 2D, Z follows the
        ' raw pixel delta with the opposite sign.
        If d.PartsType = TYPE_3D Then
            d.Z = moving_DEF.Z - (moving_E.Y - moving_S.Y) / 100
        Else
            d.Z = moving_DEF.Z + (moving_E.Y - moving_S.Y)
        End If
        p_z = d.Z - p_z
        If frmMain.listParts.SelectedIndices.Count >= 2 Then
            For cnt As Integer = 1 To frmMain.listParts.SelectedIndices.Count - 1
                Dim id As Integer = frmMain.listParts.SelectedIndices(cnt)
                If d.PartsType = TYPE_3D Then
                    If _data.data(id).PartsType = TYPE_3D Then
                        _data.data(id).Z += p_z
                    End If
                Else
                    If _data.data(id).PartsType <> TYPE_3D Then
                        _data.data(id).Z += p_z
                    End If
                End If
            Next
        End If
        'データ適用
        frmMain.formEnable = False
        frmMain.numZ.Value = CDec(d.Z)
        frmMain.formEnable = True
    End Sub
    Public Sub mMC_Parts_ReSize(ByRef d As _data.stData, ByVal ww As Integer, ByVal wh As Integer)
        ' zoom holds the edge flags from the press; each set flag resizes one side, so a corner
        ' changes both axes.
        Dim zoom As eMouseState = mouseState
        Dim tmp As Integer
        ' Old position and zoom are kept to derive the position step and zoom ratio applied to the
        ' other selected parts below.
        Dim old_x As Integer = d.X, old_y As Integer = d.Y
        Dim old_zoomx As Single = d.ZoomX
        Dim old_zoomy As Single = d.ZoomY

        If zoom And eMouseState.L Then
            ' oldW is the width at the press-time zoom per DivW. ZoomX is the new width as a
            ' percent of bmp_src.Width / DivW. With oldW 200 and that base 200, dragging left 20
            ' px gives width 220, ZoomX 110 and X = moving_S.X - 20, so the left edge tracks the
            ' cursor.
            Dim oldW As Single = frmMain.getZoomValueF(d.bmp_src.Width, zooming_S.X) / d.DivW
            '画像の場合はフィットにする
            If d.DrawType = 0 Then
                tmp = oldW - (moving_E.X - moving_S.X)
                d.ZoomX = tmp / (d.bmp_src.Width / d.DivW) * 100
                d.X = moving_S.X + oldW - tmp
            End If
            If d.DrawType = 1 Then
                ' Centered parts keep their center, so both sides move and the width changes by
                ' twice the delta.
                tmp = oldW - (moving_E.X - moving_S.X) * 2
                d.ZoomX = tmp / (d.bmp_src.Width / d.DivW) * 100
            End If
        End If
        If zoom And eMouseState.R Then
            If d.DrawType = 0 Then
                ' Right edge: the width is the cursor's distance from X. For DrawType 1, ww / 2
                ' (the current zoomed width) is added because X is the center.
                tmp = moving_E.X - d.X
                d.ZoomX = tmp / (d.bmp_src.Width / d.DivW) * 100
            End If
            If d.DrawType = 1 Then
                tmp = moving_E.X - d.X + ww / 2
                d.ZoomX = tmp / (d.bmp_src.Width / d.DivW) * 100
            End If
        End If
        If zoom And eMouseState.U Then
            ' Top and bottom edges repeat the left/right logic using Y, DivH and zooming_S.Y.
            Dim oldH As Single = frmMain.getZoomValueF(d.bmp_src.Height, zooming_S.Y) / d.DivH
            '画像の場合はフィットにする
            If d.DrawType = 0 Then
                tmp = oldH - (moving_E.Y - moving_S.Y)
                d.ZoomY = tmp / (d.bmp_src.Height / d.DivH) * 100
                d.Y = moving_S.Y + oldH - tmp
            End If
            If d.DrawType = 1 Then
                tmp = oldH - (moving_E.Y - moving_S.Y) * 2
                d.ZoomY = tmp / (d.bmp_src.Height / d.DivH) * 100
            End If
        End If
        If zoom And eMouseState.D Then
            If d.DrawType = 0 Then
                tmp = moving_E.Y - d.Y
                d.ZoomY = tmp / (d.bmp_src.Height / d.DivH) * 100
            End If
            If d.DrawType = 1 Then
                tmp = moving_E.Y - d.Y + wh / 2
                d.ZoomY = tmp / (d.bmp_src.Height / d.DivH) * 100
            End If
        End If
        ' tmp is Integer, so sizes are whole pixels; dragging past the opposite edge gives a
        ' negative zoom, which is clamped to 0.
        If d.ZoomX < 0 Then d.ZoomX = 0
        If d.ZoomY < 0 Then d.ZoomY = 0

        If frmMain.chkAspect.Checked Then
            ' Aspect lock: a pure top or bottom drag makes Y the master; any other edge or corner
            ' makes X the master, and ZoomZ follows.
            If zoom = eMouseState.D Or zoom = eMouseState.U Then
                d.ZoomX = d.ZoomY
                d.ZoomZ = d.ZoomY
            Else
                d.ZoomY = d.ZoomX
                d.ZoomZ = d.ZoomX
            End If
        End If
        frmMain.formEnable = False
        frmMain.numPartsZoomX.Value = CDec(d.ZoomX)
        frmMain.numPartsZoomY.Value = CDec(d.ZoomY)
        frmMain.numPartsZoomZ.Value = CDec(d.ZoomZ)
        frmMain.numX.Value = CDec(d.X)
        frmMain.numY.Value = CDec(d.Y)
        frmMain.formEnable = True


        If frmMain.listParts.SelectedIndices.Count >= 2 Then
            tmp = d.X - old_x
            Dim tmp_y As Integer = d.Y - old_y
            Dim b_zx As Single = 0
            ' Ratio of new to old zoom for this event alone; it stays 0 when the old zoom was 0.
            If old_zoomx <> 0 Then b_zx = d.ZoomX / old_zoomx
            Dim b_zy As Single = 0
            If old_zoomy <> 0 Then b_zy = d.ZoomY / old_zoomy
            For cnt As Integer = 1 To frmMain.listParts.SelectedIndices.Count - 1
                Dim id As Integer = frmMain.listParts.SelectedIndices(cnt)
                If _data.data(id).PartsType <> TYPE_3D Then
                    ' Other 2D parts scale by that ratio and shift by the same X/Y step; 3D parts
                    ' are left unchanged.
                    _data.data(id).ZoomX *= b_zx
                    _data.data(id).ZoomY *= b_zy
                    If frmMain.chkAspect.Checked Then
                        _data.data(id).ZoomY = _data.data(id).ZoomX
                        _data.data(id).ZoomZ = _data.data(id).ZoomX
                    End If
                    _data.data(id).X += tmp
                    _data.data(id).Y += tmp_y
                End If
            Next
        End If
    End Sub
    Public Sub mMC_Parts_Angle(ByRef d As _data.stData)

        Dim tmpx As Single = moving_E.X - moving_S.X
        Dim tmpy As Single = moving_E.Y - moving_S.Y
        Dim angleX As Single
        Dim angleY As Single
        Dim ax As Single
        Dim ay As Single
        Dim old As Single
        Dim old_y As Single

        ' 3D: horizontal drag turns AngleX and vertical drag turns AngleY, both subtracted from
        ' the start angles; Mod keeps the sign, e.g. -370 Mod 360 = -10.
        If d.PartsType = TYPE_3D Then
            angleX = tmpx Mod 360
            angleY = tmpy Mod 360

            ax = parts_angle_S.X - angleX
            ay = parts_angle_S.Y - angleY
            old = d.AngleX
            old_y = d.AngleY
            d.AngleX = _com.getAngle(ax)
            d.AngleY = _com.getAngle(ay)
            ' old and old_y become the previous angle minus the new one, so subtracting them from
            ' another part's angle adds the same step.
            old -= d.AngleX
            old_y -= d.AngleY
        Else
            ' 2D parts have one angle: the mean of both deltas is added, e.g. dx 30 and dy 10 add
            ' 20 degrees.
            angleX = ((tmpx + tmpy) / 2) Mod 360

            ax = parts_angle_S.X + angleX
            old = d.AngleX
            d.AngleX = _com.getAngle(ax)
            old -= d.AngleX
        End If
        If frmMain.listParts.SelectedIndices.Count >= 2 Then
            For cnt As Integer = 1 To frmMain.listParts.SelectedIndices.Count - 1
                Dim id As Integer = frmMain.listParts.SelectedIndices(cnt)
                If d.PartsType = TYPE_3D Then
                    If _data.data(id).PartsType = TYPE_3D Then
                        _data.data(id).AngleX = _com.getAngle(_data.data(id).AngleX - old)
                        _data.data(id).AngleY = _com.getAngle(_data.data(id).AngleY - old_y)
                    End If
                Else
                    If _data.data(id).PartsType <> TYPE_3D Then
                        _data.data(id).AngleX = _com.getAngle(_data.data(id).AngleX - old)
                    End If
                End If
            Next

        End If

        frmMain.formEnable = False
        frmMain.numAngleX.Value = CDec(d.AngleX)
        frmMain.numAngleY.Value = CDec(d.AngleY)
        frmMain.numAngleZ.Value = CDec(d.AngleZ)
        frmMain.formEnable = True
    End Sub
    ''' <summary>
    ''' Light angles are in degrees: the start angle plus one degree per pixel of drag, passed
    ''' through _com.getAngle.
    ''' </summary>
    Public Sub mMC_Light_Angle()
        Dim tmpx As Single = moving_E.X - moving_S.X
        Dim tmpy As Single = moving_E.Y - moving_S.Y

        Dim angleX As Single = tmpx Mod 360
        Dim angleY As Single = tmpy Mod 360

        Dim ax As Single = light_angle_S.X + angleX
        Dim ay As Single = light_angle_S.Y + angleY
        _data.light_AngleX = _com.getAngle(ax)
        _data.light_AngleY = _com.getAngle(ay)
        If frm3d_Config.Created Then
            frm3d_Config.setNumLightAngle()
        End If
    End Sub
    Public Sub mMC_Camera_Angle()
        Dim tmpx As Single = moving_E.X - moving_S.X
        Dim tmpy As Single = moving_E.Y - moving_S.Y

        Dim angleX As Single = tmpx Mod 360
        Dim angleY As Single = tmpy Mod 360

        ' Camera angles are in radians: the pixel delta is read as degrees and converted before it
        ' is added.
        Dim ax As Single = camera_angle_S.X + Microsoft.DirectX.Direct3D.Geometry.DegreeToRadian(angleX)
        Dim ay As Single = camera_angle_S.Y + Microsoft.DirectX.Direct3D.Geometry.DegreeToRadian(angleY)
        ' The vertical angle ay is clamped between Rad0001 and 1799 times Rad0001 before it is
        ' stored.
        Dim m1 As Single = mDX_Define.Rad0001 * 1799
        If ay > m1 Then ay = m1
        Dim m2 As Single = mDX_Define.Rad0001
        If ay < m2 Then ay = m2
        _data.camera_AngleX = _com.getAngle_Radian(ax)
        _data.camera_AngleY = _com.getAngle_Radian(ay)
        If frm3d_Config.Created Then
            frm3d_Config.setNumCamera()
        End If
    End Sub
    ''' <summary>
    ''' Pixels of vertical drag per unit of camera distance.
    ''' </summary>
    Private CAMERA_R_MOVEDIV As Single = 50
    Public Sub mMC_Camera_R()
        Dim tmpy As Single = moving_E.Y - moving_S.Y
        ' Dragging down 100 px adds 2 to the start distance, and dragging up reduces it, floored
        ' at CAMERA_R_MIN.
        tmpy = tmpy / CAMERA_R_MOVEDIV
        _data.camera_R = camera_R_S + tmpy
        If _data.camera_R < CAMERA_R_MIN Then _data.camera_R = CAMERA_R_MIN
        ' Unlike the angle routines, this one calls frmMain.setMainPicture on every change.
        frmMain.setMainPicture()
        If frm3d_Config.Created Then
            frm3d_Config.setNumCamera()
        End If
    End Sub
End Module
