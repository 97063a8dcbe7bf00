Imports EvviLor

Public Class SlipTests
    ''' <summary>Closes the next modal dialog that opens on the UI thread, as Cancel does.</summary>
    Private Sub cancelNextDialog()
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal AndAlso Ui.Answer(f, Sub()
                                                                       t.Stop()
                                                                       f.DialogResult = DialogResult.Cancel
                                                                       f.Close()
                                                                   End Sub) Then Exit For
                               Next
                           End Sub
        t.Start()
    End Sub

    <Fact>
    Sub IniLoadResetsEachCameraAngleToItsOwnDefault()
        Ui.Run(Sub()
                   Ui.Main()
                   _data.camera_AngleX = 1 : _data.camera_AngleZ = 2
                   _com.ini_load()
                   Assert.Equal(_com.DEF_CAMERA_ANGLE_X, _data.camera_AngleX)
                   Assert.Equal(_com.DEF_CAMERA_ANGLE_Z, _data.camera_AngleZ)
               End Sub)
    End Sub

    <Fact>
    Sub CopyOfPartKeepsTemplateModelType()
        Dim d As New _data.stData("p")
        d.tempModelType = 2
        Assert.Equal(2, d.clone(False).tempModelType)
    End Sub

    <Fact>
    Sub CancelledFileDialogsReturnNothingChosen()
        Ui.Run(Sub()
                   Ui.Main()
                   cancelNextDialog()
                   Assert.Equal("", _com.getFilePath_saveDialog(_data.data_path, "データファイル|*.vrt", "preset"))
                   cancelNextDialog()
                   Assert.Equal("", _com.getFilePath_openDialog(_data.data_path, "データファイル|*.vrt", "preset"))
               End Sub)
    End Sub

    <Fact>
    Sub AltKeySetsAndClearsAltFlag()
        Ui.Run(Sub()
                   Dim f As frmMain = Ui.Main()
                   Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                   GetType(Control).GetMethod("OnKeyDown", flags).Invoke(f, {New KeyEventArgs(Keys.Menu Or Keys.Alt)})
                   Assert.True(mMouseControl.alt)
                   GetType(Control).GetMethod("OnKeyUp", flags).Invoke(f, {New KeyEventArgs(Keys.Menu)})
                   Assert.False(mMouseControl.alt)
               End Sub)
    End Sub

    <Fact>
    Sub RenderAnimeTurnsAnimationTimerBackOnWhenSceneCannotBegin()
        Ui.Run(Sub()
                   Dim f As frmMain = Ui.Main()
                   Dim anime As frmAnime = EvviLor.My.MyProject.Forms.frmAnime
                   frmAnime_m.data_ani_draw = New _data.stData() {New _data.stData("p")}
                   frmAnime_m.drawPriority_ani = New Integer() {0}
                   anime.tickAnime.Enabled = True
                   f.tickDraw.Enabled = False
                   mDX_Define.DD.dev.BeginScene()
                   Try
                       frmAnime_m.Render_Anime()
                   Finally
                       mDX_Define.DD.dev.EndScene()
                   End Try
                   Assert.True(anime.tickAnime.Enabled)
                   Assert.False(f.tickDraw.Enabled)
                   anime.tickAnime.Enabled = False
               End Sub)
    End Sub
    <Fact>
    Sub EditorDrawingErrorClosesTheSceneSoTheNextFrameBegins()
        Ui.Run(Sub()
                   Ui.Main()
                   ' A picture split into 0 columns makes its draw throw.
                   Dim p As New _data.stData("p")
                   p.PartsType = _com.TYPE_PICTURE
                   p.spr = New cSprite(mDX_Define.DD.dev, New Bitmap(8, 8))
                   p.DivW = 0
                   frmAnime_m.data_ani_draw = New _data.stData() {p}
                   frmAnime_m.drawPriority_ani = New Integer() {0}
                   frmAnime_m.Render_Anime_Save()
                   frmAnime_m.data_ani_draw(0).DivW = 1
                   Assert.True(mDX_Define.DD.Begin())
                   mDX_Define.DD.EndScene()
               End Sub)
    End Sub
    <Fact>
    Sub ParticleDrawLoopLooksAtThePartItDraws()
        Ui.Run(Sub()
                   Ui.Main()
                   Dim d(1) As _data.stData
                   For i As Integer = 0 To 1
                       d(i) = New _data.stData("p" & i)
                       d(i).PartsType = 1
                       d(i).DivNo = 3
                       d(i).spr = New cSprite(mDX_Define.DD.dev, New Bitmap(8, 8))
                   Next
                   d(1).particle_f = True
                   Dim step1 As New frmAnime_m.stAnime("s")
                   step1.parts_no = 1
                   frmAnime_m.anime = {step1}
                   frmAnime_m.anime_state = 1
                   Try
                       ' A particle step with no live particle: the particle part is not drawn plain.
                       ReDim frmAnime_m.anime(0).type_particle.p_data(0)
                       _com_render.draw_parts(d, {1, 0})
                       Assert.Equal(0, d(1).spr.tex.DivNo)
                       ' A particle step without particle data draws the part it names.
                       frmAnime_m.anime(0).type_particle.p_data = Nothing
                       _com_render.draw_parts(d, {1, 0})
                       Assert.Equal(3, d(1).spr.tex.DivNo)
                   Finally
                       frmAnime_m.anime_state = 0
                       frmAnime_m.anime = Nothing
                   End Try
               End Sub)
    End Sub
End Class
