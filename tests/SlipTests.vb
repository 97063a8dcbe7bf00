Imports EvviLor

Public Class SlipTests
    ''' <summary>Closes the next modal dialog that opens on the UI thread, as Cancel does.</summary>
    Private Sub cancelNextDialog()
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal Then
                                       t.Stop()
                                       f.DialogResult = DialogResult.Cancel
                                       f.Close()
                                       Exit For
                                   End If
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
               End Sub)
    End Sub
End Class
