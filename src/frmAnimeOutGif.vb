''' <summary>
''' Dialog that sets the GIF frame delay and loop count and saves the animation to a chosen file. On
''' load it shows the frame size and frame count, then fills the spinners while form_enable is False
''' so that ValueChanged does not store anything. After that, spinner edits update gifWait and
''' gifLoop, focus shows a help line, and the output button passes both values to mGif.mGif_Save.
''' </summary>
Public Class frmAnimeOutGif

    ''' <summary>
    ''' Delay in hundredths of a second, as the help text states.
    ''' </summary>
    Private gifWait As Integer = 2
    Private gifLoop As Integer = 0               ' GIFアニメのループ
    Private form_enable As Boolean = False

    Private Sub frmAnimeOutGif_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        form_enable = False

        ' フレームサイズ、総フレーム数の設定
        lblFrameSize.Text = frmMain.picMain.Width & " x " & frmMain.picMain.Height
        ' One frame is output per frame_skip+1 frames, rounded up; e.g. frame_max 10 with
        ' frame_skip 1 gives 5.
        lblFrameMax.Text = Math.Ceiling(_data.frame_max / (_data.frame_skip + 1)) & ""
        numGifWait.Value = gifWait
        numGifLoop.Value = gifLoop

        form_enable = True
    End Sub

    Private Sub Form_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numGifWait.GotFocus, _
    numGifLoop.GotFocus
        setHelp_jp(DirectCast(sender, Control).Handle)
    End Sub

    Private Sub setHelp_jp(ByVal h As IntPtr)
        Dim str As String = ""

        ' Any other handle leaves the help label empty.
        Select Case h
            Case numGifWait.Handle
                str = "ディレイ時間：GIFアニメの1フレームあたりの表示時間。100分の1秒単位で設定"
            Case numGifLoop.Handle
                str = "ループ：GIFアニメが何回ループするかを設定。0＝無制限"
        End Select

        lblHelp.Text = str
    End Sub

    Private Sub numGifWait_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numGifWait.ValueChanged, _
    numGifLoop.ValueChanged
        If form_enable Then
            gifWait = numGifWait.Value
            gifLoop = numGifLoop.Value
        End If
    End Sub

    Private Sub btnOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutput.Click
        Dim path As String
        path = _com.getFilePath_saveDialog(_data.picOut_path, _
                                           "GIFアニメファイル|*.gif", _
                                           System.IO.Path.GetFileNameWithoutExtension(_com.now_filename))
        ' An empty path means the dialog was cancelled.
        If path = "" Then
            Exit Sub
        End If

        Try
            mCursor.mCursor_Set(Cursors.WaitCursor)

            frmAnime_m.anime_state = 1
            mGif.mGif_Save(path, gifWait, gifLoop)

        Catch ex As Exception
            MsgBox("画像出力に失敗しました")
            ' The timer is re-enabled only when saving fails.
            _com.setTimerEnable(True)
        End Try

        ' This reset runs whether or not the save succeeded, and redraws from frame 1.
        frmAnime_m.anime_state = 0
        frmAnime_m.frame = 1
        frmAnime_m.createFrame(1)
    End Sub

    Private Sub コピーToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コピーToolStripMenuItem.Click
        Clipboard.SetText(lblHelp.Text)
    End Sub
End Class
