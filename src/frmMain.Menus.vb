' Menu, combo-box and checkbox handlers of the main form that edit the selected parts in
' _data.data, then redraw through setMainPicture and set _com.save_f to mark the project as
' changed. Most property handlers follow one pattern: exit when nothing is selected or formEnable
' is False, write the value to the first selected part, copy it to each further selected index,
' and redraw. formEnable works as a reentrancy guard: code that sets controls itself
' (setFormEnable_Param, setWakuVisible, the memo handler) clears it first, so the change events
' this raises exit early. setFormEnable and setFormEnable_Param pick the enabled controls from the
' selection count and the part type. bmpSave, the animation menu and dx_reset halt redraws around
' Direct3D work.
Imports System.IO
Imports System.IO.Path
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Renders the canvas and writes it to an image file at width x height pixels, scaling the
    ''' screenW x screenH render target into a new surface of that size.
    ''' </summary>
    Private Sub bmpSave(ByVal width As Integer, ByVal height As Integer)

        'パーツがない場合動作しない
        If _data.data Is Nothing Then
            msg_PartsIsNothing()
            Exit Sub
        End If

        '選択を解除する
        listParts.SelectedIndex = -1


        ' An empty path means the dialog was cancelled; the default file name is the current
        ' project name without its extension.
        Dim savePath As String = _com.getFilePath_saveDialog( _
            _data.picOut_path, _
            "PNGファイル|*.png|JPGファイル|*.jpg|BMPファイル|*.bmp", _
            Path.GetFileNameWithoutExtension(_com.now_filename))

        If savePath = "" Then
            Exit Sub
        End If

        ' The wait cursor is set only after the dialog, so a cancel leaves the cursor untouched;
        ' it is reset at the end on both success and failure.
        mCursor.mCursor_Set(Cursors.WaitCursor)

        Dim saveType As ImageFileFormat

        ' The format comes from the chosen extension, compared case-insensitively. Any other
        ' extension, such as ".jpeg", falls to PNG, so PNG data is written under that name.
        Select Case Path.GetExtension(savePath).ToLower
            Case ".bmp"
                saveType = ImageFileFormat.Bmp
            Case ".png"
                saveType = ImageFileFormat.Png
            Case ".jpg"
                saveType = ImageFileFormat.Jpg
            Case Else
                saveType = ImageFileFormat.Png
        End Select

        ' Declared outside the Try so the surface can be disposed after it whether the copy
        ' succeeded or threw.
        Dim sf As Surface = Nothing
        Try

            ' The timer stays off while the frame is rendered and copied, and it is turned back on
            ' in both the success path and the Catch.
            _com.setTimerEnable(False)

            '描画
            _com_render.render_save()


            Dim w As Integer = width
            Dim h As Integer = height


            ' The source is the full render target, and the destination is the requested size.
            ' With Filter.Point, a 640x480 canvas saved at 1280x960 repeats each source pixel in a
            ' 2x2 block, with no smoothing.
            Dim rectSrc As Rectangle = New Rectangle(0, 0, _data.screenW, _data.screenH)

            DD.NewSurface(sf, w, h, Pool.Default)
            Dim rectDest As Rectangle = New Rectangle(0, 0, w, h)

            'レンダリングターゲットの内容を別のサーフェスへコピー

            SurfaceLoader.FromSurface(sf, rectDest, mDX_Define.DD.mainSurface, rectSrc, Filter.Point, 0)

            ' ファイルを保存
            SurfaceLoader.Save(savePath, saveType, sf)


            _com.setTimerEnable(True)


        Catch ex As Exception

            MsgBox("画像出力に失敗しました")

            _com.setTimerEnable(True)

        End Try


        ' Runs after the Try/Catch so a surface created before a failing copy or save is still
        ' released.
        If sf IsNot Nothing Then sf.Dispose()

        mCursor.mCursor_Set(Cursors.Default)

    End Sub


    ''' <summary>
    ''' A right click on the form clears the part selection and redraws the canvas.
    ''' </summary>
    Private Sub frmMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = MouseButtons.Right Then
            listParts.SelectedIndex = -1
            setMainPicture()
        End If
    End Sub


    ''' <summary>
    ''' Builds a new Font from the part's stored name, size and style on every call, so the caller
    ''' owns it and must dispose it, as btnFont_Click does.
    ''' </summary>
    Public Function getFont(ByVal data_id) As System.Drawing.Font
        With _data.data(data_id)
            Return New System.Drawing.Font( _
            .FontName, _
            .FontSize, _
            .FontST)
        End With
    End Function

    'フォント設定
    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        ' With a multi-selection, SelectedIndex is the first selected index, so only that part's
        ' font is edited.
        Dim id As Integer = listParts.SelectedIndex
        If id < 0 Then
            Exit Sub
        End If
        Dim fdlg As FontDialog = Nothing
        Dim fnt As System.Drawing.Font = Nothing
        Try
            'Wait カーソル
            mCursor.mCursor_Set(Cursors.WaitCursor)
            fdlg = New FontDialog()

            ' The dialog opens showing the part's current font; fnt is kept so it can be disposed
            ' after the dialog.
            fnt = getFont(id)
            fdlg.Font = fnt


            '存在しないフォントを選択 したとき、警告メッセージを表示する
            fdlg.FontMustExist = True

            ' 垂直フォントを選択肢に入れるかどうかを指定する
            fdlg.AllowVerticalFonts = False
            ' 色やスタイルを指定可能にする
            fdlg.ShowEffects = True
            ' ベクトルフォント以外を選択肢に入れる
            fdlg.FixedPitchOnly = False
            ' ベクトルフォントも選択肢に入れる
            fdlg.AllowVectorFonts = True


            ' Only a non-cancel result copies name, size and style back to the part. The text
            ' bitmap is then rebuilt, followed by the work bitmap, before the redraw.
            If fdlg.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                With _data.data(id)
                    .FontName = fdlg.Font.Name
                    .FontSize = fdlg.Font.Size
                    .FontST = fdlg.Font.Style
                End With

                'テキストを再生成
                createTextBitmap(id)
                createWorkBitmap(id)
                setMainPicture()

                _com.save_f = True

            End If

        Catch ex As Exception

            ' Any exception from building the font, showing the dialog or regenerating the bitmaps
            ' ends up here, and the part keeps any values that were already assigned.
            MsgBox("エラーが発生しました。TrueTypeフォント(.ttf)のみサポートされています")


        End Try

        ' Both objects are disposed after the Try, so they are released on the error path too.
        If fdlg IsNot Nothing Then fdlg.Dispose()
        If fnt IsNot Nothing Then fnt.Dispose()
        mCursor.mCursor_Set(Cursors.Default)

    End Sub

    'キャンバス設定
    Private Sub キャンバス設定ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles キャンバス設定ToolStripMenuItem.Click
        ' After the canvas settings form, the main picture box is resized and redrawn, and the
        ' project is marked changed whether or not anything was edited.
        showForm_Center(frmConfig)
        setPicMainSize()

        setMainPicture()

        _com.save_f = True
    End Sub

    Private Sub 画像の自動更新ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 画像の自動更新ToolStripMenuItem.Click

        ' Flips the menu check; setAutoUpdate keeps the reload timer in step with it.
        Dim b As Boolean = getAutoUpdate()
        setAutoUpdate(Not b)

    End Sub

    ''' <summary>
    ''' The menu item's Checked state is the only store for the auto-update setting.
    ''' </summary>
    Public Function getAutoUpdate() As Boolean
        Return 画像の自動更新ToolStripMenuItem.Checked
    End Function

    ''' <summary>
    ''' Checking the menu also starts tickReload, and unchecking it stops the timer.
    ''' </summary>
    Public Sub setAutoUpdate(ByVal b As Boolean)
        画像の自動更新ToolStripMenuItem.Checked = b
        tickReload.Enabled = b
    End Sub

    ''' <summary>
    ''' Flips the load-last-file-on-startup menu check through the getter and setter pair.
    ''' </summary>
    Private Sub 起動時に前回ファイルを読み込むToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 起動時に前回ファイルを読み込むToolStripMenuItem.Click
        Dim b As Boolean = getAutotLoad()
        setAutoLoad(Not b)
    End Sub

    Public Function getAutotLoad() As Boolean
        Return 起動時に前回ファイルを読み込むToolStripMenuItem.Checked
    End Function

    ''' <summary>
    ''' Only the menu check is stored here; no timer or other state depends on it.
    ''' </summary>
    Public Sub setAutoLoad(ByVal b As Boolean)
        起動時に前回ファイルを読み込むToolStripMenuItem.Checked = b
    End Sub

    ''' <summary>
    ''' Redraws only while picMain_enable is True, which dx_reset clears during a device reset.
    ''' </summary>
    Private Sub tickDraw_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tickDraw.Tick

        If picMain_enable = True Then

            ' Exceptions are swallowed, so one failed frame leaves the timer running and the next
            ' tick tries again.
            Try

                'メイン画面の更新
                setMainPicture()

            Catch ex As Exception

            End Try

        End If

    End Sub


    ''' <summary>
    ''' Resets the Direct3D device with freshly built present parameters and re-initialises the
    ''' shared objects against picMain's handle. picMain_enable stays False throughout, so tickDraw
    ''' skips drawing until the reset has finished.
    ''' </summary>
    Public Sub dx_reset()
        picMain_enable = False

        pp = _com.get_PresentParameters()
        DD.DeviceReset(pp)

        _com._com_init(picMain.Handle)

        picMain_enable = True

    End Sub

    'フィルタ
    Private Sub cmbFilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFilter.SelectedIndexChanged

        ' The index check and formEnable check come before reading the combo, so programmatic
        ' changes to the combo during form loading leave the parts alone.
        Dim id As Integer = listParts.SelectedIndex
        If id < 0 Then
            Exit Sub
        End If
        If formEnable = False Then
            Exit Sub
        End If

        Dim str As String = cmbFilter.SelectedItem
        Dim n As Integer = 0

        ' The stored numbers equal Direct3D's TextureFilter values of the same names (None 0,
        ' Point 1, Linear 2, Anisotropic 3, PyramidalQuad 6, GaussianQuad 7). Text matching none
        ' of the cases stores 0.
        Select Case str

            Case STR_FILTER_None
                n = 0

            Case STR_FILTER_Linear
                n = 2

            Case STR_FILTER_Point
                n = 1

            Case STR_FILTER_Anisotropic
                n = 3

            Case STR_FILTER_PyramidalQuad
                n = 6

            Case STR_FILTER_GaussianQuad
                n = 7

        End Select

        _data.data(id).Filter = n


        ' SelectedIndices lists selected rows in ascending order and its first entry equals
        ' SelectedIndex, so the loop starts at 1 to reach only the other selected parts.
        If listParts.SelectedIndices.Count >= 2 Then

            Dim q As Integer
            For s = 1 To listParts.SelectedIndices.Count - 1
                q = listParts.SelectedIndices(s)
                _data.data(q).Filter = n
            Next

        End If

        setMainPicture()

        _com.save_f = True

    End Sub

    ''' <summary>
    ''' Maps a TextureFilter to 0 for None and 1 for Linear, and returns 0 for every other value,
    ''' for example 0 for Point. No return type is declared, so the result is typed as Object.
    ''' </summary>
    Public Function getFilterIndex(ByVal f As TextureFilter)

        Dim val As Integer

        If f = TextureFilter.None Then
            val = 0
        ElseIf f = TextureFilter.Linear Then
            val = 1
        Else
            val = 0
        End If

        Return val

    End Function


    '追加
    Private Sub 追加ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 追加ToolStripMenuItem.Click
        ' Adding a part always marks the project as changed.
        parts_add()
        _com.save_f = True

    End Sub

    'コピー追加
    Private Sub コピー追加ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles コピー追加ToolStripMenuItem.Click
        parts_copyadd()
        _com.save_f = True

    End Sub

    '削除（パラメータ・パーツ）
    Private Sub 削除ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 削除ToolStripMenuItem.Click

        ' Deletion goes through parts_delete and is also counted as an unsaved change.
        parts_delete()
        _com.save_f = True

    End Sub

    'ホームページを開く
    Private Sub ホームページを開くToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ホームページを開くToolStripMenuItem.Click
        ' Opens HOME_PAGE through the shell's default handler.
        System.Diagnostics.Process.Start(HOME_PAGE)
    End Sub

    '描画順変更（下に描画）
    Private Sub cmbDrawPos_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDrawPos.SelectedIndexChanged

        Dim id As Integer = listParts.SelectedIndex
        If id < 0 Then
            Exit Sub
        End If
        If formEnable = False Then
            Exit Sub
        End If

        ' The combo's index is stored directly as DrawType, so the combo's item order defines the
        ' stored values.
        _data.data(id).DrawType = cmbDrawPos.SelectedIndex

        If listParts.SelectedIndices.Count >= 2 Then

            Dim q As Integer
            For s = 1 To listParts.SelectedIndices.Count - 1
                q = listParts.SelectedIndices(s)
                _data.data(q).DrawType = cmbDrawPos.SelectedIndex
            Next

        End If

        setMainPicture()


        _com.save_f = True

    End Sub

    '自動保存 OR 起動時読み込み設定
    Private Sub フォルダ設定ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles フォルダ設定ToolStripMenuItem.Click
        ' Opens the folder settings form centred on the screen.
        showForm_Center(frmPath)
    End Sub

    'フォルダを開く
    Private Sub データフォルダを開くToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles データフォルダを開くToolStripMenuItem.Click
        Try
            ' Process.Start on a folder path opens it in the shell. A failure, such as a missing
            ' folder, shows the path in the message.
            Process.Start(_data.data_path)
        Catch ex As Exception
            MsgBox("フォルダオープンに失敗しました。" & vbCrLf & _data.data_path)
        End Try
    End Sub

    Private Sub 素材フォルダを開くToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 素材フォルダを開くToolStripMenuItem.Click
        Try
            ' Same as the data folder handler, but for the materials folder.
            Process.Start(_data.sozai_path)
        Catch ex As Exception
            MsgBox("フォルダオープンに失敗しました。" & vbCrLf & _data.sozai_path)
        End Try
    End Sub

    '選択パーツを囲うラインの表示
    Private Sub 常に表示ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 常に表示ToolStripMenuItem.Click
        ' The menu items for the selection outline map to setWakuVisible values: 0 always shows
        ' it, 1 always hides it, and 2 hides it during operations.
        If formEnable = False Then Exit Sub
        setWakuVisible(0)
        setMainPicture()
    End Sub

    '選択パーツを囲うラインの表示
    Private Sub 常に非表示ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 常に非表示ToolStripMenuItem.Click
        If formEnable = False Then Exit Sub
        setWakuVisible(1)
        setMainPicture()
    End Sub

    '選択パーツを囲うライン
    Private Sub 操作中は非表示ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 操作中は非表示ToolStripMenuItem.Click
        If formEnable = False Then Exit Sub
        setWakuVisible(2)
        setMainPicture()
    End Sub

    ''' <summary>
    ''' Sets LineVisible and makes exactly one of the three menu items checked for values 0 to 2.
    ''' Any other value still sets LineVisible but leaves the checks unchanged. formEnable is
    ''' cleared around the update so that handlers checking it ignore the changes.
    ''' </summary>
    Public Sub setWakuVisible(ByVal val As Integer)
        formEnable = False
        LineVisible = val
        If val = 0 Then
            常に表示ToolStripMenuItem.Checked = True
            常に非表示ToolStripMenuItem.Checked = False
            操作中は非表示ToolStripMenuItem.Checked = False
        End If
        If val = 1 Then
            常に表示ToolStripMenuItem.Checked = False
            常に非表示ToolStripMenuItem.Checked = True
            操作中は非表示ToolStripMenuItem.Checked = False
        End If
        If val = 2 Then
            常に表示ToolStripMenuItem.Checked = False
            常に非表示ToolStripMenuItem.Checked = False
            操作中は非表示ToolStripMenuItem.Checked = True
        End If
        formEnable = True
    End Sub

    '終了
    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        ' Closes the main form, which ends the program in the usual way.
        Me.Close()
    End Sub

    '反転
    Private Sub cmbTurn_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTurn.SelectedIndexChanged

        Dim id As Integer = listParts.SelectedIndex
        If id < 0 Then
            Exit Sub
        End If
        If formEnable = False Then
            Exit Sub
        End If


        Dim str As String = cmbTurn.SelectedItem
        Dim n As Integer = 0


        ' Flip modes: 0 is none, 1 is horizontal, 2 is vertical and 3 is both. Unmatched text
        ' stores 0.
        Select Case str
            Case "なし"
                n = 0
            Case "左右反転"
                n = 1
            Case "上下反転"
                n = 2
            Case "上下左右反転"
                n = 3
        End Select


        _data.data(id).Turn = n

        If listParts.SelectedIndices.Count >= 2 Then

            Dim q As Integer
            For s = 1 To listParts.SelectedIndices.Count - 1
                q = listParts.SelectedIndices(s)
                _data.data(q).Turn = n
            Next

        End If

        setMainPicture()

        _com.save_f = True


    End Sub

    'マスク
    Private Sub cmbMask_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMask.SelectedIndexChanged

        Dim id As Integer = listParts.SelectedIndex
        If id < 0 Then
            Exit Sub
        End If
        If formEnable = False Then
            Exit Sub
        End If


        ' The combo index is converted by link_mask to the stored mask number, so combo order and
        ' stored numbers can differ.
        Dim no As Integer = _com.link_mask.getNo_fromSubID(cmbMask.SelectedIndex)
        _data.data(id).Mask = no
        ' The mask changes the part's work bitmap, so it is rebuilt for every part that receives
        ' the new mask, not just redrawn.
        createWorkBitmap(id)

        If listParts.SelectedIndices.Count >= 2 Then

            Dim q As Integer
            For s = 1 To listParts.SelectedIndices.Count - 1
                q = listParts.SelectedIndices(s)
                _data.data(q).Mask = no

                createWorkBitmap(q)
            Next

        End If

        setMainPicture()

        _com.save_f = True

    End Sub

    '表示
    Private Sub cmbVisible_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisible.SelectedIndexChanged

        Dim id As Integer = listParts.SelectedIndex
        If id < 0 Then
            Exit Sub
        End If
        If formEnable = False Then
            Exit Sub
        End If


        Dim str As String = cmbVisible.SelectedItem
        ' "表示" stores 1 and "非表示" stores 0, their indices in the combo. Text that matches neither
        ' keeps the starting value of 1.
        Dim n As Integer = 1


        Select Case str
            Case "非表示"
                n = 0
            Case "表示"
                n = 1
        End Select

        _data.data(id).visible = n

        If listParts.SelectedIndices.Count >= 2 Then

            Dim q As Integer
            For s = 1 To listParts.SelectedIndices.Count - 1
                q = listParts.SelectedIndices(s)
                _data.data(q).visible = n
            Next

        End If

        setMainPicture()

        _com.save_f = True

    End Sub

    '画像を使う（種類）
    Private Sub chkPicture_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPicture.CheckedChanged

        ' The formEnable check comes first here, so the file dialog cannot open while
        ' setFormEnable_Param is setting the checkbox itself.
        If formEnable = False Then
            Exit Sub
        End If
        Dim id As Integer = listParts.SelectedIndex
        If id < 0 Then
            Exit Sub
        End If

        Dim fname As String

        ' An image must be picked before the part is converted. An empty result leaves the part
        ' unchanged.
        fname = _com.getFilePath_openDialog(_data.sozai_path, "画像ファイル|*.bmp;*.png;*.jpg", "")
        If fname = "" Then

            '一旦名称を代入して再度反映
            '（チェックがオフのままなので意味ない）
            setFormEnable_Param(id)

            Exit Sub
        End If


        mCursor.mCursor_Set(Cursors.WaitCursor)

        ' Both branches assign DEF_PICTURE_COLOR, so a converted part always starts with that
        ' colour.
        Dim col As Color = _data.data(id).MainColor

        If _data.data(id).PartsType = TYPE_NONE Then
            col = DEF_PICTURE_COLOR
        Else
            col = DEF_PICTURE_COLOR
        End If

        ' The part is rebuilt as a fresh stData. Only Name and Priority are carried over; every
        ' other setting returns to its default.
        Dim priority As Integer = _data.data(id).Priority
        _data.data(id).Dispose()
        _data.data(id) = New _data.stData(_data.data(id).Name)
        _data.data(id).Priority = priority

        _data.data(id).MainColor = col

        '種類設定
        _data.data(id).PartsType = TYPE_PICTURE

        '中心座標
        _data.data(id).X = _data.screenW / 2
        ' The new picture part is centred on the canvas, for example (320, 240) on a 640x480
        ' screen, with DrawType 1.
        _data.data(id).Y = _data.screenH / 2

        _data.data(id).DrawType = 1

        'フォーム上のデータをリロード
        setFormData(id)

        'ファイル名表示
        txtFileName.Text = _com.getRelativeFilePath(fname, _data.sozai_path)

        ' The chosen path is used here only to show its path relative to the materials folder in
        ' txtFileName.
        mCursor.mCursor_Set(Cursors.Default)

        '3D操作画面があれば閉じさせる
        close_frm3d()

        _com.save_f = True

    End Sub

    'テキストを使う（種類）
    Private Sub chkText_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkText.CheckedChanged

        Dim id As Integer = listParts.SelectedIndex
        If id < 0 Then
            Exit Sub
        End If
        If formEnable = False Then
            Exit Sub
        End If


        ' Clicking the checkbox on a part that is already text only reloads the form from the
        ' unchanged part, without rebuilding it.
        If _data.data(id).PartsType = TYPE_TEXT Then
            setFormData(id)

            Exit Sub
        End If


        ' Both branches assign DEF_TEXT_COLOR, so a converted part always starts with that colour.
        Dim col As Color = _data.data(id).MainColor

        If _data.data(id).PartsType = TYPE_NONE Then
            col = DEF_TEXT_COLOR
        Else
            col = DEF_TEXT_COLOR
        End If

        ' As with pictures, only Name and Priority carry over to the fresh stData.
        Dim priority As Integer = _data.data(id).Priority
        _data.data(id).Dispose()
        _data.data(id) = New _data.stData(_data.data(id).Name)
        _data.data(id).Priority = priority
        _data.data(id).MainColor = col

        _data.data(id).PartsType = TYPE_TEXT

        'テキストのデフォルト値
        '中心座標
        _data.data(id).X = _data.screenW / 2
        _data.data(id).Y = _data.screenH / 2
        ' The text part is centred on the canvas with DrawType 1 and gets the placeholder name
        ' "新規テキスト" followed by its index.
        _data.data(id).DrawType = 1


        'フォーム上のデータをリロード
        setFormData(id)

        'テキストの反映
        createWorkBitmap(id)

        'ファイル名表示
        txtFileName.Text = "新規テキスト" & id.ToString

        setMainPicture()

        '3D操作画面があれば閉じさせる
        close_frm3d()

        _com.save_f = True

    End Sub

    '3D
    Private Sub chk3d_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk3d.CheckedChanged

        ' Unlike the picture and text handlers, this one leaves the canvas unredrawn and opens the
        ' 3D editing form instead.
        Dim id As Integer = listParts.SelectedIndex
        If id < 0 Then
            Exit Sub
        End If
        If formEnable = False Then
            Exit Sub
        End If


        ' A part that is already 3D keeps its data and only gets the 3D form shown again.
        If Not _data.data(id).PartsType = TYPE_3D Then
            Dim col As Color = _data.data(id).MainColor

            If _data.data(id).PartsType = TYPE_NONE Then
                col = DEF_3D_COLOR
            Else
                col = DEF_3D_COLOR
            End If

            Dim priority As Integer = _data.data(id).Priority
            _data.data(id).Dispose()
            _data.data(id) = New _data.stData(_data.data(id).Name)
            _data.data(id).Priority = priority

            _data.data(id).PartsType = TYPE_3D

            ' A new 3D part gets the default colour through DrawColor, with chkDrawColor on,
            ' rather than through MainColor.
            _data.data(id).DrawColor = col
            _data.data(id).chkDrawColor = True

        End If

        show_frm3d()

        setFormData(id)

        ' setFormEnable runs after setFormData so the enabled controls match the new 3D type.
        setFormEnable()

        _com.save_f = True

    End Sub

    'メモ
    Private Sub txtMemo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.TextChanged

        ' Commas are removed from the memo as it is typed.
        Dim id As Integer = listParts.SelectedIndex
        If id < 0 Then
            Exit Sub
        End If
        If formEnable = False Then
            Exit Sub
        End If

        ' Writing the cleaned text back into txtMemo fires TextChanged again, and clearing
        ' formEnable makes that nested call exit early.
        formEnable = False
        _data.data(id).Memo = txtMemo.Text.Replace(",", "")
        txtMemo.Text = _data.data(id).Memo
        formEnable = True

        _com.save_f = True

    End Sub

    ''' <summary>
    ''' Enables the parameter group only when a part is selected. A multi-selection disables the
    ''' per-part controls (order buttons, priority, type checkboxes, font, edit, file name and part
    ''' name) and leaves the shared ones as they were.
    ''' </summary>
    Public Sub setFormEnable()


        ' With nothing selected the whole parameter group is disabled and nothing else changes.
        If listParts.SelectedIndex < 0 Then
            gpParam.Enabled = False
            Exit Sub
        Else
            gpParam.Enabled = True
        End If

        If listParts.SelectedIndices.Count >= 2 Then

            btnUp.Enabled = False
            btnDown.Enabled = False
            gpPriority.Enabled = False
            chkPicture.Enabled = False
            chkText.Enabled = False
            chk3d.Enabled = False
            btnFont.Enabled = False
            btnEdit.Enabled = False
            txtFileName.Enabled = False
            txtName.Enabled = False

        Else

            Dim id As Integer = listParts.SelectedIndex

            ' A single selection first applies the per-type enable rules, then re-enables the
            ' order, priority and type controls, which a previous multi-selection may have
            ' disabled.
            setFormEnable_Param(id)

            btnUp.Enabled = True
            btnDown.Enabled = True
            gpPriority.Enabled = True
            chkPicture.Enabled = True
            chkText.Enabled = True
            chk3d.Enabled = True


            ' Updates the texture size display from the selected part's bitmap.
            setTexSize(_data.data(id).bmp)

        End If

    End Sub

    'パーツ選択時に、項目のDisable制御を行う
    Public Sub setFormEnable_Param(ByVal id As Integer)


        ' Sets the type checkboxes and the enabled state of each parameter control from the part's
        ' type; an index below 0 is treated as TYPE_NONE.
        Dim partstype As Integer

        If id < 0 Then
            partstype = TYPE_NONE
        Else
            partstype = _data.data(id).PartsType
        End If

        ' Setting the type checkboxes raises their CheckedChanged events, and clearing formEnable
        ' makes those handlers exit instead of converting the part.
        formEnable = False

        If partstype = TYPE_NONE Then

            chkPicture.Checked = False
            chkText.Checked = False
            chk3d.Checked = False

            btnEdit.Enabled = False
            btnFont.Enabled = False
            numX.Enabled = False
            numY.Enabled = False
            numZ.Enabled = False
            numAngleX.Enabled = False
            numAngleY.Enabled = False
            numAngleZ.Enabled = False
            numPartsZoomX.Enabled = False
            numPartsZoomY.Enabled = False
            numPartsZoomZ.Enabled = False
            numDivW.Enabled = False
            numDivH.Enabled = False
            numDivNo.Enabled = False
            numA.Enabled = False
            btnMainColor.Enabled = False
            chkMainColor.Enabled = False
            btnDrawColor.Enabled = False
            chkDrawColor.Enabled = False
            btnTransparent.Enabled = False
            chkTransparent.Enabled = False
            cmbDrawPos.Enabled = False
            cmbFilter.Enabled = False
            cmbTurn.Enabled = False
            cmbMask.Enabled = False
            cmbVisible.Enabled = False

            txtFileName.Enabled = False
            txtName.Enabled = False

        ElseIf partstype = TYPE_PICTURE Then

            chkPicture.Checked = True
            chkText.Checked = False
            chk3d.Checked = False

            btnEdit.Enabled = True
            btnFont.Enabled = False
            numX.Enabled = True
            numY.Enabled = True
            numZ.Enabled = False
            numX.DecimalPlaces = 0
            numY.DecimalPlaces = 0
            numZ.DecimalPlaces = 0

            numAngleX.Enabled = True
            numAngleY.Enabled = False
            numAngleZ.Enabled = False
            numPartsZoomX.Enabled = True
            numPartsZoomY.Enabled = True
            numPartsZoomZ.Enabled = False

            numDivW.Enabled = True
            numDivH.Enabled = True
            numDivNo.Enabled = True

            numA.Enabled = True
            btnMainColor.Enabled = True
            chkMainColor.Enabled = True
            btnDrawColor.Enabled = True
            chkDrawColor.Enabled = True
            btnTransparent.Enabled = True
            chkTransparent.Enabled = True

            cmbDrawPos.Enabled = True
            cmbFilter.Enabled = True
            cmbTurn.Enabled = True
            cmbMask.Enabled = True
            cmbVisible.Enabled = True

            txtFileName.Enabled = True
            txtName.Enabled = True


        ElseIf partstype = TYPE_TEXT Then

            chkPicture.Checked = False
            chkText.Checked = True
            chk3d.Checked = False

            btnEdit.Enabled = False
            btnFont.Enabled = True
            numX.Enabled = True
            numY.Enabled = True
            numZ.Enabled = False
            numX.DecimalPlaces = 0
            numY.DecimalPlaces = 0
            numZ.DecimalPlaces = 0

            numAngleX.Enabled = True
            numAngleY.Enabled = False
            numAngleZ.Enabled = False
            numPartsZoomX.Enabled = True
            numPartsZoomY.Enabled = True
            numPartsZoomZ.Enabled = False

            numDivW.Enabled = True
            numDivH.Enabled = True
            numDivNo.Enabled = True

            numA.Enabled = True
            btnMainColor.Enabled = True
            chkMainColor.Enabled = True
            btnDrawColor.Enabled = True
            chkDrawColor.Enabled = True
            btnTransparent.Enabled = True
            chkTransparent.Enabled = True

            cmbDrawPos.Enabled = True
            cmbFilter.Enabled = True
            cmbTurn.Enabled = True
            cmbMask.Enabled = True
            cmbVisible.Enabled = True

            txtFileName.Enabled = True
            txtName.Enabled = True

        ElseIf partstype = TYPE_3D Then

            ' Both branches check only chk3d, whether or not a plate texture is attached.
            If _data.data(id).plateTexture Is Nothing Then

                chkPicture.Checked = False
                chkText.Checked = False
                chk3d.Checked = True

            Else
                '3Dだが、画像も登録されている

                chkPicture.Checked = False
                chkText.Checked = False
                chk3d.Checked = True


            End If

            btnEdit.Enabled = False
            btnFont.Enabled = False
            numX.Enabled = True
            numY.Enabled = True
            numZ.Enabled = True
            ' 3D parts use three decimal places for position and enable all three axes of
            ' position, angle and zoom.
            numX.DecimalPlaces = 3
            numY.DecimalPlaces = 3
            numZ.DecimalPlaces = 3


            numAngleX.Enabled = True
            numAngleY.Enabled = True
            numAngleZ.Enabled = True

            numPartsZoomX.Enabled = True
            numPartsZoomY.Enabled = True
            numPartsZoomZ.Enabled = True


            ' Alpha, transparency and draw order are disabled for every 3D part.
            numA.Enabled = False
            btnTransparent.Enabled = False
            chkTransparent.Enabled = False
            cmbDrawPos.Enabled = False


            ' tempModelType decides the rest. Values 2 and 3 disable division, colours, filter and
            ' mask; 1 enables only the draw colour; any other value enables all of them.
            If _data.data(id).tempModelType = 2 Then

                numDivW.Enabled = False
                numDivH.Enabled = False
                numDivNo.Enabled = False

                btnMainColor.Enabled = False
                chkMainColor.Enabled = False
                btnDrawColor.Enabled = False
                chkDrawColor.Enabled = False
                cmbFilter.Enabled = False
                cmbMask.Enabled = False

            ElseIf _data.data(id).tempModelType = 1 Then

                numDivW.Enabled = False
                numDivH.Enabled = False
                numDivNo.Enabled = False

                btnMainColor.Enabled = False
                chkMainColor.Enabled = False
                btnDrawColor.Enabled = True
                chkDrawColor.Enabled = True
                cmbFilter.Enabled = False
                cmbMask.Enabled = False

            ElseIf _data.data(id).tempModelType = 3 Then

                numDivW.Enabled = False
                numDivH.Enabled = False
                numDivNo.Enabled = False

                btnMainColor.Enabled = False
                chkMainColor.Enabled = False
                btnDrawColor.Enabled = False
                chkDrawColor.Enabled = False
                cmbFilter.Enabled = False
                cmbMask.Enabled = False

            Else

                numDivW.Enabled = True
                numDivH.Enabled = True
                numDivNo.Enabled = True

                btnMainColor.Enabled = True
                chkMainColor.Enabled = True
                btnDrawColor.Enabled = True
                chkDrawColor.Enabled = True
                cmbFilter.Enabled = True
                cmbMask.Enabled = True
            End If

            cmbTurn.Enabled = False
            cmbVisible.Enabled = True

            txtFileName.Enabled = False
            txtName.Enabled = True

        End If


        ' An unrecognised part type leaves every control as it was; only formEnable is cleared and
        ' then set again.
        formEnable = True

    End Sub

    'チェックしている種類（パーツタイプ）を1つ返す
    Public Function getChkParam() As Integer


        ' The checks run in order 3D, then text, then picture, so when several boxes are ticked
        ' the last match wins. With text and picture both ticked the result is TYPE_PICTURE; with
        ' none ticked it is TYPE_NONE.
        Dim ptype As Integer = TYPE_NONE

        If chk3d.Checked Then
            ptype = TYPE_3D
        End If
        If chkText.Checked Then
            ptype = TYPE_TEXT
        End If
        If chkPicture.Checked Then
            ptype = TYPE_PICTURE
        End If

        Return ptype

    End Function


    ''' <summary>
    ''' Only the four known type constants are written. Any other value, or an index below 0, leaves
    ''' the part unchanged.
    ''' </summary>
    Public Sub setPartsType(ByVal id As Integer, ByVal type As Integer)

        If id < 0 Then
            Exit Sub
        End If

        With _data.data(id)

            If type = TYPE_NONE Then
                .PartsType = TYPE_NONE
            ElseIf type = TYPE_PICTURE Then
                .PartsType = TYPE_PICTURE
            ElseIf type = TYPE_TEXT Then
                .PartsType = TYPE_TEXT
            ElseIf type = TYPE_3D Then
                .PartsType = TYPE_3D
            End If

        End With

    End Sub


    '3D操作画面
    Public Sub show_frm3d()
        ' A form that has not been created is shown next to the main form; one that already exists
        ' is only brought to the front.
        If frm3d.Created = False Then

            showForm_Left(frm3d, Me)

        Else
            frm3d.Activate()
        End If
    End Sub


    Public Sub close_frm3d()
        ' Closing only happens when the 3D form exists, so calling this with no 3D form open does
        ' nothing.
        If frm3d.Created = True Then
            frm3d.Close()
        End If
    End Sub

    'プレビュー画面設定
    Private Sub サブ画面表示ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles サブ画面表示ToolStripMenuItem.Click
        ' Shows the preview form beside the main form and activates it.
        showForm_Left(frmPreview, Me)

        frmPreview.Activate()
    End Sub

    'パーツがない旨のメッセージ
    Public Sub msg_PartsIsNothing()
        MsgBox("パーツがありません")
    End Sub

    'アニメーション保存
    Private Sub アニメToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles アニメToolStripMenuItem.Click

        'パーツがない場合動作しない
        If _data.data Is Nothing Then
            msg_PartsIsNothing()
            Exit Sub
        End If

        ' The reload timer's state is saved so the timer can be restored after the dialog;
        ' tickDraw is always turned back on.
        Dim re As Boolean = tickReload.Enabled

        tickReload.Enabled = False
        tickDraw.Enabled = False


        '描画終了
        form_close()
        ' Drawing is ended and the main form hidden before the modal animation form opens.
        ' ShowDialog blocks until that form closes, after which the timers are restored.
        Me.Visible = False

        'フォーム表示
        frmAnime.ShowDialog()


        tickDraw.Enabled = True
        tickReload.Enabled = re


        _com.save_f = True

    End Sub

    Private Sub pnlMain_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles btnColor_Draw.Paint

    End Sub
End Class
