' Renders the editor scene through the shared DD device: it clears to the background colour, draws
' the parts listed in _data.drawPriority, overlays axis lines and a frame for the selected part,
' adds the light-direction marker, then presents. Picture and text parts are drawn as sprites and
' 3D parts as plate textures and models. Parts with particles are drawn once per particle from the
' animation entries. One flag is passed by reference through draw_parts_sub so the depth buffer is
' cleared before a 3D part that follows a sprite. render_normal swallows errors for live display,
' while render_save rethrows them to its caller.
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Module _com_render


    Public reset_f As Boolean = False
    Dim back_transparent As System.Drawing.Color = Color.FromArgb(0, 0, 0, 0)
    Private Sub present()
        DD.dev.Present()
    End Sub
    ''' <summary>
    ''' Draws one live frame. With no part data or no priority list it only clears and presents,
    ''' ignoring any error. Otherwise it draws the parts, the overlays for the selected part and the
    ''' light marker, presents, and then renders the preview window if that window exists and is
    ''' enabled.
    ''' </summary>
    Public Sub render_normal()
        If _data.data Is Nothing Or _data.drawPriority Is Nothing Then
            Try
                DD.clear(_data.backC)
                present()
                Exit Sub
            Catch ex As Exception

            End Try
        End If
        Try
            ' SelectedIndex is -1 when nothing is selected. That skips both overlays and, passed
            ' to draw_parts, the ground grid; a non-negative index is used directly into
            ' _data.data, so list order must match the array.
            Dim index As Integer = frmMain.listParts.SelectedIndex
            ' The draw timer is stopped so no tick re-enters rendering mid-frame. Every path
            ' re-enables it, the Begin failure directly and all others through Finally.
            frmMain.tickDraw.Enabled = False
            'シーンの描画を開始
            If DD.Begin = False Then
                frmMain.tickDraw.Enabled = True
                Exit Sub
            End If

            'メイン画面への描画設定（描画ターゲットのリセットとクリア）
            DD.setTarget_main()
            DD.clear(_data.backC)
            draw_parts(_data.data, _data.drawPriority, index)
            If index >= 0 Then
                draw_xyz(_data.LineVisible, _data.data(index))
            End If
            If index >= 0 Then
                draw_waku(_data.LineVisible, _data.data(index))
            End If

            ' The marker is drawn after the parts and overlays, so it sits on top of the scene.
            draw_light_marker()
            'シーンの描画を終了
            DD.EndScene()
            present()
            If frmPreview IsNot Nothing Then
                If frmPreview.formEnable Then
                    frmPreview.Render_Preview()
                End If
            End If
        Catch ex As Exception
            ' On any error the scene is closed if it was begun, and the frame is dropped without
            ' rethrowing.
            DD.EndSceneIfBegun()
        Finally
            frmMain.tickDraw.Enabled = True
        End Try
    End Sub
    ''' <summary>
    ''' Draws only the parts, with no overlays or light marker. Its empty-data path lies outside the
    ''' Try, so a failing clear or present there reaches the caller unhandled.
    ''' </summary>
    Public Sub render_save()
        If _data.data Is Nothing Or _data.drawPriority Is Nothing Then
            DD.clear(_data.backC)
            present()
            Exit Sub
        End If
        Try

            setTimerEnable(False)
            'シーンの描画を開始
            If DD.Begin = False Then
                setTimerEnable(True)
                Exit Sub
            End If
            'メイン画面への描画設定（描画ターゲットのリセットとクリア）
            DD.setTarget_main()
            DD.clear(_data.backC)
            ' With no select_id the default -1 applies, so no ground grid is drawn into the saved
            ' image.
            draw_parts(_data.data, _data.drawPriority)
            'シーンの描画を終了
            DD.EndScene()
            present()
            setTimerEnable(True)
        Catch ex As Exception
            ' The scene is closed and the error goes to the caller, so a half-drawn frame is not
            ' saved as the image.
            DD.EndSceneIfBegun()
            Throw
        Finally
            setTimerEnable(True)
        End Try
    End Sub
    ''' <summary>
    ''' Renders the light arrow model into lightSpr's own surface and then draws that sprite at 0,0
    ''' over the main target. Nothing is drawn unless lightSpr exists and either alt is True or
    ''' frm3d_Config has been created.
    ''' </summary>
    Public Sub draw_light_marker()
        If Not lightSpr Is Nothing Then
            If alt = False And Not frm3d_Config.Created Then Exit Sub
            DD.Cam.Camera_Cap.Type = DX_CAMERA.eCAMERA_TYPE.ToPos
            DD.Cam.Camera_ToPos.Position_look = Vec000
            DD.Cam.Camera_ToPos.Angle.X = camera_AngleX
            DD.Cam.Camera_ToPos.Angle.Y = camera_AngleY
            ' Uses a fixed orbit distance of 7 rather than CAMERA_R, so the marker's view does not
            ' follow the main camera distance.
            DD.Cam.Camera_ToPos.Radius = 7
            DD.Cam.CamConv(DD.dev)
            lightSurface = lightSpr.getSurface

            If lightSurface Is Nothing Then Exit Sub
            ' The back buffer is kept in DD.mainSurface before the target is switched to the
            ' marker surface.
            DD.mainSurface = DD.dev.GetBackBuffer(0, 0, BackBufferType.Mono)
            DD.setTarget(0, lightSurface)
            ' Clearing to transparent leaves only the arrow visible when the sprite is laid over
            ' the scene.
            DD.clear(Color.Transparent)

            ' The pitch is mirrored: for example, light_AngleX 30 gives 330.
            model_light_ya.Trans.Angle.X = 360 - light_AngleX
            model_light_ya.Trans.Angle.Z = light_AngleY
            ' This overrides light 0 for the marker. draw_parts re-initialises light 0 at the
            ' start of every frame, so the next scene is lit from light_AngleX and light_AngleY
            ' again.
            mLightInit_Direction(DD.dev, 0, Color.White, Color.Black)
            mLightSet_Direction(DD.dev, 0, 0, 300)
            Dim trans As D3Trans = model_light_ya.Trans
            model_light_ya.draw(DD, trans, False)
            DD.setTarget_main()
            lightSurface.ReleaseGraphics()
            lightSpr.draw(0, 0, 0, lightSpr.tex.TexSize, 0, System.Drawing.Color.White)
        End If
    End Sub
    ''' <summary>
    ''' Points the orbit camera at the origin and sets light 0 from the light angles. It then draws
    ''' the entries of priority in order, each one an index into d, so a duplicate index draws a
    ''' part twice. Parts flagged particle_f are drawn plainly while frmAnime_m.anime_state is 0,
    ''' and otherwise through their matching anime entries.
    ''' </summary>
    Public Sub draw_parts(ByRef d() As stData, ByRef priority() As Integer, Optional ByVal select_id As Integer = -1)
        'modelのzバッファお掃除用
        Dim zBuf_model As Boolean = False

        'カメラ系
        DD.Cam.Camera_Cap.Type = DX_CAMERA.eCAMERA_TYPE.ToPos
        DD.Cam.Camera_ToPos.Position_look = Vec000
        DD.Cam.Camera_ToPos.Angle.X = camera_AngleX
        DD.Cam.Camera_ToPos.Angle.Y = camera_AngleY
        DD.Cam.Camera_ToPos.Angle.Z = camera_AngleZ
        DD.Cam.Camera_ToPos.Radius = CAMERA_R
        DD.Cam.CamConv(DD.dev)

        'ライト
        Dim dualLights As Integer
        mLightSet_Enable(True)
        mLightInit_Direction(DD.dev, 0, Color.White, Color.White)
        mLightSet_Direction(DD.dev, 0, light_AngleX, light_AngleY)
        ' The ground grid appears only when a part is selected and that part is 3D.
        If select_id >= 0 Then
            If d(select_id).PartsType = TYPE_3D Then
                mLine_DrawGround()
            End If
        End If
        Dim anHit_Parts_No As Integer
        For ii As Integer = 0 To priority.Length - 1 Step 1
            If Not d(priority(ii)).particle_f Then
                dualLights = priority(ii)
                draw_parts_sub(d(dualLights), zBuf_model)
            Else
                If frmAnime_m.anime_state = 0 Then
                    dualLights = priority(ii)
                    draw_parts_sub(d(dualLights), zBuf_model)
                    Continue For
                End If
                ' Every anime entry with parts_no equal to priority(ii) is drawn, so several matching
                ' entries draw the part several times; an entry without particle data draws the
                ' plain part.
                For i As Integer = 0 To frmAnime_m.anime.Length - 1 Step 1
                    anHit_Parts_No = frmAnime_m.anime(i).parts_no
                    If anHit_Parts_No = priority(ii) Then

                        If frmAnime_m.anime(i).type_particle.p_data Is Nothing Then
                            dualLights = priority(ii)
                            draw_parts_sub(d(dualLights), zBuf_model)
                        Else
                            draw_particle(frmAnime_m.anime(i))
                        End If
                    End If
                Next
            End If
        Next ii
    End Sub
    ''' <summary>
    ''' Skips parts whose visible is 0. Picture and text parts are drawn as sprites at their
    ''' position plus animation offsets. 3D parts draw a plate texture and then a model, each only
    ''' if present. Other part types draw nothing.
    ''' </summary>
    Public Sub draw_parts_sub(ByRef d As stData, Optional ByRef zClear As Boolean = False)
        If d.visible = 0 Then Exit Sub
        Dim color As Color = d.getDrawcolor
        If d.PartsType = TYPE_PICTURE Or d.PartsType = TYPE_TEXT Then
            If d.spr IsNot Nothing Then
                Dim sis As SizeF = d.getZoomSize
                d.prepare_DrawSpr()
                d.spr.draw(d.X + d.X_hosei_anime, d.Y + d.Y_hosei_anime, d.AngleX + d.angX_hosei_anime, CType(sis, Drawing.SizeF), (d.Filter), color)
                ' Only an actual sprite draw arms the depth clear; a picture part with no sprite
                ' leaves zClear unchanged.
                zClear = True
            End If
        ElseIf d.PartsType = TYPE_3D Then
            ' After the clear, 3D parts are depth-tested only against what is drawn after this
            ' point, not against anything drawn earlier in the frame.
            If zClear Then
                DD.clear_Zbuffer()
                zClear = False
            End If
            If d.plateTexture IsNot Nothing Then
                Dim trans_pt As D3Trans = d.getTrans_PlateTexture()
                d.prepare_DrawPlateTexture()
                d.plateTexture.draw(DD.dev, trans_pt, color, d.Filter, False)
            End If


            If d.model IsNot Nothing Then
                Dim trans_md As D3Trans = d.getTrans_ModelMesh()
                d.prepare_DrawModel()

                d.model.draw(DD, trans_md, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Draws the selection frame for 2D parts. visible 1 hides it, visible 2 hides it while moving
    ''' is set, and any other value shows it. 3D parts and parts without a bmp get no frame.
    ''' </summary>
    Public Sub draw_waku(ByVal visible As Integer, ByRef d As _data.stData)
        If visible = 1 Then
            Exit Sub
        End If
        If visible = 2 Then
            If moving Then Exit Sub
        End If

        If d.PartsType = TYPE_3D Then
            'boneAnimeは枠追従しない。
            Exit Sub
        End If
        Dim pen As New Pen(lineC)
        If Not d.bmp Is Nothing Then
            Dim wx As Integer, wy As Integer
            Dim xx As Integer, yy As Integer
            wx = CInt(d.getWidth)
            wy = CInt(d.getHeight)
            ' The minimum of 2 keeps the rectangle at least 1 pixel wide after the -1 applied
            ' below.
            If wx < 2 Then wx = 2
            If wy < 2 Then wy = 2
            If d.DrawType = 0 Then
                xx = CInt(d.X)
                yy = CInt(d.Y)
            End If
            If d.DrawType = 1 Then
                ' DrawType 1 is centred; for example, X 100 and width 40 give a left edge of 80.
                ' Any DrawType other than 0 or 1 leaves the corner at 0,0.
                xx = CInt(d.X - wx / 2)
                yy = CInt(d.Y - wy / 2)
            End If
            ' The rectangle is one pixel smaller than the part, so width 40 spans 39 and stays
            ' inside its edges.
            Dim rct As New RectangleF(xx + d.X_hosei_anime, yy + d.Y_hosei_anime, wx - 1, wy - 1)
            DD.line.drawRectangle(rct, lineC)
        End If
    End Sub
    ''' <summary>
    ''' Uses the same visibility rule as draw_waku and draws axis lines at a 3D part's position
    ''' including its animation offsets.
    ''' </summary>
    Public Sub draw_xyz(ByVal visible As Integer, ByRef d As _data.stData)
        If visible = 1 Then
            Exit Sub
        End If
        If visible = 2 Then
            If moving Then Exit Sub
        End If
        ' Depth testing is turned off before the type check, so the axis lines are not hidden by
        ' parts already in the depth buffer.
        DD.dev.SetRenderState(Microsoft.DirectX.Direct3D.RenderStates.ZEnable, False)
        If d.PartsType = TYPE_3D Then
            mLine_DrawXYZ(New Vector3(d.X + d.X_hosei_anime, d.Y + d.Y_hosei_anime, d.Z + d.Z_hosei_anime))
        End If
    End Sub
   
    ''' <summary>
    ''' Draws the animated part once for each enabled particle of one anime entry. The part data
    ''' comes from frmAnime_m.data_ani_draw rather than _data.data, and its alpha is scaled by the
    ''' particle's fade.
    ''' </summary>
    Public Sub draw_particle(ByRef ani As frmAnime_m.stAnime)
        If ani.type_particle.p_data Is Nothing Then Exit Sub
        Dim parts_no As Integer = ani.parts_no
        For i As Integer = 0 To ani.type_particle.p_data.Length - 1 Step 1
            If ani.type_particle.p_data(i).p_enable = False Then Continue For
            With frmAnime_m.data_ani_draw(parts_no)

                Dim color As Color = .getDrawcolor
                Dim fade As Single = frmAnime_8_Particle.mParticle_getFade_Per(ani.type_particle, i)
                ' Alpha is multiplied by the fade share; for example, A 200 with fade 0.5 gives
                ' 100.
                color = Color.FromArgb(color.A * fade, color.R, color.G, color.B)
                If .PartsType = TYPE_PICTURE Or .PartsType = TYPE_TEXT Then
                    If .spr IsNot Nothing Then
                        Dim sis As SizeF = .getZoomSize
                        .prepare_DrawSpr()
                        Dim am As New Matrix
                        ' The particle position goes through a matrix with the system Angle in
                        ' degrees and a uniform scale of Size/100, so Size 150 gives 1.5.
                        ' mMatrix_Get_X and mMatrix_Get_Y then take the offset from it.
                        am = Matrix.Identity
                        am.Translate(ani.type_particle.p_data(i).p_pos.X, ani.type_particle.p_data(i).p_pos.Y, 0)
                        am.Multiply(Matrix.RotationZ(Geometry.DegreeToRadian(ani.type_particle.Angle)))
                        Dim psz As Single = ani.type_particle.Size / 100
                        am.Multiply(Matrix.Scaling(psz, psz, psz))
                        Dim x2 As Single, y2 As Single, angX As Single
                        ' Zahyo_Type 0 anchors particles to the part's position; any other value
                        ' anchors them to the particle's own p_pos_o.
                        If ani.type_particle.Zahyo_Type = 0 Then
                            x2 = mMatrix_Get_X(am) + .X + .X_hosei_anime
                            y2 = mMatrix_Get_Y(am) + .Y + .Y_hosei_anime
                        Else
                            x2 = mMatrix_Get_X(am) + ani.type_particle.p_data(i).p_pos_o.X
                            y2 = mMatrix_Get_Y(am) + ani.type_particle.p_data(i).p_pos_o.Y
                        End If
                        x2 += ani.type_particle.X
                        y2 += ani.type_particle.Y
                        angX = ani.type_particle.p_data(i).p_angle.X + .AngleX + .angX_hosei_anime
                        ' Only AngType 2 adds the system angle to each sprite's rotation as well.
                        If ani.type_particle.AngType = 2 Then
                            angX += ani.type_particle.Angle
                        End If
                        ' Particle scale is added to the zoomed size, not multiplied: a width of
                        ' 64 with p_scale.X 10 draws 74 wide.
                        sis.Width += ani.type_particle.p_data(i).p_scale.X
                        sis.Height += ani.type_particle.p_data(i).p_scale.Y
                        .spr.draw(x2, y2, angX, CType(sis, Drawing.SizeF), (.Filter), color)
                    End If
                Else
                    If .plateTexture IsNot Nothing Then
                        Dim trans_pt As D3Trans = .getTrans_PlateTexture_Particle(ani.type_particle.p_data(i))
                        Dim am As New Matrix
                        am = Matrix.Identity
                        am.Translate(trans_pt.Pos.X, trans_pt.Pos.Y, trans_pt.Pos.Z)
                        am.Multiply(Matrix.RotationZ(Geometry.DegreeToRadian(ani.type_particle.Angle)))
                        Dim psz As Single = ani.type_particle.Size / 100
                        am.Multiply(Matrix.Scaling(psz, psz, psz))
                        ' The matrix above uses the unscaled position, while the base position is
                        ' scaled by 0.001, so X 1000 contributes 1 here before the matrix and part
                        ' offsets are added.
                        trans_pt.Pos.Multiply(0.001)
                        Dim x2 As Single = mMatrix_Get_X(am) + .X + .X_hosei_anime
                        Dim y2 As Single = mMatrix_Get_Y(am) + .Y + .Y_hosei_anime
                        Dim z2 As Single = mMatrix_Get_Z(am) + .Z + .Z_hosei_anime
                        trans_pt.Pos.X += x2
                        trans_pt.Pos.Y += y2
                        trans_pt.Pos.Z += z2
                        trans_pt.Pos.X += ani.type_particle.X
                        trans_pt.Pos.Y += ani.type_particle.Y
                        trans_pt.Pos.Z += ani.type_particle.Z
                        .prepare_DrawPlateTexture()
                        .plateTexture.draw(DD.dev, trans_pt, color, .Filter, False)
                    End If
                    If .model IsNot Nothing Then
                        ' The model uses its own Trans position scaled by 0.001, and the particle
                        ' is handed to prepare_DrawModel_Particle instead of having its offsets
                        ' added here.
                        Dim trans_md As D3Trans = .model.Trans
                        trans_md.Pos.Multiply(0.001)
                        .prepare_DrawModel_Particle(ani.type_particle.p_data(i))
                        .model.draw(DD, trans_md, False)
                    End If

                End If
            End With


        Next

    End Sub
End Module
