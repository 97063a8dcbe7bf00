Imports EvviLor
Imports System.Runtime.ExceptionServices

''' <summary>The animation editor (frmAnime), opened from the main window's アニメ.</summary>
Public Class AnimeEditorTests
    ''' <summary>A new document (新規作成, Yes) with two picture parts at 256,256.</summary>
    Private Function twoParts() As frmMain
        Dim f As frmMain = Ui.Main()
        Ui.AnswerNextDialog("Yes")
        f.新規作成ToolStripMenuItem.PerformClick()
        f.chkZoomEnable.Checked = False
        ' A GUID in "N" form (32 hex digits, no hyphens) makes the file name unique, so
        ' overlapping runs do not share one picture file.
        Dim png As String = IO.Path.Combine(IO.Path.GetTempPath(), "evvilor-anime-" & Guid.NewGuid().ToString("N") & ".png")
        ' The blank 64×32 bitmap is saved and disposed before txtFileName is given its path, so a
        ' real PNG file is on disk by then.
        Using b As New Bitmap(64, 32) : b.Save(png, Imaging.ImageFormat.Png) : End Using
        ' The loop relies on the new document having no parts, so the i-th btnAdd click fills
        ' _data.data(i); both parts share the picture and the position 256,256.
        For i As Integer = 0 To 1
            f.btnAdd.PerformClick()
            f.txtFileName.Text = png
            _data.data(i).X = 256 : _data.data(i).Y = 256
        Next
        Return f
    End Function

    ''' <summary>
    ''' Opens the editor from the main window's アニメ (a modal dialog), runs body in it and closes it.
    ''' </summary>
    Private Sub inEditor(ByVal body As Action(Of frmAnime))
        ' The body runs inside the Tick handler, so its failure is captured here and rethrown at
        ' the end, with ExceptionDispatchInfo keeping its original stack trace.
        Dim err As ExceptionDispatchInfo = Nothing
        Dim ran As Boolean = False
        ' Tick of this Windows Forms timer runs on the UI thread inside the modal editor's message
        ' loop, which lets body run while the アニメ click below has not yet returned.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim a As frmAnime = Application.OpenForms.OfType(Of frmAnime)().FirstOrDefault()
                               ' Ticks that come before the editor exists and is shown just
                               ' return, so the handler polls every 50 ms.
                               If a Is Nothing OrElse Not a.Visible Then Exit Sub
                               ' Stopping first keeps a later tick from entering the handler again
                               ' while body runs, since body may itself pump messages through
                               ' waitFor.
                               t.Stop()
                               ' If the editor never opens, the click returns without this line
                               ' running and the final Assert.True(ran) fails.
                               ran = True
                               Try
                                   ' A message box already open (an error while opening) fails the test.
                                   Dim boxes() As Form = Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x IsNot a).ToArray()
                                   ' The boxes are closed before the assertion, so a failing
                                   ' Assert.Empty does not leave a modal box open over the editor.
                                   Array.ForEach(boxes, Sub(x) x.Close())
                                   Assert.Empty(boxes)
                                   body(a)
                               Catch ex As Exception
                                   ' Catching keeps the exception out of the message loop and lets
                                   ' a.Close still run, so the modal call can return.
                                   err = ExceptionDispatchInfo.Capture(ex)
                               End Try
                               ' Closing ends the editor's modal loop, which is what lets
                               ' PerformClick below return.
                               a.Close()
                           End Sub
        t.Start()
        ' This click blocks until the Tick handler closes the editor; all of body has run by the
        ' time it returns.
        Ui.Main().アニメToolStripMenuItem.PerformClick()
        t.Dispose()
        ' The exception is rethrown only after the editor is closed and the timer disposed, so a
        ' failing test leaves neither behind.
        If err IsNot Nothing Then err.Throw()
        Assert.True(ran)
    End Sub

    ''' <summary>Raises a control's event as the mouse or keyboard does.</summary>
    Private Sub raise(ByVal c As Control, ByVal handler As String, ByVal e As EventArgs)
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' GetMethod with NonPublic and Instance finds the protected On... method that Control
        ' declares, and invoking it fires the event to the form's handlers. A misspelt name gives
        ' Nothing and so a NullReferenceException, and an overloaded name makes GetMethod throw.
        c.GetType().GetMethod(handler, flags).Invoke(c, {e})
    End Sub

    Private Sub mouse(ByVal c As Control, ByVal handler As String, ByVal x As Integer, ByVal y As Integer, Optional ByVal button As MouseButtons = MouseButtons.Left)
        ' One click and a wheel delta of 0, at x,y in the control's own coordinates.
        raise(c, handler, New MouseEventArgs(button, 1, x, y, 0))
    End Sub

    <Fact>
    Sub EditorOpensWithItsListsFilledEachTime()
        Ui.Run(Sub()
                   twoParts()
                   ' Set to 1 so the test can see stepping switch it to 0 and then get 1 back.
                   _data.XZ_Line = 1
                   Dim first As frmAnime = Nothing
                   ' The editor is opened twice; first holds the earlier instance (Nothing on the
                   ' first pass), so NotSame proves that each opening builds a new form.
                   For n As Integer = 1 To 2
                       inEditor(Sub(a)
                                    Assert.NotSame(first, a)
                                    first = a
                                    ' Two targets, one for each part made by twoParts.
                                    Assert.Equal(2, a.cmbTarget.Items.Count)
                                    Assert.Equal(3, a.cmbAnimeEnd.Items.Count)
                                    Assert.Equal(_data.anime_endAction, a.cmbAnimeEnd.SelectedIndex)
                                    Assert.Equal(7, a.cmbMove_Func_X.Items.Count)
                                    Assert.Equal(0, a.listAnime.Items.Count)
                                    Assert.NotNull(frmAnime_m.data_ani_draw)
                                    ' The hover is raised through reflection as a real mouse would
                                    ' raise it, and must put the button's help text in lblHelp.
                                    raise(a.btnAdd, "OnMouseHover", EventArgs.Empty)
                                    Assert.Equal("追加：新しいイベントを追加", a.lblHelp.Text)
                                    ' The XZ grid is off while stepping; stop and closing put it back.
                                    a.btnNext.PerformClick()
                                    Assert.Equal(0, _data.XZ_Line)
                                    a.btnStop.PerformClick()
                                    Assert.Equal(1, _data.XZ_Line)
                                    ' Stepping again just before the close means the check after
                                    ' the dialog closes tests the close path, not btnStop.
                                    a.btnNext.PerformClick()
                                End Sub)
                       Assert.Equal(1, _data.XZ_Line)
                   Next
               End Sub)
    End Sub

    ''' <summary>Runs the message loop, as the open editor does, until done holds (at most 60 s).</summary>
    Private Sub waitFor(ByVal done As Func(Of Boolean))
        Ui.Pump(60000, done)
    End Sub

    <Fact>
    Sub StepsMadeInTheTabsPlayStepAndLoadBack()
        Ui.Run(Sub()
                   twoParts()
                   inEditor(Sub(a)
                                a.numSkip.Value = 0
                                a.numWait.Value = 0
                                ' The stop end action makes play finish in ANIME_END on the last
                                ' frame, which the waitFor below waits for.
                                a.cmbAnimeEnd.SelectedIndex = ANIME_END_STOP
                                a.btnAdd.PerformClick()
                                a.numType0_StartFrame.Value = 1
                                a.numType0_ActFrame.Value = 10
                                a.chkMove_X.Checked = True
                                a.chkMove_Y.Checked = True
                                a.numMove_X.Value = 300
                                ' Step 0 moves part 0 from 256,256 toward 300,200 over 10 frames
                                ' from frame 1, so frame 10 shows X = 300.
                                a.numMove_Y.Value = 200
                                a.btnAdd.PerformClick()
                                ' Tab 2 turns the second step into a rotation, which the check
                                ' against ACT_ROTATE confirms.
                                a.tabType.SelectedIndex = 2
                                a.chkRotate_X.Checked = True
                                a.numRotate_X.Value = 90
                                Assert.Equal({"新規イベント0", "新規イベント1"}, a.listAnime.Items.Cast(Of String)().ToArray())
                                Assert.Equal(ACT_ROTATE, frmAnime_m.anime(1).act_type)

                                ' Play shows the pause picture, and pause the play picture.
                                a.btnPlay.PerformClick()
                                ' Sizes are compared because each My.Resources access builds a new
                                ' Bitmap, so the same picture does not compare equal by reference.
                                Assert.Equal(EvviLor.My.Resources.Resources.ani_pause.Size, a.btnPlay.BackgroundImage.Size)
                                a.btnPlay.PerformClick()
                                Assert.Equal(ANIME_PAUSE, frmAnime_m.anime_state)
                                Assert.Equal(EvviLor.My.Resources.Resources.ani_play.Size, a.btnPlay.BackgroundImage.Size)
                                a.btnPlay.PerformClick()
                                ' Waits up to 60 s for play to end under the stop action; the
                                ' frame then stays at 10.
                                waitFor(Function() frmAnime_m.anime_state = ANIME_END)
                                Assert.Equal(10, frmAnime_m.frame)
                                Assert.Equal(300.0F, frmAnime_m.data_ani_draw(0).X)

                                ' Play from stop starts at frame 1, also after the bar was moved.
                                a.btnStop.PerformClick()
                                ' x1 is where stop leaves the part; play after the bar is moved to
                                ' 4 must show that same X at frame 1.
                                Dim x1 As Single = frmAnime_m.data_ani_draw(0).X
                                a.barFrame.Value = 4
                                ' Setting Value raises no Scroll event, so OnScroll is raised to
                                ' run the editor's scroll handling as a drag would.
                                raise(a.barFrame, "OnScroll", EventArgs.Empty)
                                a.btnPlay.PerformClick()
                                Assert.Equal({1, 1}, {frmAnime_m.frame, a.barFrame.Value})
                                Assert.Equal("1", a.lblFrame_now.Text)
                                Assert.Equal(x1, frmAnime_m.data_ani_draw(0).X)

                                ' With the loop end action, 次 shows the last frame and then wraps.
                                a.btnStop.PerformClick()
                                a.cmbAnimeEnd.SelectedIndex = ANIME_END_LOOP
                                ' From stop at frame 1, nine presses reach frame 10 (1 + 9), where
                                ' both steps have reached their targets.
                                For i As Integer = 1 To 9
                                    a.btnNext.PerformClick()
                                Next
                                Assert.Equal(10, frmAnime_m.frame)
                                Assert.Equal("10", a.lblFrame_now.Text)
                                Assert.Equal(300.0F, frmAnime_m.data_ani_draw(0).X)
                                Assert.Equal(200.0F, frmAnime_m.data_ani_draw(0).Y)
                                Assert.Equal(90.0F, frmAnime_m.data_ani_draw(0).AngleX)
                                a.btnBack.PerformClick()
                                Assert.Equal(9, frmAnime_m.frame)
                                a.btnNext.PerformClick()
                                Assert.Equal(10, frmAnime_m.frame)
                                ' One more press past frame 10 wraps to frame 1 because the end
                                ' action is now loop.
                                a.btnNext.PerformClick()
                                Assert.Equal(1, frmAnime_m.frame)

                                ' Selecting a step loads it back into the tabs: step 0 opens the
                                ' move tab with 300, and step 1 the rotate tab with 90.
                                a.listAnime.SelectedIndex = 0
                                Assert.Equal(0, a.tabType.SelectedIndex)
                                Assert.Equal(300D, a.numMove_X.Value)
                                a.listAnime.SelectedIndex = 1
                                Assert.Equal(2, a.tabType.SelectedIndex)
                                Assert.Equal(90D, a.numRotate_X.Value)

                                ' A step run after the end of a step that waits 2 frames on step 0
                                ' gets its 4 frames plus one; scale and rotate still end on target.
                                a.btnAdd.PerformClick()
                                a.chkStartType.Checked = True
                                a.cmbType1_No.SelectedIndex = 0
                                a.numType0_StartFrame.Value = 2
                                a.numType0_ActFrame.Value = 4
                                ' Steps 3 and 4 target part 1 and each start relative to step 2
                                ' (cmbType1_No index 2); step 3 gets the scale tab and step 4 the
                                ' rotate tab.
                                For Each tab As Integer In {3, 2}
                                    a.btnAdd.PerformClick()
                                    a.cmbTarget.SelectedIndex = 1
                                    a.chkStartType.Checked = True
                                    a.cmbType1_No.SelectedIndex = 2
                                    a.cmbType1_SE.SelectedIndex = 1
                                    a.numType0_StartFrame.Value = 1
                                    a.numType0_ActFrame.Value = 4
                                    a.tabType.SelectedIndex = tab
                                Next
                                ' The loop ends on step 4 with the rotate tab showing, so these
                                ' two lines edit step 4; index 3 is then selected to edit the
                                ' scale step.
                                a.chkRotate_X.Checked = True
                                a.numRotate_X.Value = 90
                                a.listAnime.SelectedIndex = 3
                                a.chkScale_X.Checked = True
                                a.numScale_X.Value = 300
                                a.btnStop.PerformClick()
                                ' Nine presses from stop reach frame 10 again, and by then the
                                ' chained scale and rotate steps on part 1 must have finished.
                                For i As Integer = 1 To 9
                                    a.btnNext.PerformClick()
                                Next
                                Assert.Equal(300.0F, frmAnime_m.data_ani_draw(1).ZoomX)
                                Assert.Equal(90.0F, frmAnime_m.data_ani_draw(1).AngleX)
                            End Sub)
               End Sub)
    End Sub

    <Fact>
    Sub StepListCopiesMovesDeletesAndIsSavedWithTheProject()
        Ui.Run(Sub()
                   Dim f As frmMain = twoParts()
                   ' A unique .vrt path in the temp folder for the saved project, which is read
                   ' back after a new document is started.
                   Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "evvilor-anime-" & Guid.NewGuid().ToString("N") & ".vrt")
                   inEditor(Sub(a)
                                a.btnAdd.PerformClick()
                                a.txtName.Text = "a"
                                ' This 300 is set on step "a", which is later deleted, so the 300
                                ' seen after reloading comes from its copy a_2.
                                a.numMove_X.Value = 300
                                a.btnAdd.PerformClick()
                                a.txtName.Text = "b"
                                a.listAnime.SelectedIndex = 0
                                ' Copying the selected "a" appends "a_2" at the end and selects it
                                ' at index 2.
                                a.btnCopyAdd.PerformClick()
                                Assert.Equal({"a", "b", "a_2"}, a.listAnime.Items.Cast(Of String)().ToArray())
                                Assert.Equal(2, a.listAnime.SelectedIndex)
                                a.chkStartType.Checked = True
                                ' a_2 is set to start relative to step index 1, which is "b" at
                                ' this point.
                                a.cmbType1_No.SelectedIndex = 1
                                a.btnUp.PerformClick()
                                Assert.Equal({"a", "a_2", "b"}, a.listAnime.Items.Cast(Of String)().ToArray())
                                Assert.Equal(1, a.listAnime.SelectedIndex)
                                ' Moving a_2 up puts "b" at index 2, and a_2's reference follows
                                ' it from 1 to 2.
                                Assert.Equal(2, frmAnime_m.anime(1).type1_target_id)
                                a.listAnime.SelectedIndex = 0
                                Ui.AnswerNextDialog("OK")
                                a.btnDelete.PerformClick()
                                Assert.Equal({"a_2", "b"}, a.listAnime.Items.Cast(Of String)().ToArray())
                                ' Deleting "a" at index 0 shifts "b" to 1, and a_2's reference
                                ' drops with it from 2 to 1.
                                Assert.Equal(1, frmAnime_m.anime(0).type1_target_id)
                                a.listAnime.SelectedIndex = 0
                                ' A right-click in the list clears the selection and disables the
                                ' parameter group.
                                mouse(a.listAnime, "OnMouseDown", 1, 1, MouseButtons.Right)
                                Assert.Equal(-1, a.listAnime.SelectedIndex)
                                Assert.False(a.gpParam.Enabled)
                                Ui.AnswerNextDialog("Save", path)
                                a.名前を付けて保存ToolStripMenuItem.PerformClick()
                            End Sub)
                   Ui.AnswerNextDialog("Yes")
                   ' A new document clears the steps to Nothing, so what the editor shows next
                   ' comes from the file.
                   f.新規作成ToolStripMenuItem.PerformClick()
                   Assert.Null(frmAnime_m.anime)
                   Ui.AnswerNextDialog("Open", path)
                   f.読込ToolStripMenuItem.PerformClick()
                   inEditor(Sub(a)
                                Assert.Equal({"a_2", "b"}, a.listAnime.Items.Cast(Of String)().ToArray())
                                a.listAnime.SelectedIndex = 0
                                Assert.Equal(300D, a.numMove_X.Value)
                                ' The start-type choice and its reference to index 1 ("b") survive
                                ' saving and loading.
                                Assert.True(a.chkStartType.Checked)
                                Assert.Equal(1, a.cmbType1_No.SelectedIndex)

                                ' Deleting the last step (a particle) after stepping leaves an empty editor that goes on drawing.
                                a.listAnime.SelectedIndex = 1
                                ' "b" is switched to tab 7 and stepped once, then both steps are
                                ' deleted from index 0.
                                a.tabType.SelectedIndex = 7
                                a.btnNext.PerformClick()
                                For n As Integer = 1 To 2
                                    a.listAnime.SelectedIndex = 0
                                    Ui.AnswerNextDialog("OK")
                                    a.btnDelete.PerformClick()
                                Next
                                ' Deleting the last step leaves anime as Nothing rather than an
                                ' empty array.
                                Assert.Null(frmAnime_m.anime)
                                Dim errorBox As Timer = Ui.AnswerNextDialog("OK")
                                frmAnime_m.Render_Anime()
                                a.btnNext.PerformClick()
                                frmAnime_m.Render_Anime()
                                ' Render_Anime and 次 with no steps must leave the answer timer
                                ' still enabled; it is then stopped.
                                Assert.True(errorBox.Enabled)
                                errorBox.Stop()
                            End Sub)
               End Sub)
    End Sub

    ''' <summary>The one settings form docked in the エフェクト tab, once shown.</summary>
    Private Function docked(Of T As Form)(ByVal a As frmAnime) As T
        ' Single throws unless pnlEffect holds exactly one control, so switching the effect type
        ' must replace the docked form, and IsType fails on a form of another type.
        Return Assert.IsType(Of T)(a.pnlEffect.Controls.Cast(Of Control)().Single())
    End Function

    ''' <summary>Step 0 as saved, and its shader values after playing frames 1 and 2.</summary>
    Private Sub assertPlayed(ByVal a As frmAnime, ByVal saved As String, ByVal w() As Single)
        Assert.Equal(saved, frmAnime_m.anime(0).type_effect.getString())
        ' Stop goes back to frame 1 and one 次 moves to frame 2, so w_param holds the values after
        ' frames 1 and 2.
        a.btnStop.PerformClick()
        a.btnNext.PerformClick()
        With frmAnime_m.anime(0).type_effect.w_param
            Assert.Equal(w, {.X, .Y, .Z, .W})
        End With
    End Sub

    <Fact>
    Sub EffectFormsDockAndPlayTheValuesTypedInThem()
        Ui.Run(Sub()
                   twoParts()
                   inEditor(Sub(a)
                                ' The aspect ratio that the spiral and distort checks expect as Y
                                ' of w_param.
                                Dim ratio As Single = _data.screenW / _data.screenH
                                a.numSkip.Value = 0
                                a.numWait.Value = 0
                                a.btnAdd.PerformClick()
                                a.numType0_StartFrame.Value = 1
                                a.tabType.SelectedIndex = 8
                                a.cmbEffect_Target.SelectedIndex = 1
                                a.cmbEffectType.SelectedIndex = EFFECT_TYPE_SPIRAL
                                docked(Of frmSpiral)(a).numSpiral_speed.Value = 25
                                ' In all three checks the expected W is the typed speed times 2
                                ' (25 to 50, 5 to 10, 3 to 6), and the speed is the sixth field of
                                ' the saved string.
                                assertPlayed(a, "5|1|100|100|100|25|0", {100, ratio, 0, 50})
                                ' Playing draws the screen-wide effect without an error box.
                                Dim errorBox As Timer = Ui.AnswerNextDialog("OK")
                                a.btnPlay.PerformClick()
                                ' Play runs by itself while messages are pumped, until the frame
                                ' reaches at least 4.
                                waitFor(Function() frmAnime_m.frame >= 4)
                                a.btnStop.PerformClick()
                                Assert.True(errorBox.Enabled)
                                errorBox.Stop()
                                a.cmbEffectType.SelectedIndex = EFFECT_TYPE_MOSAIC
                                With docked(Of frmMosaic)(a)
                                    .numMosaic_p1.Value = 12
                                    ' The value typed in the docked form reaches the step at once,
                                    ' with no separate confirm.
                                    Assert.Equal(12.0F, frmAnime_m.anime(0).type_effect.p_mosaic.p1)
                                    .numMosaic_speed.Value = 5
                                End With
                                ' Mosaic expects X = 22 with p1 = 12 and speed 5, and Y and Z
                                ' equal to the screen width and height.
                                assertPlayed(a, "3|1|12|0|0|5|0", {22, _data.screenW, _data.screenH, 10})
                                a.cmbEffectType.SelectedIndex = EFFECT_TYPE_DISTORT
                                With docked(Of frmDistort)(a)
                                    .numDistort_p3.Value = 70
                                    Assert.Equal(70.0F, frmAnime_m.anime(0).type_effect.p_distort.p3)
                                    .numDistort_speed.Value = 3
                                End With
                                assertPlayed(a, "6|1|100|100|70|3|0", {100, ratio, 70, 6})
                            End Sub)
               End Sub)
    End Sub

    <Fact>
    Sub A3DPartGetsThe3DSimpleListsAndKeepsItsDepthWhenScaled()
        Ui.Run(Sub()
                   Dim f As frmMain = twoParts()
                   ' Checking chk3d makes part 1 a TYPE_3D part, which cmbTarget index 1 picks
                   ' below.
                   f.chk3d.Checked = True
                   Assert.Equal(TYPE_3D, _data.data(1).PartsType)
                   inEditor(Sub(a)
                                a.numSkip.Value = 0
                                a.btnAdd.PerformClick()
                                a.cmbTarget.SelectedIndex = 1
                                a.numType0_StartFrame.Value = 1
                                a.tabType.SelectedIndex = 2
                                a.rdRotate_Simple.Checked = True
                                ' Index 8 of the 3D rotate list stores ROTATE_SIMPLE_3D_SWING_A_Z,
                                ' and index 3 of the 3D scale list stores SCALE_SIMPLE_3D_UP_Z.
                                a.cmbRotate_Simple.SelectedIndex = 8
                                Assert.Equal(ROTATE_SIMPLE_3D_SWING_A_Z, frmAnime_m.anime(0).type_rotate.simple_type)
                                a.tabType.SelectedIndex = 3
                                a.rdScale_Simple.Checked = True
                                a.cmbScale_Simple.SelectedIndex = 3
                                Assert.Equal(SCALE_SIMPLE_3D_UP_Z, frmAnime_m.anime(0).type_scale.simple_type)
                                ' Deselecting and then reselecting reloads the tabs from the
                                ' stored step, so the two combo indices must come back as 8 and 3.
                                a.listAnime.SelectedIndex = -1
                                a.listAnime.SelectedIndex = 0
                                Assert.Equal(8, a.cmbRotate_Simple.SelectedIndex)
                                Assert.Equal(3, a.cmbScale_Simple.SelectedIndex)

                                ' 拡大 stops at its maximum on every axis.
                                a.cmbScale_Simple.SelectedIndex = 0
                                a.numScale_Simple_MAX.Value = 110
                                a.btnStop.PerformClick()
                                ' Five steps from stop must leave ZoomX, ZoomY and ZoomZ all at
                                ' the 110 maximum.
                                For i As Integer = 1 To 5
                                    a.btnNext.PerformClick()
                                Next
                                With frmAnime_m.data_ani_draw(1)
                                    Assert.Equal({110.0F, 110.0F, 110.0F}, {.ZoomX, .ZoomY, .ZoomZ})
                                End With

                                ' A drag of 20 to the right adds 10 to each axis of the step's scale.
                                a.rdScale_To.Checked = True
                                a.numScale_Z.Value = 150
                                a.btnStop.PerformClick()
                                ' The drag sends down, move and up to picMain_Anime; 100 to 120 is
                                ' 20 to the right, so Z goes from 150 to 160 and numScale_Z shows
                                ' the new value.
                                mouse(a.picMain_Anime, "OnMouseDown", 100, 100)
                                mouse(a.picMain_Anime, "OnMouseMove", 120, 100)
                                mouse(a.picMain_Anime, "OnMouseUp", 120, 100)
                                With frmAnime_m.anime(0).type_scale
                                    Assert.Equal({110.0F, 110.0F, 160.0F}, {.x, .y, .z})
                                End With
                                Assert.Equal(160D, a.numScale_Z.Value)

                                a.cmbTarget.SelectedIndex = 0
                                ' Switching the target back to part 0 refills the simple rotate
                                ' list with four entries.
                                Assert.Equal(4, a.cmbRotate_Simple.Items.Count)
                            End Sub)
               End Sub)
    End Sub

    <Fact>
    Sub SevenShadersAreBuiltAtStart()
        Ui.Run(Sub()
                   Ui.Main()
                   Assert.True(mShaderManager.shader_CanUse)
                   ' The loop covers SHADER_NO_NONE through SHADER_NO_DISTORT inclusive, and each
                   ' index must hold a built shader.
                   For i As Integer = SHADER_NO_NONE To SHADER_NO_DISTORT
                       Assert.NotNull(mShaderManager.shader(i))
                   Next
               End Sub)
    End Sub
End Class
