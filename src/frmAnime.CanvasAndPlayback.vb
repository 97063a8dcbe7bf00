' Drives the animation editor's canvas and playback: mouse dragging, the frame timer, frame
' controls, image export, effect and particle sub-forms, and save menu items. MouseMove converts
' the cursor to screen coordinates. While a drag is active (moving_id is 0 or more), it sends the
' drag to getPos, getRotate or getScale depending on the kind of the selected anime entry, and
' writes the result back into that entry's type_move, type_rotate, type_scale or type_particle.
' MouseUp ends the drag and rebuilds the frame with createFrame. Each timer tick advances
' frmAnime_m.frame once frame_wait has run out, applies the end action, and always renders. The
' formEnable flag lets several handlers ignore changes to controls made by code.
Option Explicit On

Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Partial Public Class frmAnime
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------

    '現在のマウス位置
    Private Sub picMain_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picMain_Anime.MouseMove
        ' Starts as the raw pixel position on the picture box and is replaced only when zoom
        ' display is on.
        Dim pos_new_m As Point = e.Location
        If frmMain.chkZoomEnable.Checked = True Then
            ' Maps the zoomed display size onto the logical screen size. For example, with
            ' numZoomW 1280 and screenW 640, a cursor X of 640 gives rx 0.5 and a logical X of
            ' 320.
            Dim rx As Decimal = e.Location.X / frmMain.numZoomW.Value
            Dim ry As Decimal = e.Location.Y / frmMain.numZoomH.Value
            Dim rrx As Decimal = _data.screenW * rx
            Dim rry As Decimal = _data.screenH * ry
            pos_new_m.X = CInt(rrx)
            pos_new_m.Y = CInt(rry)
        End If

        ' Updates the cursor help before any early exit, so it stays current even with no
        ' selection or drag.
        setHelp_MouseCursor(pos_new_m.X, pos_new_m.Y)

        Dim parts_No As Integer = listAnime.SelectedIndex
        If (parts_No < 0) Then Exit Sub

        Dim part_s As Integer = cmbTarget.SelectedIndex
        If part_s < 0 Then Exit Sub

        ' A negative moving_id means no drag is in progress. MouseUp sets it to -1.
        If (mMouseControl.moving_id < 0) Then
            Exit Sub
        End If

        ' Only the end point changes. The helpers measure from moving_S, so each result is
        ' relative to where the drag started, not added up across events.
        mMouseControl.moving_E = e.Location

        With frmAnime_m.anime(parts_No)

            Dim p As Vector3 = Vec000

            If .isMoveTypeTo() Then

                ' A 3D part moves by the drag delta applied to its starting position, moving_DEF.
                ' Other parts take the logical cursor position directly and keep their current Z.
                If _data.data(part_s).PartsType = TYPE_3D Then
                    p = getPos(_data.data(part_s).PartsType, _
                                                     mMouseControl.moving_S, _
                                                     mMouseControl.moving_E, _
                                                     mMouseControl.moving_DEF, e)
                Else
                    p.X = pos_new_m.X
                    p.Y = pos_new_m.Y
                    p.Z = .type_move.z
                End If

                setMovePos(p)

                .type_move.x = p.X
                .type_move.y = p.Y
                .type_move.z = p.Z

            ElseIf .isRotateTypeTo() Then


                ' Only X and Y come from the drag. The entry's existing Z is passed on unchanged
                ' to setRotatePos.
                p = getRotate(_data.data(part_s).PartsType, _
                                                     mMouseControl.moving_S, _
                                                     mMouseControl.moving_E, _
                                                     mMouseControl.parts_angle_S)

                .type_rotate.x = p.X
                .type_rotate.y = p.Y

                setRotatePos( _
                            New Vector3( _
                            .type_rotate.x, .type_rotate.y, .type_rotate.z) _
                            )

            ElseIf .isScaleTypeTo() Then

                p = getScale(_data.data(part_s).PartsType, _
                                                     mMouseControl.moving_S, _
                                                     mMouseControl.moving_E, _
                                                     mMouseControl.parts_zoom_S, e)


                .type_scale.x = p.X
                .type_scale.y = p.Y
                .type_scale.z = p.Z

                setScalePos(New Vector3( _
                            .type_scale.x, .type_scale.y, .type_scale.z _
                            ))

            ' Mouse-type entries hand the logical cursor position to the mouse module instead of
            ' editing a transform.
            ElseIf .isMouse() Then

                frmAnime_7_Mouse.mMouse_run(pos_new_m.X, pos_new_m.Y)

            ElseIf .isParticle() Then

                If _data.data(part_s).PartsType = TYPE_3D Then
                    p = getPos(_data.data(part_s).PartsType, _
                                                     mMouseControl.moving_S, _
                                                     mMouseControl.moving_E, _
                                                     mMouseControl.moving_DEF, e)
                Else
                    ' For non-3D parts the particle position is an offset from the part's own
                    ' position. For example, a cursor X of 300 on a part at X 250 stores 50.
                    p.X = pos_new_m.X - _data.data(part_s).X
                    p.Y = pos_new_m.Y - _data.data(part_s).Y
                    p.Z = .type_particle.Z
                End If


                .type_particle.X = p.X
                .type_particle.Y = p.Y
                .type_particle.Z = p.Z

                ' The particle sub-form gets the new offset only if it is currently loaded.
                If _com.isLoaded("frmParticle") = True Then

                    frmParticle.setParticle_Hosei(p)

                End If

            End If

        End With

    End Sub

    Private Sub picMain_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picMain_Anime.MouseUp
        ' Clears the drag flag first, so the drag ends even on the early exit below.
        mMouseControl.moving_id = -1

        Dim id As Integer = listAnime.SelectedIndex

        If id < 0 Then
            mMouseControl.moving_id = -1
            Exit Sub
        End If

        With frmAnime_m.anime(id)

            ' Every entry kind falls through to the same refresh below. The branches do no extra
            ' work.
            If .isMoveTypeTo() = True Then

            ElseIf .isRotateTypeTo() = True Then


            ElseIf .isScaleTypeTo() = True Then


            ElseIf .isParticle() = True Then

            End If

        End With


        ' Reloads the editor fields and enabled states for the entry, then rebuilds the frame so
        ' the edited values are shown.
        setFormData(id)
        setFormEnable()

        frmAnime_m.createFrame(frmAnime_m.frame)
    End Sub

    ''' <summary>
    ''' Turns a pixel drag into a 3D position change, scaled down by 100. For example, dragging 50
    ''' px right adds 0.5 to X. Screen Y grows downward, so a vertical drag is subtracted to make an
    ''' upward drag increase Y.
    ''' </summary>
    Public Function getPos(ByVal type As Integer, _
                        ByVal move_s As PointF, _
                        ByVal move_e As PointF, _
                        ByVal pos_s As Vector3, ByRef e As MouseEventArgs) As Vector3

        Dim ret As Vector3 = Vec000

        ' 差分
        Dim hx As Single
        Dim hy As Single

        hx = move_e.X - move_s.X
        hy = move_e.Y - move_s.Y

        ' Any button except the right one moves the part in X and Y from the starting position.
        If e.Button <> Windows.Forms.MouseButtons.Right Then
            ret.X = pos_s.X + hx / 100
            ret.Y = pos_s.Y - hy / 100
            ret.Z = pos_s.Z

        Else
            ' The right button drives only depth. For example, dragging 100 px down lowers Z by 1,
            ' while X and Y stay at their starting values.
            ret.X = pos_s.X
            ret.Y = pos_s.Y
            ret.Z = pos_s.Z - hy / 100

        End If


        Return ret

    End Function

    Public Function getRotate(ByVal type As Integer, _
                ByVal move_s As PointF, _
                ByVal move_e As PointF, _
                ByVal ang_s As Vector3) As Vector3

        Dim ret As Vector3 = Vec000

        ' 差分
        Dim hx As Single
        Dim hy As Single

        hx = move_e.X - move_s.X
        hy = move_e.Y - move_s.Y

        ' For type 3, each axis turns by its own drag component. The component is reduced with Mod
        ' 360 and subtracted from the start angle. For example, hx 370 gives 10, and a start X of
        ' 45 becomes 35 before getAngle. Mod keeps the sign of the dividend, so -370 gives -10.
        If type = 3 Then
            Dim h2x As Single = hx Mod 360
            Dim h2y As Single = hy Mod 360

            Dim dx As Single = ang_s.X - h2x
            Dim dy As Single = ang_s.Y - h2y

            ret.X = _com.getAngle(dx)
            ret.Y = _com.getAngle(dy)
        Else


            ' For other types, the average of both deltas is added to the X angle. Division binds
            ' tighter than Mod, so hx 30 and hy 10 give 20, and a start of 90 becomes 110. Unlike
            ' the type 3 branch, this one adds rather than subtracts.
            Dim h2 As Single = (hx + hy) / 2 Mod 360
            Dim d As Single = ang_s.X + h2
            ret.X = _com.getAngle(d)
        End If
        Return ret
    End Function


    Public Function getScale(ByVal type As Integer, _
                        ByVal move_s As PointF, _
                                ByVal move_e As PointF, _
                                    ByVal scale_s As Vector3, ByRef e As MouseEventArgs) As Vector3

        Dim ret As Vector3 = Vec000

        ' 差分
        Dim hx As Single
        Dim hy As Single

        hx = move_e.X - move_s.X
        hy = move_e.Y - move_s.Y

        ' For type 3, the average of the two pixel deltas is added to all three axes, with no
        ' scaling. For example, hx 4 and hy 2 add 3. Each axis is then clamped so it does not drop
        ' below 0.
        If type = 3 Then
            Dim sc As Single = (hx + hy) / 2
            ret.X = scale_s.X + sc
            ret.Y = scale_s.Y + sc
            ret.Z = scale_s.Z + sc

            If ret.X < 0 Then ret.X = 0
            If ret.Y < 0 Then ret.Y = 0
            If ret.Z < 0 Then ret.Z = 0
        Else
            ' For other types, a non-right drag changes X and Y independently, while a right drag
            ' adds their average to both. This branch does no clamping, and Z keeps the value from
            ' Vec000.
            If e.Button <> Windows.Forms.MouseButtons.Right Then
                ret.X = scale_s.X + hx
                ret.Y = scale_s.Y + hy

            Else
                Dim size As Single = (hx + hy) / 2
                ret.X = scale_s.X + size
                ret.Y = scale_s.Y + size

            End If

        End If


        Return ret

    End Function


    '--------------------------------------------------------
    ' アニメサービス

    'タイマー
    Private Sub tickAnime_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tickAnime.Tick


        ' Refreshes the debug message on every tick, whether or not playback is running.
        frmMsg.setMsg("", mDebug_getStr())

        ' Frames advance only while anime_state is 1. Reaching the end with the stop action sets
        ' it to 2.
        If frmAnime_m.anime_state = 1 Then

            'ウェイトカウントが0
            If frmAnime_m.wait_now <= 0 Then

                '----------------------------------
                '次のフレーム
                frmAnime_m.frame += 1 + _data.frame_skip
                formEnable = True


                ' The step of 1 plus frame_skip can overshoot. For example, frame_max 10, skip 2
                ' and frame 9 give 12, which lands here.
                If frmAnime_m.frame > _data.frame_max Then

                    ' 停止
                    If _data.anime_endAction = 0 Then
                        ' The stop action clamps to the last frame, marks playback stopped and
                        ' updates the buttons.
                        frmAnime_m.frame = _data.frame_max

                        frmAnime_m.anime_state = 2

                        ' ボタン、バーなどの切り替え
                        setFormEnable()

                        '先頭に戻る
                    ElseIf _data.anime_endAction = 1 Then
                        ' The loop action restarts at frame 1 and rebuilds it fully.
                        frmAnime_m.frame = 1
                        frmAnime_m.createFrame(frmAnime_m.frame)
                        '次のアニメーション
                    ElseIf _data.anime_endAction = 2 Then

                        ' Uses the same rule as a normal step: a full rebuild when frames are
                        ' skipped, otherwise nextFrame.
                        If _data.frame_skip > 0 Then
                            frmAnime_m.createFrame(frmAnime_m.frame)
                        Else
                            frmAnime_m.nextFrame()
                        End If

                    End If

                ElseIf _data.frame_skip > 0 Then
                    ' With skipping, the frame is rebuilt at its new index with createFrame
                    ' instead of being stepped with nextFrame.
                    frmAnime_m.createFrame(frmAnime_m.frame)
                Else


                    frmAnime_m.nextFrame()
                End If


                ' Reloads the countdown after each advance, so a change to numWait applies from
                ' the next frame.
                frmAnime_m.wait_now = _data.frame_wait


                ' Drops formEnable while the label and bar are set from code, so any handler that
                ' checks it ignores these updates.
                formEnable = False
                'レート更新
                lblFrame_now.Text = frmAnime_m.frame.ToString()
                'バーの位置を変更
                SetBarFrame(frmAnime_m.frame)

                formEnable = True

            Else

                'ウェイト
                frmAnime_m.wait_now -= 1

            End If

        End If

        'キューフレーム画像から、現在itemをキャプチャ
        '最終的な表示画像が作成される
        frmAnime_m.Render_Anime()

    End Sub


    ''' <summary>
    ''' Keeps the trackbar within frame_max. For example, a frame of 12 with max 10 shows as 10,
    ''' which covers the overshoot from frame_skip.
    ''' </summary>
    Public Sub SetBarFrame(ByVal v As Integer)
        If v > _data.frame_max Then
            barFrame.Value = _data.frame_max
        Else
            barFrame.Value = v
        End If
    End Sub


    Private Sub barAnime_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles barFrame.Scroll
        If formEnable = False Then Exit Sub
        ' Scrubbing the bar turns the XZ line setting off. The Closed handler restores it.
        _data.XZ_Line = 0

        ' Jumps straight to the chosen frame and rebuilds it, without waiting for the timer.
        frmAnime_m.frame = barFrame.Value
        lblFrame_now.Text = frmAnime_m.frame.ToString()

        'キューフレーム画像を更新　スクロールバー
        frmAnime_m.createFrame(frmAnime_m.frame)
    End Sub

    Private Sub numWait_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles numWait.ValueChanged
        If formEnable = False Then Exit Sub

        _data.frame_wait = numWait.Value

    End Sub

    Private Sub numFrame_Max_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles numFrame_Max.ValueChanged

        If formEnable = True Then

            ' Changing the length resets to frame 1, so the current frame and the bar value stay
            ' inside the new range.
            frmAnime_m.frame = 1

            _data.frame_max = numFrame_Max.Value
            barFrame.Maximum = _data.frame_max
            barFrame.Value = frmAnime_m.frame

            formEnable = True

            'キューフレーム画像を更新　numFrame
            frmAnime_m.createFrame(frmAnime_m.frame)
        End If

    End Sub

    Private Sub numSkip_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles numSkip.ValueChanged
        If formEnable = True Then

            ' Holds formEnable false only for the assignment, then restores it.
            formEnable = False
            _data.frame_skip = numSkip.Value
            formEnable = True

        End If
    End Sub

    Private Sub cmbAnimeEnd_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbAnimeEnd.SelectedIndexChanged

        ' The index is used directly as the end action read by the timer: 0 stops, 1 loops, and 2
        ' takes the third path.
        _data.anime_endAction = cmbAnimeEnd.SelectedIndex

        'キューフレーム画像を更新 cmbend
        frmAnime_m.createFrame(frmAnime_m.frame)
    End Sub

    Private Sub 画像出力ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 画像出力ToolStripMenuItem.Click
        ' Both exports need animation data. They stop playback and clear the list selection first,
        ' so MouseMove stops editing an entry during output.
        If frmAnime_m.anime Is Nothing Then
            MsgBox("アニメデータがありません")
            Exit Sub
        End If
        mAnime_stop()
        listAnime.SelectedIndex = -1
        frmAnime_m.anime_output_sprite()
    End Sub

    Private Sub 出力ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 出力ToolStripMenuItem.Click

    End Sub

    Private Sub GIFアニメ出力ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GIFアニメ出力ToolStripMenuItem.Click
        If frmAnime_m.anime Is Nothing Then
            MsgBox("アニメデータがありません")
            Exit Sub
        End If
        mAnime_stop()
        listAnime.SelectedIndex = -1
        frmAnime_m.anime_output_gif()

    End Sub


    Private Sub 現在の画像を出力ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 現在の画像を出力ToolStripMenuItem.Click
        ' Saves the current canvas at the picture box's pixel size.
        output_image(picMain_Anime.Width, picMain_Anime.Height)
    End Sub

    ''' <summary>
    ''' Copies the logical screen area of the main surface into a new surface of size w by h using
    ''' point filtering, then saves it. FilterIndex is 1-based, so 2 preselects the JPG entry.
    ''' </summary>
    Private Sub output_image(ByVal w As Integer, ByVal h As Integer)

        listAnime.SelectedIndex = -1

        Dim save As New SaveFileDialog()
        Dim fn As String = _com.now_filename
        'ファイルの種類
        save.Filter = "PNGファイル|*.png|JPGファイル|*.jpg|BMPファイル|*.bmp"
        'はじめに選択されるファイルの種類
        save.FilterIndex = 2
        ' Suggests the current file's name without its extension, starting in the data folder.
        save.FileName = IO.Path.GetFileNameWithoutExtension(fn)
        save.InitialDirectory = _data.data_path

        If save.ShowDialog() = DialogResult.Cancel Then Exit Sub

        Dim ext As String = System.IO.Path.GetExtension(save.FileName)


        Dim fm As ImageFileFormat
        ' Chooses the format from the extension. Any extension not listed saves as PNG.
        Select Case ext.ToLower()
            Case ".bmp"
                fm = Direct3D.ImageFileFormat.Bmp
            Case ".png"
                fm = Direct3D.ImageFileFormat.Png
            Case ".jpg"
                fm = Direct3D.ImageFileFormat.Jpg
            Case Else
                fm = Direct3D.ImageFileFormat.Png
        End Select


        Dim outSuf As Surface = Nothing
        Try


            Dim dest As Rectangle
            Dim src As Rectangle

            ' Timers are switched off before the surfaces are touched. The Catch branch turns them
            ' back on after a failure.
            _com.setTimerEnable(False)
            dest = New Rectangle(0, 0, _data.screenW, _data.screenH)
            DD.NewSurface(outSuf, w, h, Pool.Default)
            src = New Rectangle(0, 0, w, h)
            SurfaceLoader.FromSurface(outSuf, src, DD.mainSurface, dest, _
            Direct3D.Filter.Point, 0)

            SurfaceLoader.Save(save.FileName, _
                               fm, _
                               outSuf)

        Catch ex As Exception
            MsgBox("画像出力に失敗しました")
            _com.setTimerEnable(True)
        Finally
            ' Releases the temporary surface whether saving succeeded or failed.
            If outSuf IsNot Nothing Then outSuf.Dispose()
        End Try

    End Sub

    Private Sub 位置データ出力ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles パーツデータ出力ToolStripMenuItem.Click
        If _data.data Is Nothing Then

            MsgBox("パーツがありません")

        Else
            ' After the modal parts-output dialog closes, the first frame is rebuilt.
            frmAnimeOut.ShowDialog()

            frmAnime_m.createFrame(1)
        End If
    End Sub

    Private Sub 新規作成ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新規作成ToolStripMenuItem.Click
        ' After confirmation, stops playback, disposes the animation, reinitialises the form and
        ' clears the move settings, in that order.
        If MsgBox("現在のイベントを全て破棄し、新しく作成しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            mAnime_stop()
            frmAnime_m.dispose_anime()
            init()

            clear_rdMove()

        End If
    End Sub

    Private Sub 閉じるToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 閉じるToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub frmAnime_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Stops the animation timer, drops the drawing references, resets the orbit state and
        ' shows the main form again before disposing.
        _com.setTimerEnable_Anime(False)
        frmAnime_m.data_ani_draw = Nothing

        frmAnime_7_Mouse.orbit_state = 0
        frmAnime_m.drawPriority_ani = Nothing
        frmMain.Visible = True

        MyBase.Dispose()


    End Sub

    Private Sub 背景クリアをオフにするToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 背景クリアをオフにするToolStripMenuItem.Click
        ' The background is cleared between frames only when the menu item is unchecked.
        frmAnime_m.backClear = Not 背景クリアをオフにするToolStripMenuItem.Checked
        lblHelp.Text = "背景クリアをオフにする：チェックするとアニメーション再生時に背景をクリアせずに描画されます。パーツの軌道などを見るための機能です。スプライト画像、GIF出力には対応していません"

    End Sub

    Private Sub データフォルダを開くToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles データフォルダを開くToolStripMenuItem.Click
        Try
            ' Opens the folder through the shell. On any failure, the message shows the path that
            ' was tried.
            System.Diagnostics.Process.Start(_data.data_path)
        Catch ex As Exception
            MsgBox("フォルダオープンに失敗しました。" & vbCrLf & _data.data_path)
        End Try
    End Sub

    Private Sub 素材フォルダを開くToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 素材フォルダを開くToolStripMenuItem.Click
        Try
            System.Diagnostics.Process.Start(_data.sozai_path)
        Catch ex As Exception
            MsgBox("フォルダオープンに失敗しました。" & vbCrLf & _data.sozai_path)
        End Try
    End Sub


    '============================================
    ' エフェクト

    Private Sub cmbEffect_Target_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbEffect_Target.SelectedIndexChanged
        If formEnable = False Then Exit Sub
        Dim id As Integer = listAnime.SelectedIndex

        If (id < 0) Then Exit Sub


        ' The first list item selects target 0. Any other item selects target 1.
        With frmAnime_m.anime(id).type_effect
            If cmbEffect_Target.SelectedIndex = 0 Then
                .target = 0
            Else
                .target = 1
            End If

        End With

    End Sub

    ''' <summary>
    ''' Closes all four effect forms, so at most one stays embedded in pnlEffect after
    ''' open_effect_fromID.
    ''' </summary>
    Private Sub close_effect()

        frmWave.Close()
        frmSpiral.Close()
        frmMosaic.Close()
        frmDistort.Close()

    End Sub

    ''' <summary>
    ''' Embeds a form as a borderless child that fills the given container. It acts when formEnable
    ''' is on, or when skip forces it during programmatic setup.
    ''' </summary>
    Private Sub open_form(ByVal f As Form, ByVal tage As Control, Optional ByVal skip As Boolean = False)
        If skip = True OrElse Me.formEnable = True Then
            f.Show()
            f.TopLevel = False

            f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            f.Dock = DockStyle.Fill
            tage.Controls.Add(f)

            f.Visible = True

        End If

    End Sub

    Private Sub cmbParticle_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbParticle.SelectedIndexChanged

        If Me.formEnable = False Then Exit Sub

        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        ' Both particle types open the same embedded form. Other indices change nothing.
        Select Case cmbParticle.SelectedIndex
            Case 0
                frmAnime_m.anime(id).type_particle.Particle_Type = 0
                open_form(frmParticle, pnlParticle)

            Case 1
                frmAnime_m.anime(id).type_particle.Particle_Type = 1
                open_form(frmParticle, pnlParticle)

        End Select

    End Sub

    Private Sub cmbEffectType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbEffectType.SelectedIndexChanged
        If Me.formEnable = False Then Exit Sub

        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        ' Stores the list index as the shader number, then opens the settings form matching the
        ' item's displayed text.
        frmAnime_m.anime(id).type_effect.shader_no = cmbEffectType.SelectedIndex

        Dim s As String = CStr(cmbEffectType.SelectedItem)

        open_effect_fromStr(s)

    End Sub

    Private Sub open_effect_fromStr(ByVal str As String)
        ' Maps each effect's display name to a form id. For an unlisted name, open_effect_fromID
        ' is not called, so any open effect form stays.
        Select Case str

            Case "ウェーブ(横)", "ウェーブ(縦)"
                open_effect_fromID(1, False)

            Case "うずまき"
                open_effect_fromID(2, False)
            Case "モザイク", "モザイク2"
                open_effect_fromID(3, False)
            Case "歪み"
                open_effect_fromID(4, False)
            Case Else

        End Select


    End Sub


    ''' <summary>
    ''' Ids 1 to 4 open the matching effect form. Any other id just leaves all four closed.
    ''' </summary>
    Private Sub open_effect_fromID(ByVal id As Integer, ByVal skip As Boolean)
        close_effect()

        Select Case id

            Case 1
                open_form(frmWave, pnlEffect, skip)

            Case 2
                open_form(frmSpiral, pnlEffect, skip)

            Case 3
                open_form(frmMosaic, pnlEffect, skip)

            Case 4
                open_form(frmDistort, pnlEffect, skip)
            Case Else

        End Select

    End Sub


    '-----------------------------

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)

    End Sub


    Private Sub tabOther_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tabOther.Click

    End Sub

    Private Sub コピーToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コピーToolStripMenuItem.Click
        ' Copies the current help text to the clipboard.
        Clipboard.SetText(lblHelp.Text)

    End Sub


    '------------------------------
    ' セーブロード

    Private Sub 上書き保存ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 上書き保存ToolStripMenuItem.Click
        ' Saving needs loaded parts. Otherwise the main form shows its no-parts message.
        If _data.data Is Nothing Then
            frmMain.msg_PartsIsNothing()
            Exit Sub
        End If

        mCursor.mCursor_Set(Cursors.WaitCursor)

        ' After an overwrite save, save_f is cleared.
        frmMain.save_orverwrite()
        _com.save_f = False

    End Sub

    Private Sub 名前を付けて保存ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 名前を付けて保存ToolStripMenuItem.Click
        If _data.data Is Nothing Then
            frmMain.msg_PartsIsNothing()
            Exit Sub
        End If

        mCursor.mCursor_Set(Cursors.WaitCursor)


        ' Points load_path at the data folder for the dialog, and restores the old path only when
        ' save_newname returns False.
        Dim old As String = _com.load_path
        _com.load_path = _data.data_path
        If frmMain.save_newname() = False Then
            _com.load_path = old

        End If

        _com.save_f = False


    End Sub


    Private Sub frmAnime_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        _data.XZ_Line = 0
        ' Restores the XZ line setting: 1 when w_XZ_Line is set, 0 otherwise.
        If w_XZ_Line = True Then _data.XZ_Line = 1

        If _data.data Is Nothing Then Exit Sub
        ' Resets the shader number on every part that has a sprite, so parts no longer use an
        ' effect shader chosen in this editor.
        For i As Integer = 0 To _data.data.Length - 1

            If _data.data(i).spr IsNot Nothing Then
                _data.data(i).spr.shader_no = 0
            End If

        Next

    End Sub

    Private Sub frmAnime_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
    End Sub
End Class
