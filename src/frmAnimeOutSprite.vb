' Lays out the animation's frames, after frame skipping, as a grid in one sprite-sheet image and
' saves it. When the form is shown it picks a square grid just large enough for the kept frames.
' setFormData then keeps the two spinners and the size and count labels in step, while form_enable
' stops the ValueChanged handler from running during those writes. On output, anime_output steps
' frmAnime_m through each kept frame, copies every render into its grid cell on one large surface,
' and anime_spriteOut saves that surface.
Imports System.Windows.Forms
Imports Microsoft.DirectX

Public Class frmAnimeOutSprite
    Dim divW As Integer = 1
    Dim divH As Integer = 1
    ''' <summary>
    ''' Stays False while code writes the spinner values, so their ValueChanged events do not
    ''' overwrite divW and divH partway through.
    ''' </summary>
    Dim form_enable As Boolean = False


    Private Sub frmAnimeOutSprite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmAnimeOutSprite_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Example: frame_max 10 and frame_skip 1 keep ceil(10/2)=5 frames; sqrt(5)≈2.24 rounds up
        ' to 3, giving a 3x3 grid.
        Dim sto As Integer = Math.Ceiling(Math.Sqrt(Math.Ceiling(_data.frame_max / (_data.frame_skip + 1))))
        divW = sto : divH = sto

        form_enable = False
        Me.lblFrameSize.Text = frmMain.picMain.Width & " x " & frmMain.picMain.Height

        Dim m As Integer = Math.Ceiling(_data.frame_max / (_data.frame_skip + 1))
        Me.lblFrameMax.Text = m & ""
        setFormData()
        form_enable = True
    End Sub

    '----------
    '  help
    '----------
    Private Sub Form_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles numDivH.GotFocus, numDivW.GotFocus
        Dim c As Control = DirectCast(sender, Control)
        Call setHelp_jp(c.Handle)
    End Sub

    Private Sub setHelp_jp(ByVal h As IntPtr)
        Dim help As String = ""

        ' Matches the focused control by window handle; any other handle leaves the text empty,
        ' which clears the label.
        Select Case h
            Case numDivW.Handle
                help = "分割数（横）：出力画像を横何列にするか設定"
            Case numDivH.Handle
                help = "分割数（縦）：出力画像を縦何列にするか設定"

        End Select

        lblHelp.Text = help
    End Sub

    Private Sub setFormData()
        Me.numDivW.Value = divW
        Me.numDivH.Value = divH

        Dim tp As Integer = divW * divH
        Me.lblTotalPattern.Text = tp & ""

        ' Compares against the unrounded quotient, so 5 kept frames in a 2x2 grid (4 cells) shows
        ' the shortage label.
        If tp < _data.frame_max / (_data.frame_skip + 1) Then
            Me.lblHusoku.Visible = True
        Else
            Me.lblHusoku.Visible = False
        End If

        Dim w As Integer = frmMain.picMain.Width
        Dim h As Integer = frmMain.picMain.Height
        Me.lblTotalSize.Text = (w * divW) & " x " & (h * divH)
    End Sub

    Private Sub numDivW_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numDivW.ValueChanged, numDivH.ValueChanged
        If form_enable Then
            divW = Me.numDivW.Value
            divH = Me.numDivH.Value
            ' Cleared before setFormData so that its writes to the spinners do not run this
            ' handler again.
            form_enable = False
            Call setFormData()
            form_enable = True
        End If
    End Sub

    '----------
    ' パターン出力
    '----------

    Private Sub btnOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutput.Click
        Call anime_spriteOut()
    End Sub

    Public Sub anime_spriteOut()
        Dim file_p As String = _com.getFilePath_saveDialog(_data.picOut_path, "PNGファイル|*.png|JPGファイル|*.jpg|BMPファイル|*.bmp", System.IO.Path.GetFileNameWithoutExtension(_com.now_filename))
        If file_p = "" Then Return

        Dim iif As Direct3D.ImageFileFormat
        Select Case System.IO.Path.GetExtension(file_p).ToLower
            Case ".bmp"
                iif = Direct3D.ImageFileFormat.Bmp
            Case ".png"
                iif = Direct3D.ImageFileFormat.Png
            Case ".jpg"
                iif = Direct3D.ImageFileFormat.Jpg
            ' Any other extension falls back to PNG.
            Case Else
                iif = Direct3D.ImageFileFormat.Png
        End Select

        Try
            mCursor.mCursor_Set(Cursors.WaitCursor)
            Dim outS As Direct3D.Surface = Nothing
            Try
                anime_output(outS)

                Direct3D.SurfaceLoader.Save(file_p, iif, outS)
            Finally
                ' Runs even when rendering or saving throws, and the outer Catch then reports the
                ' failure as a likely size problem.
                If outS IsNot Nothing Then outS.Dispose()
            End Try
        Catch ex As Exception
            MsgBox("画像出力に失敗しました。" & vbCrLf & _
                    "画像サイズが大きすぎる可能性があります")
        End Try

    End Sub

    '----------------------------
    '  出力用サーフェイス作成
    '----------------------------
    Public Sub anime_output(ByRef destS As Direct3D.Surface)
        ' anime_state stays 1 for the whole export; the Finally block always returns to frame 1
        ' and sets it back to 0.
        frmAnime_m.anime_state = 1
        Try

        ' Zero-based index of the last kept frame.
        Dim all_max As Integer = Math.Ceiling(_data.frame_max / (_data.frame_skip + 1)) - 1

        Dim sp_w As Integer = frmMain.picMain.Width
        Dim sp_h As Integer = frmMain.picMain.Height
        Dim sW As Integer = sp_w * divW
        Dim sH As Integer = sp_h * divH

        Dim dw As Integer = sp_w
        Dim dh As Integer = sp_h

        Dim pat_max As Integer = divW * divH

        Call mDX_Define.DD.NewSurface(destS, sW, sH, Direct3D.Pool.Default)

        Dim i As Integer
        Dim outF As Direct3D.Surface
        Dim rc1 As Rectangle, rc2 As Rectangle
        Dim v As Point

        For i = 0 To all_max
            ' With frame_skip 1, index 0 gives frame 1 and index 2 gives frame 5; the result is
            ' clamped to frame_max.
            frmAnime_m.frame = i * (_data.frame_skip + 1) + 1
            If frmAnime_m.frame > _data.frame_max Then frmAnime_m.frame = _data.frame_max

            ' Frame 1 and skipped sequences are built directly; without skipping, frames are
            ' consecutive, so nextFrame advances from the previous iteration's state.
            If frmAnime_m.frame = 1 Then
                frmAnime_m.createFrame(1)
            ElseIf _data.frame_skip > 0 Then
                frmAnime_m.createFrame(frmAnime_m.frame)
            Else
                frmAnime_m.nextFrame()
            End If
            frmAnime_m.Render_Anime_Save()

            outF = Nothing
            rc1 = New Rectangle(0, 0, _data.screenW, _data.screenH) 'mainsurfaceのサイズ
            rc2 = New Rectangle(0, 0, dw, dh)

            Call mDX_Define.DD.NewSurface(outF, dw, dh, Direct3D.Pool.SystemMemory)
            ' Scales the whole screenW x screenH main surface into the cell-sized surface with
            ' point filtering.
            Call Direct3D.SurfaceLoader.FromSurface(outF, rc2, mDX_Define.DD.mainSurface, rc1, Direct3D.Filter.Point, 0)

            ' Example: i=4 with divW 3 gives column 1, row 1, so the cell origin is (sp_w, sp_h).
            v.X = (i Mod divW) * sp_w
            v.Y = Math.Floor(i / divW) * sp_h

            ' Frames beyond the grid's capacity are still rendered but are not placed.
            If i < pat_max Then
                mDX_Define.DD.dev.UpdateSurface(outF, destS, v)
            End If
            outF.Dispose()
        Next i

        Finally
        frmAnime_m.frame = 1
        frmAnime_m.createFrame(1)

        frmAnime_m.anime_state = 0
        End Try
    End Sub

    Private Sub コピーToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コピーToolStripMenuItem.Click
        ' Copies the current help text to the clipboard.
        Clipboard.SetText(lblHelp.Text)
    End Sub

End Class
