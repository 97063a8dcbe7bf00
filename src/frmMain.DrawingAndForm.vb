' Keeps the editor form, the shared `data` part array and the on-screen picture in step. Load
' reads settings, clears the controls and initialises `_com`, and only then sets `picMain_enable`
' so rendering can start; it may also auto-load a file. Each property handler checks the
' `formEnable` guard and the list selection, writes into `data`, and moves the other selected
' parts of the same kind by the same offset. It then redraws through `setMainPicture` and sets
' `_com.save_f`. FormClosing uses that dirty flag to offer a save, and FormClosed stops the timer
' before releasing `_com`, the shaders and the DX objects.
Imports EvviLor._data
Imports EvviLor.mMouseControl
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "メイン画面表示"

    'フレームバッファ更新
    Public Sub setMainPicture()
        ' Load sets `picMain_enable` to True only after `_com._com_init`, so edits made during
        ' startup, such as those from `formClear`, skip rendering here instead of drawing on a
        ' device that is not ready.
        If picMain_enable = True Then
            _com_render.render_normal()
        End If
    End Sub

#End Region

#Region "描画データ"
    'フレームバッファを作成
    Public Sub createWorkBitmap(id As Integer)
        ' Rebuilds a part's working bitmap `.bmp` from its untouched `.bmp_src` each time. It
        ' applies the colour add, the mask colour and the transparent key in that order, then
        ' wraps the result in a sprite unless the part is 3D.
        With data(id)
            Try
                ' With no source image the existing `.bmp` and `.spr` are left as they are and
                ' nothing is rebuilt.
                If .bmp_src Is Nothing Then Exit Sub
                ' The old derived bitmap and sprite are released before being replaced. Every
                ' rebuild starts again from the source, so calling this twice does not add the
                ' main colour twice.
                Call mBitmap_Dispose(.bmp)
                If .spr IsNot Nothing Then
                    .spr.dispose()
                    .spr = Nothing
                End If

                Dim w As Integer = .bmp_src.Width
                Dim h As Integer = .bmp_src.Height
                If w <= 0 Then w = 1

                ' Bitmap.Clone gives a separate copy, so the colour and transparency steps below
                ' change only `.bmp` and never `.bmp_src`.
                .bmp = .bmp_src.Clone

                'カラー加算
                Dim c As Color
                ' Alpha is forced to 255, so only the R, G and B of MainColor reach
                ' `mBitmap_MakeColor`.
                If .chkMainColor = True Then
                    c = Color.FromArgb(255, _
                                       .MainColor.R, _
                                       .MainColor.G, _
                                       .MainColor.B)
                    mBitmap_MakeColor(.bmp, c)
                Else
                    c = Color.Black
                End If

                'カラー画像作成
                If .Mask = 1 Then mBitmap_SetMaskColor(.bmp, Color.Black)
                ' Mask values 1, 2 and 3 all set black as the mask colour; any other value leaves
                ' the bitmap unmasked.
                If .Mask = 3 Then mBitmap_SetMaskColor(.bmp, Color.Black)
                If .Mask = 2 Then mBitmap_SetMaskColor(.bmp, Color.Black)

                ' This runs after the colour add, so the Transparent key is matched against the
                ' already tinted pixels, not the source colours.
                If .chkTransparent = True Then .bmp.MakeTransparent(.Transparent)

                ' 3D parts get no sprite, and `.spr` stays Nothing because it was cleared above.
                ' Other parts have their texture split into DivW by DivH cells.
                If .PartsType <> TYPE_3D Then
                    data(id).spr = New cSprite(DD.dev, data(id).bmp)
                    .spr.tex.setDiv(.DivW, .DivH)
                End If
            Catch ex As Exception
                ' Any failure is only reported. The part may be left with a fresh `.bmp` and no
                ' sprite.
                MsgBox(ex.Message.ToString)
            End Try
        End With
    End Sub

    'メインビットマップ取得
    Private Function createMainBitmap() As Bitmap
        ' Composites all parts with GDI+ onto a screenW by screenH ARGB bitmap filled with backC.
        ' Parts are drawn in `drawPriority` order, so later entries paint over earlier ones.
        Dim w As Integer = screenW
        Dim h As Integer = screenH
        Dim bmp As New Bitmap(w, h, Imaging.PixelFormat.Format32bppArgb)
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.Clear(backC)

        ' With no parts or no priority list, the result is just the background-filled canvas.
        If data Is Nothing Then
            g.Dispose()
            Return bmp
        End If
        If drawPriority Is Nothing Then
            g.Dispose()
            Return bmp
        End If

        Dim id As Integer
        Dim i As Integer
        ' Each `drawPriority` entry is an index into `data` and must be in range.
        For i = 0 To drawPriority.Length - 1
            id = drawPriority(i)

            With data(id)
                If .bmp IsNot Nothing Then
                    ' Rotation is about the bitmap's own centre, then the result is placed at (X,
                    ' Y). For a 100×50 image with AngleX 90, it turns about local (50, 25) in
                    ' degrees before being shifted.
                    Dim m As New Drawing2D.Matrix
                    m.Translate(.X, .Y)
                    m.RotateAt(.AngleX, New PointF(.bmp.Width / 2, .bmp.Height / 2))
                    g.Transform = m
                    g.DrawImage(.bmp, 0, 0)

                Else
                    ' A part with no bitmap but a non-empty FileName is drawn as text. FileName is
                    ' the string, and it rotates about its top-left corner rather than its centre.
                    If .FileName <> "" Then
                        Dim f As Font = getFont(id)
                        Dim brush As Brush = New SolidBrush(data(id).MainColor)
                        Dim m As New Drawing2D.Matrix
                        m.Translate(.X, .Y)
                        m.RotateAt(.AngleX, New PointF(0, 0))
                        g.Transform = m
                        g.DrawString(.FileName, f, brush, 0, 0)

                    End If
                End If
            End With
        Next
        g.Dispose()

        Return bmp
    End Function


#End Region

#Region "ズーム"
    'ズーム
    Public Function getZoomValueF(ByVal val As Integer, ByVal zoom As Single) As Single
        ' Treats zoom as a percentage: val 640 with zoom 150 gives 640 × 150 / 100 = 960.
        Return val * zoom / 100
    End Function

#End Region

#Region "フォーム制御"

    'メインフォームクリック
    Private Sub frmMain_Click(sender As Object, e As System.EventArgs) Handles Me.Click
        ' A click on the form itself turns the `_com` timer back on.
        Call _com.setTimerEnable(True)
    End Sub

    'メインフォームを閉じた時
    Private Sub frmMain_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The timer is stopped first so no tick runs while `_com`, the shaders and the DX objects
        ' are torn down. Settings are saved before `_com` is disposed.
        Call _com.setTimerEnable(False)
        Call _com.ini_save()
        Call _com.dispose_com()
        Call mShaderManager.mShader_dispose()
        Call mDX_Define.dispose_mDX_Define()

        ' The measuring Graphics is disposed before the 1×1 bitmap it draws on.
        If measure_g IsNot Nothing Then
            measure_g.Dispose()
            measure_g = Nothing
        End If
        If measure_bmp IsNot Nothing Then
            measure_bmp.Dispose()
            measure_bmp = Nothing
        End If
    End Sub


    'メインフォームを閉じる時
    Private Sub frmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The prompt appears only when something is unsaved. Yes closes only if `save_orverwrite`
        ' succeeds, otherwise the close is cancelled. No closes without saving, and Cancel keeps
        ' the form open.
        If _com.save_f = True Then
            Dim res As MsgBoxResult
            res = MsgBox("変更を保存しますか？", MsgBoxStyle.YesNoCancel)
            If res = MsgBoxResult.Yes Then
                If save_orverwrite() = False Then
                    e.Cancel = True
                    Exit Sub
                End If
            ElseIf res = MsgBoxResult.No Then
                e.Cancel = False
                Exit Sub
            ElseIf res = MsgBoxResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub


    'キー押した時
    Private Sub frmMain_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Ctrl, Alt (Keys.Menu) and Shift are tracked in the shared `ctrl`, `alt` and `shift`
        ' flags until KeyUp. Escape closes the form, which still goes through the FormClosing save
        ' prompt.
        If e.KeyCode = Keys.ControlKey Then ctrl = True
        If e.KeyCode = Keys.Menu Then alt = True
        If e.KeyCode = Keys.ShiftKey Then shift = True
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmMain_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Clears each modifier flag that KeyDown set.
        If e.KeyCode = Keys.ControlKey Then ctrl = False
        If e.KeyCode = Keys.Menu Then alt = False
        If e.KeyCode = Keys.ShiftKey Then shift = False
    End Sub

    'コンボボックスセット
    Private Sub setCmb()
        ' Replaces any earlier link list with three entries, values 0, 4 and 5 in that order,
        ' binds them to cmbMask and selects the first.
        _com.link_mask = New cLink
        With _com.link_mask
            .add(0, "なし", -1)
            .add(4, "加算", -1)
            .add(5, "カラー加算", -1)
            .setComboBox(cmbMask)
            cmbMask.SelectedIndex = 0
        End With
    End Sub

    'ロード完了
    Private Sub frmMain_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Clears the part data and draw order first, so createMainBitmap sees an empty project
        ' until something is loaded.
        data = Nothing
        drawPriority = Nothing

        ' A 1×1 bitmap exists only to provide a long-lived Graphics; both are released in
        ' FormClosed.
        measure_bmp = New Bitmap(1, 1)
        measure_g = Graphics.FromImage(measure_bmp)

        'INI読み込み
        Call _com.ini_load()

        ' Runs while `picMain_enable` is still False, so the control resets here cause no
        ' rendering.
        Call formClear()
        Call formSizeFix()

        'com初期化
        Call _com._com_init(picMain.Handle)

        ' Only from this point can `setMainPicture` render.
        picMain_enable = True


        Call setFormEnable()

        ' The dirty flag is cleared after setup, so control changes made during startup do not
        ' trigger a save prompt.
        _com.save_f = False

        Dim fvi As FileVersionInfo
        fvi = FileVersionInfo.GetVersionInfo( _
            System.Reflection.Assembly.GetExecutingAssembly.Location)
        Me.Text = "EvviLor " & fvi.FileMajorPart & "." & fvi.FileMinorPart & "." & fvi.FileBuildPart

        dx_reset()

        Call setCmb()

        '自動ロード
        If getAutotLoad() = True Then
            ' Auto-load needs both the setting and a non-empty file name. After loading, the
            ' canvas size, current file name, part list, draw order and control states are
            ' refreshed in that order.
            If _com.auto_load_file <> "" Then
                Call data_load(_com.auto_load_file)
                setPicMainSize()
                _com.now_filename = _com.auto_load_file
                Call setListParts()
                Call priority_sort()
                Call setFormEnable()
            End If
        End If

    End Sub


    'マウスオーバー
    Private Sub Form_MouseHover(sender As Object, e As System.EventArgs) Handles Me.MouseHover, listParts.Click, listParts.GotFocus, btnDelete.MouseHover, btnDelete.GotFocus, btnAdd.MouseHover, btnAdd.GotFocus, numY.GotFocus, numX.GotFocus, txtName.GotFocus, txtFileName.GotFocus, numA.GotFocus, btnPriority_MostBack.MouseHover, btnPriority_MostFront.MouseHover, btnPriority_Front.MouseHover, btnPriority_Back.MouseHover, lblPriority.MouseHover, btnDown.MouseHover, btnUp.MouseHover, btnEdit.MouseHover, numPartsZoomX.GotFocus, numPartsZoomY.GotFocus, btnMainColor.MouseHover, btnMainColor.GotFocus, btnTransparent.MouseHover, btnTransparent.GotFocus, btnFont.MouseHover, numAngleX.GotFocus, btnCopyAdd.MouseHover, btnCopyAdd.GotFocus, cmbFilter.GotFocus, cmbDrawPos.GotFocus, cmbTurn.GotFocus, chk3d.MouseHover, chk3d.GotFocus, chkText.MouseHover, chkText.GotFocus, chkPicture.MouseHover, chkPicture.GotFocus, numZ.GotFocus, numAngleY.GotFocus, numAngleZ.GotFocus, numPartsZoomZ.GotFocus, numZoomH.GotFocus, numZoomW.GotFocus, chkZoomEnable.MouseHover, cmbMask.GotFocus, cmbVisible.GotFocus, chkAspect.MouseHover, chkAspect.GotFocus, btnDrawColor.MouseHover, btnDrawColor.GotFocus
        ' One handler serves hover and focus events from many controls; the sender's window handle
        ' picks the help text.
        Dim c As Control = CType(sender, Control)
        Call setHelp_jp(c.Handle)
    End Sub

    Private Sub setHelp_jp(ByVal h As IntPtr)
        Dim m As String = ""
        ' Handles are compared one by one. A control with no matching Case, such as the form
        ' itself, leaves `m` empty and so clears the help label.
        Select Case h
            Case Me.listParts.Handle
                m = "パーツリスト：登録中のパーツ名です。Shift、Ctrlで複数選択可能。右クリックで選択解除"
            Case Me.btnAdd.Handle
                m = "追加：新しいパーツを追加。追加後は「画像」「テキスト「3D」ボタンから種類を選んでください"
            Case Me.btnCopyAdd.Handle
                m = "コピー追加：選択中のパーツをコピーして追加。複数選択可能"
            Case Me.btnDelete.Handle
                m = "削除：選択中のパーツを削除。複数選択可能"
            Case Me.btnUp.Handle
                m = "↑：選択中のパーツを上に移動"
            Case Me.btnDown.Handle
                m = "↓：選択中のパーツを下に移動"
            Case Me.lblPriority.Handle
                m = "選択中パーツの表示順序。数値が大きいほど手前に表示されます"
            Case Me.btnPriority_Front.Handle
                m = "前面へ：選択中のパーツの表示順序を一つ手前に変更"
            Case Me.btnPriority_MostFront.Handle
                m = "最前面へ：選択中のパーツの表示順序を一番手前に変更"
            Case Me.btnPriority_Back.Handle
                m = "背面へ：選択中のパーツの表示順序を一つ後ろに変更"
            Case Me.btnPriority_MostBack.Handle
                m = "最背面へ：選択中のパーツの表示順序を一番後ろに変更"
            Case Me.chkZoomEnable.Handle
                m = "画面引き伸ばし：ズーム表示の有効/無効を設定"
            Case Me.numZoomW.Handle
                m = "横サイズ：横方向の大きさを設定。キャンバスが指定したサイズに拡大・縮小されます"
            Case Me.numZoomH.Handle
                m = "縦サイズ：縦方向の大きさを設定。キャンバスが指定したサイズに拡大・縮小されます"
            Case Me.txtName.Handle
                m = "名称：パーツリスト上の名称"
            Case Me.txtFileName.Handle
                m = "ソース：パーツに使用するファイル名、テキスト、オブジェクト名"
            Case Me.chkPicture.Handle
                m = "画像：画像パーツを作成。指定した画像ファイルを使用します"
            Case Me.chkText.Handle
                m = "テキスト：テキストパーツを作成。「ソース」に入力した文字列を表示します"
            Case Me.chk3d.Handle
                m = "3D：3Dパーツを作成。テンプレート3Dモデル、もしくは指定した3Dモデルファイルを使用します"
            Case Me.btnEdit.Handle
                m = "編集：使用中の画像を外部エディタで開きます。エディタは「メニュー > 設定 > フォルダ・パス設定」で設定"
            Case Me.btnFont.Handle
                m = "フォント：テキストパーツに使用するフォントを設定"
            Case Me.numX.Handle
                m = "位置Xパーツの横方向の位置を設定"
            Case Me.numY.Handle
                m = "位置Y：パーツの縦方向の位置を設定"
            Case Me.numZ.Handle
                m = "位置Z：パーツのZ方向(奥行き)の位置を設定"
            Case Me.numAngleX.Handle
                m = "角度X：パーツの回転角度を設定"
            Case Me.numAngleY.Handle
                m = "角度Y：パーツのY軸の回転角度を設定"
            Case Me.numAngleZ.Handle
                m = "角度Z：パーツのZ軸の回転角度を設定"
            Case Me.numPartsZoomX.Handle
                m = "スケールX：パーツの横方向の拡大率を設定"
            Case Me.numPartsZoomY.Handle
                m = "スケールY：パーツの縦方向の拡大率を設定"
            Case Me.numPartsZoomZ.Handle
                m = "スケールZ：パーツのZ方向の拡大率を設定"
            Case Me.chkAspect.Handle
                m = "比率固定：オンにするとスケールがパーツの元の縦横比率に固定されます"
            Case Me.numA.Handle
                m = "不透明度：パーツの不透明度(0～255)を設定。数値を下げると透明に、上げると不透明になります。"
            Case Me.btnMainColor.Handle
                m = "カラー加算：画像にRGB値が加算されます。黒色(RGB=0,0,0)の場合、指定した色にすることができます。"
            Case Me.btnDrawColor.Handle
                m = "描画カラー：パーツカラーに指定したRGB値が乗算されます。白色(RGB=255,255,255)の場合、指定した色にできます。「カラー加算」の後に適用されます"
            Case Me.btnTransparent.Handle
                m = "透過色：パーツの透明色を設定。指定したRGB値は透明になります"
            Case Me.cmbDrawPos.Handle
                m = "表示位置：パーツを表示する位置を設定"
            Case Me.cmbFilter.Handle
                m = "フィルタ：パーツの表示方法を設定。有効にするとパーツを回転・拡大した時に綺麗に表示できます"
            Case Me.cmbTurn.Handle
                m = "反転：パーツの反転表示を設定"
            Case Me.cmbMask.Handle
                m = "描画：パーツの描画方法を設定"
            Case Me.cmbVisible.Handle
                m = "表示：パーツの表示/非表示を設定"
        End Select
        Me.lblHelp.Text = m
    End Sub


    Public Sub formClear()
        ' Resets every editing control to its default, sizes picMain to the screen and disables
        ' the parameter controls for "no selection" (-1).
        Me.listParts.Items.Clear()

        Me.txtName.Text = ""

        Me.txtFileName.Text = ""

        Me.numX.Value = 0
        Me.numY.Value = 0

        Me.numPartsZoomX.Value = 0
        Me.numPartsZoomY.Value = 0

        Me.numA.Value = 0
        Me.numAngleX.Value = 0

        Me.lblMainColor.BackColor = Color.Black

        Me.lblTransparent.BackColor = Color.White
        Me.lblTransparent.BackColor = Color.White

        Me.setTxtPriority(0)

        Me.chkMainColor.Checked = False

        Me.chkTransparent.Checked = False

        Me.picMain.Width = screenW
        Me.picMain.Height = screenH

        ' The filter combo index is found from the Direct3D `TextureFilter.None` value, not set as
        ' a fixed position.
        Me.cmbFilter.SelectedIndex = getFilterIndex(Microsoft.DirectX.Direct3D.TextureFilter.None)
        Me.cmbDrawPos.SelectedIndex = 0
        Me.cmbTurn.SelectedIndex = 0
        Me.cmbMask.SelectedIndex = 0
        Me.cmbVisible.SelectedIndex = 0

        Me.numZoomW.Value = CType(screenW, Decimal)
        Me.numZoomH.Value = CType(screenH, Decimal)

        Call setFormEnable_Param(-1)
    End Sub

    'サイズ修正
    Public Sub formSizeFix()
        ' Width is the panel widths plus picMain plus 20, held between 900 and the working area.
        ' For example, 250 + 300 + 640 + 20 gives 1210. Height is picMain + 100, at least 780 and
        ' at most the working area; because the upper clamp runs last, a small screen always wins.
        Dim sw As Integer = Screen.GetWorkingArea(Me).Width
        Dim sh As Integer = Screen.GetWorkingArea(Me).Height

        Dim w As Integer = gpParts.Width + gpParam.Width + Me.picMain.Width + 20
        If w < 900 Then w = 900
        If w > sw Then w = sw

        Dim h As Integer = Me.picMain.Height + 100
        If h < 780 Then h = 780
        If h > sh Then h = sh

        Me.Width = w
        Me.Height = h
    End Sub

    Private Sub numX_ValueChanged(sender As System.Object, e As System.EventArgs) Handles numX.ValueChanged
        ' SelectedIndex is the lowest selected index, which matches SelectedIndices(0). That part
        ' is the primary one, and the loop below starts at 1 to skip it.
        Dim id As Integer = Me.listParts.SelectedIndex
        If id < 0 Then Exit Sub
        ' `formEnable` is False while code writes to controls, so those writes do not come back in
        ' as edits.
        If formEnable = False Then Exit Sub

        ' The offset is taken before X is overwritten. Moving the primary part from 10 to 15 gives
        ' an offset of 5, so another selected part at 30 moves to 35.
        Dim ofs As Single = CType(Me.numX.Value, Decimal) - data(id).X
        data(id).X = CType(Me.numX.Value, Single)

        If Me.listParts.SelectedIndices.Count >= 2 Then
            For i As Integer = 1 To Me.listParts.SelectedIndices.Count - 1
                Dim id2 As Integer = Me.listParts.SelectedIndices(i)
                ' Offsets spread only within the primary part's kind: 3D parts move 3D parts, and
                ' other parts move other non-3D parts.
                If data(id).PartsType = TYPE_3D Then
                    If data(id2).PartsType = TYPE_3D Then
                        data(id2).X += ofs
                    End If
                Else
                    If data(id2).PartsType <> TYPE_3D Then
                        data(id2).X += ofs
                    End If

                End If
            Next
        End If

        Call setMainPicture()
        _com.save_f = True
    End Sub

    Private Sub numY_ValueChanged(sender As System.Object, e As System.EventArgs) Handles numY.ValueChanged
        ' Same scheme as numX for Y: the primary part takes the value and the others of the same
        ' kind shift by the difference.
        Dim id As Integer = Me.listParts.SelectedIndex
        If id < 0 Then Exit Sub
        If formEnable = False Then Exit Sub

        Dim ofs As Single = CType(Me.numY.Value, Decimal) - data(id).Y
        data(id).Y = CType(Me.numY.Value, Single)


        If Me.listParts.SelectedIndices.Count >= 2 Then
            For i As Integer = 1 To Me.listParts.SelectedIndices.Count - 1
                Dim id2 As Integer = Me.listParts.SelectedIndices(i)
                If data(id).PartsType = TYPE_3D Then
                    If data(id2).PartsType = TYPE_3D Then
                        data(id2).Y += ofs
                    End If
                Else
                    If data(id2).PartsType <> TYPE_3D Then
                        data(id2).Y += ofs
                    End If

                End If
            Next
        End If


        Call setMainPicture()
        _com.save_f = True
    End Sub

    Private Sub numZ_ValueChanged(sender As System.Object, e As System.EventArgs) Handles numZ.ValueChanged
        ' Same scheme as numX, applied to the Z position.
        Dim id As Integer = Me.listParts.SelectedIndex
        If id < 0 Then Exit Sub
        If formEnable = False Then Exit Sub

        Dim ofs As Single = CType(Me.numZ.Value, Decimal) - data(id).Z
        data(id).Z = CType(Me.numZ.Value, Single)


        If Me.listParts.SelectedIndices.Count >= 2 Then
            For i As Integer = 1 To Me.listParts.SelectedIndices.Count - 1
                Dim id2 As Integer = Me.listParts.SelectedIndices(i)
                If data(id).PartsType = TYPE_3D Then
                    If data(id2).PartsType = TYPE_3D Then
                        data(id2).Z += ofs
                    End If
                Else
                    If data(id2).PartsType <> TYPE_3D Then
                        data(id2).Z += ofs
                    End If

                End If
            Next
        End If


        Call setMainPicture()
        _com.save_f = True
    End Sub


    Private Sub numAngle_ValueChanged(sender As System.Object, e As System.EventArgs) Handles numAngleX.ValueChanged
        Dim id As Integer = Me.listParts.SelectedIndex
        If id < 0 Then Exit Sub
        If formEnable = False Then Exit Sub

        ' The offset is converted to Integer before normalising, which rounds it. Going from 10 to
        ' 12.6 gives 3, so the other selected parts turn by 3.
        Dim ofs As Integer = CType(CType(Me.numAngleX.Value, Decimal) - data(id).AngleX, Integer)

        ' The value goes through `_com.getAngle` and is written back to the control. `formEnable`
        ' is lowered around that write so it does not re-enter this handler.
        Dim v As Single = _com.getAngle(CType(Me.numAngleX.Value, Single))
        data(id).AngleX = v
        formEnable = False
        Me.numAngleX.Value = CType(v, Decimal)
        formEnable = True

        If Me.listParts.SelectedIndices.Count >= 2 Then
            For i As Integer = 1 To Me.listParts.SelectedIndices.Count - 1
                Dim id2 As Integer = Me.listParts.SelectedIndices(i)
                If data(id).PartsType = TYPE_3D Then
                    If data(id2).PartsType = TYPE_3D Then
                        ' Each other selected part adds the whole-number offset to its own angle
                        ' and is normalised the same way.
                        v = _com.getAngle(data(id2).AngleX + ofs)
                        data(id2).AngleX = v
                    End If
                Else
                    If data(id2).PartsType <> TYPE_3D Then
                        v = _com.getAngle(data(id2).AngleX + ofs)
                        data(id2).AngleX = v
                    End If
                End If
            Next
        End If


        Call setMainPicture()
        _com.save_f = True
    End Sub

    Private Sub numAngleY_ValueChanged(sender As System.Object, e As System.EventArgs) Handles numAngleY.ValueChanged
        Dim id As Integer = Me.listParts.SelectedIndex
        If id < 0 Then Exit Sub
        If formEnable = False Then Exit Sub

        ' Same scheme as numAngleX for AngleY: an integer offset, a normalised primary value
        ' written back under the guard, and propagation to parts of the same kind.
        Dim ofs As Integer = CType(CType(Me.numAngleY.Value, Decimal) - data(id).AngleY, Integer)

        Dim v As Single = _com.getAngle(CType(Me.numAngleY.Value, Single))
        data(id).AngleY = v
        formEnable = False
        Me.numAngleY.Value = CType(v, Decimal)
        formEnable = True

        If Me.listParts.SelectedIndices.Count >= 2 Then
            For i As Integer = 1 To Me.listParts.SelectedIndices.Count - 1
                Dim id2 As Integer = Me.listParts.SelectedIndices(i)
                If data(id).PartsType = TYPE_3D Then
                    If data(id2).PartsType = TYPE_3D Then
                        v = _com.getAngle(data(id2).AngleY + ofs)
                        data(id2).AngleY = v
                    End If
                Else
                    If data(id2).PartsType <> TYPE_3D Then
                        v = _com.getAngle(data(id2).AngleY + ofs)
                        data(id2).AngleY = v
                    End If
                End If
            Next
        End If


        Call setMainPicture()
        _com.save_f = True
    End Sub

    Private Sub numAngleZ_ValueChanged(sender As System.Object, e As System.EventArgs) Handles numAngleZ.ValueChanged
        Dim id As Integer = Me.listParts.SelectedIndex
        If id < 0 Then Exit Sub
        If formEnable = False Then Exit Sub

        ' Same scheme as numAngleX, applied to AngleZ.
        Dim ofs As Integer = CType(CType(Me.numAngleZ.Value, Decimal) - data(id).AngleZ, Integer)

        Dim v As Single = _com.getAngle(CType(Me.numAngleZ.Value, Single))
        data(id).AngleZ = v
        formEnable = False
        Me.numAngleZ.Value = CType(v, Decimal)
        formEnable = True

        If Me.listParts.SelectedIndices.Count >= 2 Then
            For i As Integer = 1 To Me.listParts.SelectedIndices.Count - 1
                Dim id2 As Integer = Me.listParts.SelectedIndices(i)
                If data(id).PartsType = TYPE_3D Then
                    If data(id2).PartsType = TYPE_3D Then
                        v = _com.getAngle(data(id2).AngleZ + ofs)
                        data(id2).AngleZ = v
                    End If
                Else
                    If data(id2).PartsType <> TYPE_3D Then
                        v = _com.getAngle(data(id2).AngleZ + ofs)
                        data(id2).AngleZ = v
                    End If
                End If
            Next
        End If

        Call setMainPicture()
        _com.save_f = True
    End Sub


    'ファイル名が更新された
    Private Sub txtFileName_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFileName.TextChanged
        Dim id As Integer = Me.listParts.SelectedIndex
        If id < 0 Then Exit Sub
        If formEnable = False Then Exit Sub

        ' Half-width commas are refused: a message is shown and they are stripped under the guard,
        ' and processing then continues with the stripped text.
        If Me.txtFileName.Text.IndexOf(",") >= 0 Then
            MsgBox("ファイル名、テキストに半角カンマを使用することはできません。")
            formEnable = False
            Me.txtFileName.Text = Me.txtFileName.Text.Replace(",", "")
            formEnable = True
        End If

        ' The edited text reloads the part's source, then the picture and the control states are
        ' refreshed.
        Call load_Picture(id, Me.txtFileName.Text)

        Call setMainPicture()
        Call setFormEnable()
        _com.save_f = True
    End Sub

#End Region

End Class
