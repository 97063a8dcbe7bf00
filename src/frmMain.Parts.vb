' Keeps a list of parts in listParts and a matching array of part records in _data.data, where row
' i of the list names element i of the array. Adding, copying and deleting parts resize that
' array. The same operations keep the list rows, the Priority values and the parts_no references
' in frmAnime_m.anime in step, then refresh the form through setFormData, setMainPicture and
' setFormEnable. Loading an image fills a part's source bitmap from a file; when that fails,
' createTextBitmap renders the part's FileName as text instead, and createWorkBitmap runs after
' either path. Edit handlers write the primary selected part from its control, then apply the same
' change to the other selected rows. The flags formEnable and listParts_enable stop these handlers
' from reacting while code itself sets control values or changes the list.
Option Explicit On
Imports System.IO
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports System.Drawing.Text
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '■ファイル関係
    '*******************************************************************************
    '   機能：指定パーツを読み込む
    '  引数：id ; 指定パーツ
    '      : file ; 画像ファイルのパス
    '*******************************************************************************
    Public Sub load_Picture(ByVal id As Integer, ByVal file As String)
        ' Resolved path: the given file when it exists as given, otherwise the same name taken
        ' relative to _data.sozai_path.
        Dim path As String
        ' Both objects start as Nothing so the Finally block can tell whether each was ever
        ' created.
        Dim fs As FileStream = Nothing
        Dim bmp_src As Bitmap = Nothing

        ' A negative id means no part, so nothing is loaded, and the exit happens before the timer
        ' is touched.
        If (id < 0) Then
            Exit Sub
        End If
        ' The timer stays off for the whole load, including the fallback path, and is switched
        ' back on at the end.
        Call _com.setTimerEnable(False)

        Try
            ' FileName is stored before any check so that, on failure, createTextBitmap can render
            ' this same string as the part's text.
            _data.data(id).FileName = file
            ' An empty name takes the same catch branch as a missing file. createTextBitmap then
            ' sees the empty FileName, disposes the part's bitmaps, clears UpdateTime and draws
            ' nothing.
            If (file = "") Then
                Throw New System.IO.FileNotFoundException
            End If
            ' Example: "a.png" that does not exist relative to the current directory is opened as
            ' sozai_path & "\a.png"; an existing absolute path is used unchanged.
            If IO.File.Exists(file) Then
                path = file
            Else
                path = _data.sozai_path & "\" & file
            End If
            'ストリーム作成
            fs = New FileStream(path, FileMode.Open, FileAccess.Read)
            'Bitmap作成
            bmp_src = CType(Image.FromStream(fs), Bitmap)
            'ストリームとりあえず閉じる
            fs.Close()
            fs.Dispose()
            ' The stream is set to Nothing once closed so the Finally block does not close it a
            ' second time.
            fs = Nothing
            'frmDataに転送
            With _data.data(id)
                'ファイル更新時間
                .UpdateTime = CStr(IO.File.GetLastWriteTime(path))
                'Bitmap転送
                Call mBitmap.mBitmap_ToFormat32bppArgb_g(.bmp_src, bmp_src)
            End With

        Catch ex As OutOfMemoryException
            ' Each failure branch falls back to a text part through createTextBitmap. Only the two
            ' memory errors and the general case show a message; a missing file or directory falls
            ' back silently.
            MsgBox("メモリが不足しています")
            Call createTextBitmap(id) 'mod 2.4.1.0 ;
        Catch ex As OutOfVideoMemoryException
            MsgBox("グラフィックメモリが不足しています")
            Call createTextBitmap(id) 'mod 2.4.1.0 ;
        Catch ex As FileNotFoundException
            Call createTextBitmap(id)
        Catch ex As DirectoryNotFoundException
            Call createTextBitmap(id)
        Catch ex As Exception
            MsgBox("画像の読み込みに失敗しました")
            Call createTextBitmap(id)
        Finally
            ' The locally decoded bitmap is always disposed here after being handed to
            ' mBitmap_ToFormat32bppArgb_g. The stream is closed only if an exception left it open.
            ' After the Try, createWorkBitmap runs on both the success and the fallback path.
            If (bmp_src IsNot Nothing) Then
                bmp_src.Dispose()
            End If
            If (fs IsNot Nothing) Then
                fs.Close()
            End If
        End Try

        '作業用画像作成 'add 2.4.1.0 ;
        Call createWorkBitmap(id)
        'タイマー有効 'add 2.2.2.0 ;
        Call _com.setTimerEnable(True)
    End Sub

    '*******************************************************************************
    '   機能：テクスチャサイズ表示
    '  引数：bmp ; 対象画像
    '*******************************************************************************
    Private Sub setTexSize(ByRef bmp As Bitmap)
        Dim s As String

        ' Example: a 256 by 128 bitmap shows "256 x 128"; no bitmap shows "--".
        If (bmp Is Nothing) Then
            s = "--"
        Else
            s = CStr(bmp.Width) & " x " & CStr(bmp.Height)
        End If
        lblTexSize.Text = s
    End Sub

    '*******************************************************************************
    '   機能：テキストパーツ作成
    '  引数：id ; パーツIndex
    '*******************************************************************************
    Private Sub createTextBitmap(ByVal id As Integer)
        Dim font As System.Drawing.Font
        Dim g As Graphics
        Dim brush As Brush
        Dim s As SizeF
        Dim w As Integer
        Dim h As Integer

        ' All three images of the part are disposed first, so a failed load never leaves the
        ' previous picture or sprite attached to the part.
        With _data.data(id)
            'Bitmap破棄
            If (.bmp IsNot Nothing) Then
                .bmp.Dispose()
                .bmp = Nothing
            End If
            If (.bmp_src IsNot Nothing) Then
                .bmp_src.Dispose()
                .bmp_src = Nothing
            End If
            If (.spr IsNot Nothing) Then
                .spr.dispose()
                .spr = Nothing
            End If

            ' With an empty FileName there is no text to draw, so the part is left with no bitmap
            ' at all and its PartsType is not changed.
            If (.FileName = "") Then
                .UpdateTime = ""
                Exit Sub
            End If

            .UpdateTime = ""
            ' A part whose image could not be loaded becomes a text part whose caption is its
            ' FileName.
            .PartsType = TYPE_TEXT

            'サイズを取得
            measure_g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            ' The caption is measured on the shared measure_g with antialiased rendering, using
            ' the font returned by getFont for this part.
            font = getFont(id)
            s = measure_g.MeasureString(.FileName, font)
            ' CInt rounds the measured sizes to the nearest integer, with .5 going to the even
            ' neighbour.
            w = CInt(s.Width)
            h = CInt(s.Height)
            'もしwidthが奇数ならば偶数に修正
            If (w Mod 2 = 1) Then
                w += 1
            End If
            'もしheightが奇数ならば偶数に修正
            If (h Mod 2 = 1) Then
                h += 1
            End If

            'Bitmap作成
            .bmp_src = New Bitmap(w, h, Imaging.PixelFormat.Format32bppArgb)
            'テクスチャ作成
            g = System.Drawing.Graphics.FromImage(.bmp_src)
            ' The canvas is cleared to transparent before the black text is drawn at the top-left
            ' corner, so pixels outside the glyphs keep zero alpha.
            g.Clear(Color.Transparent)
            brush = New SolidBrush(Color.Black)
            g.DrawString(.FileName, getFont(id), brush, 0, 0)
            ' The finished image stays in .bmp_src; load_Picture builds the working image from it
            ' right after this returns.
            g.Dispose()
            brush.Dispose()
        End With
    End Sub

    '■パーツ追加
    '*******************************************************************************
    '   機能：パーツ追加ボタンクリック処理
    '*******************************************************************************
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Every add through the button marks the data as changed with save_f.
        Call parts_add()
        save_f = True
    End Sub
    Private Sub parts_add()
        Dim id As Integer

        'パーツID
        If (_data.data Is Nothing) Then
            ' With no parts yet the array is Nothing, so the new part gets index 0; otherwise it
            ' is appended at the current length.
            id = 0
        Else
            id = _data.data.Length
        End If
        'データ数+1のパス情報を格納する配列を作成
        ReDim Preserve _data.data(id)
        'データ初期化 'mod 2.3.1.0 ;
        _data.data(id) = New _data.stData("新規パーツ" & id)
        ' The new part's Priority equals its own index, e.g. 3 when three parts already exist,
        ' before priority_sort rebuilds the draw order.
        _data.data(id).Priority = _data.data.Length - 1
        Call priority_sort()
        'データ追加
        listParts.Items.Add(_data.data(id).Name)

        ' The row is added before it is selected. setListParts_Index selects it with the change
        ' handler suppressed, so setFormData and setFormEnable fill the controls directly
        ' afterwards.
        Call setListParts_Index(id)

        'データセット
        Call setFormData(id)
        'フォームコントロール制御
        Call setFormEnable()

        ' The 3D window is opened only when the new record's PartsType, as set by the stData
        ' constructor, is TYPE_3D; otherwise it is closed.
        If _data.data(id).PartsType = TYPE_3D Then
            Call show_frm3d()
        Else
            close_frm3d()
        End If
    End Sub

    '■パーツコピー追加
    '*******************************************************************************
    '   機能：パーツコピー追加ボタンクリック処理
    '*******************************************************************************
    Private Sub btnCopyAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyAdd.Click
        Call parts_copyadd()
        save_f = True
    End Sub
    Private Sub parts_copyadd()
        Dim i As Integer
        Dim start_id As Integer
        Dim index() As Integer

        ' Copying needs at least one selected row and an existing array.
        If (listParts.SelectedIndex < 0 OrElse _data.data Is Nothing) Then
            Exit Sub
        End If
        Call mCursor.mCursor_Set(Cursors.WaitCursor)
        Call _com.setTimerEnable(False)

        '選択メニューを配列に格納　mod 2.0.4.0 ;
        index = getSelected_ids()
        ' start_id is the first index the copies will occupy. Each call to parts_copyadd_sub
        ' appends one element, so copies land at start_id, start_id + 1 and so on, in selection
        ' order.
        start_id = _data.data.Length
        For i = 0 To index.Length - 1
            Call parts_copyadd_sub(index(i), start_id)
        Next
        ' Copies carry their source Priority shifted by start_id, so priority_resort renumbers all
        ' parts to consecutive values from 0.
        Call priority_resort()

        '一旦全選解除する 'mod 2.1.4.0 ;
        listParts_enable = False
        ' The selection is cleared and each new row selected in turn while listParts_enable is
        ' False. In a multi-selection list, setting SelectedIndex adds a row, so the copies end up
        ' selected without the change handler running at each step.
        listParts.SelectedIndex = -1
        '追加したパーツを選択 'mod 2.0.4.0 ;
        For i = start_id To _data.data.Length - 1
            listParts.SelectedIndex = i
        Next
        listParts_enable = True

        ' The form shows the first copy's data, and the preview is redrawn once for the whole
        ' batch.
        Call setFormData(start_id)
        Call setMainPicture()   'mod 2.1.3.0 ;
        Call setFormEnable()

        Call _com.setTimerEnable(True)
    End Sub
    '*******************************************************************************
    '   機能：プライオリティ再設定
    '*******************************************************************************
    Private Sub priority_resort()
        Dim i As Integer

        ' With no parts there is nothing to renumber.
        If (_data.data IsNot Nothing) Then
            Call priority_sort()
            ' Each part listed at position i of drawPriority receives Priority i, so values such
            ' as 0, 3, 5 become 0, 1, 2. Sorting again refreshes drawPriority for the new values.
            For i = 0 To _data.drawPriority.Length - 1
                _data.data(_data.drawPriority(i)).Priority = i
            Next
            Call priority_sort()
        End If
    End Sub
    '*******************************************************************************
    '   機能：パーツコピー追加サブルーチン
    '  引数：copy_id ;
    '      ：start_id ;
    '*******************************************************************************
    Private Sub parts_copyadd_sub(ByVal copy_id As Integer, ByVal start_id As Integer)
        Dim s As String
        Dim s2 As String
        Dim index As Integer
        Dim id As Integer
        Dim num As Integer

        'パーツID
        id = _data.data.Length
        'データ数+1のパス情報を格納する配列を作成
        ReDim Preserve _data.data(id)
        'データ初期化 'mod 2.3.1.0 ;
        Select Case copy_id
            ' A negative copy_id creates a fresh part in place of a copy.
            Case Is < 0     '追加で選択が未選択の場合、新規パーツ
                'add 2.2.2.0 ;
                _data.data(id) = New _data.stData("新規パーツ" & id)
            Case Else   '追加でパーツを選択している状態なら、選択されているパーツのデータをコピー
                _data.data(id) = _data.data(copy_id).clone(False)
                'パーツ名が重複しないようにする
                index = (_data.data(id).Name).LastIndexOf("_")
                ' The text before the last underscore is kept only when the part after it is
                ' numeric, and the list's row count, which is the new part's index while list and
                ' array stay in step, becomes the suffix. Example with 4 rows: "arm_2" becomes
                ' "arm_4", "arm_left" becomes "arm_left_4" and "arm" becomes "arm_4".
                If (0 <= index) Then
                    s = (_data.data(id).Name).Substring(index + 1)
                    Try
                        ' CInt serves as the numeric test here: text such as "left" throws and
                        ' sends control to the Catch branch.
                        num = CInt(s)
                        s2 = (_data.data(id).Name).Substring(0, index) & "_" & listParts.Items.Count
                    Catch ex As Exception
                        s2 = (_data.data(id).Name) & "_" & listParts.Items.Count
                    End Try
                Else
                    s2 = (_data.data(id).Name) & "_" & listParts.Items.Count
                End If
                _data.data(id).Name = s2

                'コピーしてパーツデータをセットするときはテキストパーツも読み込む 'add 2.3.0.0 ;
                Call parts_load_sub(id)
        End Select
        ' Start_id is added to whatever Priority the record holds, e.g. source priority 2 with
        ' start_id 5 gives 7. This keeps copies in their relative order until priority_resort
        ' renumbers everything.
        _data.data(id).Priority += start_id

        'データ追加
        listParts.Items.Add(_data.data(id).Name)

    End Sub

    '*******************************************************************************
    '   機能：listPartsクリック処理
    '  備考：右クリックで選択を解除する
    '        MSDNで参照されている方と同じように使用してください
    '        http://msdn.microsoft.com/ja-jp/library/system.windows.forms.listbox.selectedindex%28v=vs.71%29.aspx
    '*******************************************************************************
    Private Sub listParts_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles listParts.MouseDown
        ' A right-button press clears the whole selection, and the change handler then shows the
        ' empty state.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            listParts.SelectedIndex = -1
        End If
    End Sub

    '*******************************************************************************
    '   機能：listpartsSelectIndexChanged
    '  備考：
    '        ここでパーツのデータをセット、メイン画面の更新を行う
    '*******************************************************************************
    Private Sub listParts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listParts.SelectedIndexChanged
        Dim index As Integer

        'リストボックスへの動的代入中にこの処理がかかると例外に飛ぶため、該当処理中を判定する 'mod 1.1.0.0 ;
        If (listParts_enable = False) Then
            Exit Sub
        End If

        index = listParts.SelectedIndex
        ' With nothing selected, only the preview and control enabling are refreshed, and no part
        ' data is written to the controls.
        If (index < 0) Then
            Call setMainPicture()
            Call setFormEnable()
            Exit Sub
        End If

        '■フォームへのデータセット
        Call setFormData(index)
        Call setMainPicture()
        'フォームコントロール制御
        Call setFormEnable()

        'add 2.2.2.0 ;
        If (_data.data(index).PartsType = TYPE_3D) Then
            ' A 3D part without a file opens the 3D window. A 3D part with a file only updates
            ' that window, and only when it already exists: checking the backing field m_frm3d,
            ' not frm3d, avoids creating the default instance just to update it.
            If (_data.data(index).FileName = "") Then
                Call show_frm3d()
            Else
                If (My.Forms.m_frm3d IsNot Nothing) Then
                    Call My.Forms.frm3d.setForm(index)
                End If
            End If
        Else
            Call close_frm3d()
        End If
    End Sub

    '*******************************************************************************
    '   機能：フォームへデータセット
    '  引数：id ; パーツインデックス
    '*******************************************************************************
    Public Sub setFormData(ByVal id As Integer)
        ' formEnable is False while the controls are filled, so their change handlers neither
        ' write the values back nor pass them on to other selected parts.
        formEnable = False
        With _data.data(id)
            txtName.Text = .Name
            txtFileName.Text = .FileName
            ' NumericUpDown.Value throws when given a value outside Minimum..Maximum, so stored
            ' values must stay inside each control's range.
            numX.Value = CDec(.X)
            numY.Value = CDec(.Y)
            numZ.Value = CDec(.Z)
            numA.Value = CDec(.A)
            numAngleX.Value = CDec(.AngleX)
            numAngleY.Value = CDec(.AngleY)
            numAngleZ.Value = CDec(.AngleZ)
            numPartsZoomX.Value = CDec(.ZoomX)
            numPartsZoomY.Value = CDec(.ZoomY)
            numPartsZoomZ.Value = CDec(.ZoomZ)
            Call setTxtPriority(.Priority)
            chkMainColor.Checked = .chkMainColor
            lblMainColor.BackColor = .MainColor
            chkDrawColor.Checked = .chkDrawColor
            lblDrawColor.BackColor = .DrawColor
            chkTransparent.Checked = .chkTransparent
            lblTransparent.BackColor = .Transparent
            ' The stored filter is mapped to a combo row through getFilterIndex and the mask
            ' through link_mask.getSubId; the other combo boxes take the stored value directly as
            ' the row index.
            cmbFilter.SelectedIndex = CInt(getFilterIndex(CType(.Filter, TextureFilter)))
            cmbDrawPos.SelectedIndex = .DrawType
            cmbTurn.SelectedIndex = .Turn
            cmbMask.SelectedIndex = link_mask.getSubId(.Mask)        'mod 2.0.4.0 ;
            cmbVisible.SelectedIndex = .visible
            numDivW.Value = CDec(.DivW)
            numDivH.Value = CDec(.DivH)
            numDivNo.Value = CDec(.DivNo)
            txtMemo.Text = .Memo

            ' setFormEnable_Param receives the part index, so which parameter controls are enabled
            ' can differ per part.
            Call setFormEnable_Param(id)        'add 2.1.2.0 ;

        End With
        formEnable = True
    End Sub

    '*******************************************************************************
    '   機能：リストボックスへパーツ名一覧をセット
    '*******************************************************************************
    Private Sub setListParts()
        ' Rebuilds every row from the part names in array order, so row i names part i; without
        ' data the list is left as it is.
        If (_data.data Is Nothing) Then Exit Sub
        listParts.Items.Clear()
        For i As Integer = 0 To _data.data.Length - 1
            listParts.Items.Add(_data.data(i).Name)
        Next
    End Sub
    Private Sub setListParts_Index(ByVal index As Integer)
        ' Setting -1 first clears any multi-selection, leaving only index selected, and both
        ' changes happen with the change handler suppressed.
        listParts_enable = False
        listParts.SelectedIndex = -1
        listParts.SelectedIndex = index
        listParts_enable = True
    End Sub
    Private Sub setListParts_Item(ByVal index As Integer, ByVal name As String)
        ' The flag is lowered around the replacement so any selection event it raises is ignored
        ' by listParts_SelectedIndexChanged.
        listParts_enable = False
        listParts.Items.Item(index) = name
        listParts_enable = True
    End Sub
    '■パーツ削除
    '*******************************************************************************
    '   機能：パーツ削除処理
    '*******************************************************************************
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Call parts_delete()
        save_f = True
    End Sub
    Private Sub parts_delete()
        Dim i As Integer
        Dim ary_tmp() As _data.stData
        Dim msg As String
        Dim ids() As Integer

        ' Deletion needs a selected row.
        If (listParts.SelectedIndex < 0) Then
            Exit Sub
        End If

        '　insert 1.1.2.0 ;
        '選択されているパーツをすべて削除対象とする
        ids = getSelected_ids()

        '警告メッセージ作成 'mod 2.1.1.0 ;
        If (ids.Length > 1) Then
            ' Several selected parts get a generic warning; for a single part, mMSG_DELETE_ONE
            ' builds the message from the selected row's text.
            msg = "選択したパーツを全て削除します"
        Else
            msg = mMSG.mMSG_DELETE_ONE(CStr(listParts.SelectedItem))
        End If
        '確認メッセージ表示
        If (MsgBox(msg, MsgBoxStyle.YesNo) <> MsgBoxResult.Yes) Then
            Exit Sub
        End If
        'カーソル変更 'add 2.0.4.0 ;
        Call mCursor.mCursor_Set(Cursors.WaitCursor)

        'データ数-削除数のパス情報を格納する配列を作成
        ReDim ary_tmp(listParts.Items.Count - ids.Length - 1)

        'リストボックスから該当データを削除
        listParts_enable = False
        ' Walking ids backwards removes higher rows before lower ones when ids is ascending. With
        ' ids 1 and 3, row 3 goes first, so index 1 still points at the intended row.
        For i = ids.Length - 1 To 0 Step -1     '後ろから消す
            Call listParts.Items.RemoveAt(ids(i))
        Next
        listParts_enable = True
        ' ary_tmp is filled from its end while the old array is walked from its end, so kept parts
        ' keep their order. With parts 0 to 4 and ids 1 and 3, parts 4, 2 and 0 land at positions
        ' 2, 1 and 0.
        Dim ary_tmp_id As Integer = ary_tmp.Length - 1
        For i = _data.data.Length - 1 To 0 Step -1
            Dim f_del As Boolean = False
            For j As Integer = 0 To ids.Length - 1
                If (i = ids(j)) Then
                    f_del = True
                End If
            Next
            If (f_del = False) Then
                'パス情報の更新
                ary_tmp(ary_tmp_id) = _data.data(i)
                ary_tmp_id -= 1
            Else
                'アニメーションの削除
                Call parts_delete_anime(i)
                _data.data(i).Dispose()
            End If
        Next
        _data.data = CType(ary_tmp.Clone(), _data.stData())

        ' Deleting every part leaves an empty array rather than Nothing, and _com.dispose_data is
        ' called in that case.
        If _data.data.Length = 0 Then
            Call _com.dispose_data()
        End If

        ' The survivors' priorities are renumbered from 0, because the deleted values leave gaps.
        Call priority_resort()
        Call priority_sort()
        Call setMainPicture()
        Call setFormEnable()

        close_frm3d()
    End Sub
    '*******************************************************************************
    '   機能：パーツ削除に伴ったアニメーションデータの更新
    '  引数：id ; 削除パーツid
    '*******************************************************************************
    Private Sub parts_delete_anime(ByVal id As Integer)
        ' Without animation data there are no references to adjust.
        If (frmAnime_m.anime Is Nothing) Then
            Exit Sub
        End If

        For i As Integer = 0 To frmAnime_m.anime.Length - 1
            'インデックスが削除されるパーツなら無効にする
            If (frmAnime_m.anime(i).parts_no = id) Then
                frmAnime_m.anime(i).parts_no = -1
                'インデックスが削除されるパーツより大きいパーツならインデックスを下げる
            ElseIf (frmAnime_m.anime(i).parts_no > id) Then
                frmAnime_m.anime(i).parts_no -= 1
            End If
        Next
    End Sub
    '*******************************************************************************
    '   機能：選択パーツのインデックス一覧を取得
    '*******************************************************************************
    Private Function getSelected_ids() As Integer()
        Dim c As Integer
        Dim r() As Integer

        c = listParts.SelectedIndices.Count 'mod 2.1.6.0 ;
        ' With no selection, c is 0 and ReDim r(-1) yields an empty array rather than Nothing, so
        ' callers can read Length safely.
        ReDim r(c - 1)
        For i As Integer = 0 To c - 1
            r(i) = listParts.SelectedIndices(i)
        Next
        Return r
    End Function
    '■パーツ情報更新
    '*******************************************************************************
    '   機能：パーツ名変更処理
    '*******************************************************************************
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        '該当パーツセット
        Dim id As Integer
        id = listParts.SelectedIndex
        If ((id >= 0) AndAlso (formEnable <> False)) Then
            ' Commas are stripped with formEnable lowered so the text assignment does not re-enter
            ' this handler, and the cleaned text goes to both the row and the record.
            If (txtName.Text.IndexOf(",") >= 0) Then
                MsgBox("パーツ名称に半角カンマを使用することはできません。")
                formEnable = False
                txtName.Text = txtName.Text.Replace(",", "")
                formEnable = True
            End If

            ' Only the primary selected part is renamed, even when several rows are selected.
            Call setListParts_Item(id, txtName.Text)
            _data.data(id).Name = txtName.Text
            save_f = True
        End If
    End Sub
    Private Sub numA_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numA.ValueChanged
        '該当パーツセット
        Dim id As Integer
        id = listParts.SelectedIndex
        If ((id >= 0) AndAlso (formEnable <> False)) Then
            ' change_num is the step from the part's stored alpha to the new control value. Each
            ' other selected part gets the same step before getA, e.g. 200 to 180 gives -20, so a
            ' part at 100 is passed to getA as 80.
            Dim change_num As Integer = CInt(numA.Value - _data.data(id).A)
            Dim a As Integer

            a = getA(CInt(numA.Value))
            ' CByte needs getA's result inside 0..255, otherwise it throws OverflowException.
            _data.data(id).A = CByte(a)
            ' insert 1.1.2.0 ;
            For i As Integer = 1 To listParts.SelectedIndices.Count - 1
                Dim picturenum As Integer = listParts.SelectedIndices(i)
                a = getA(_data.data(picturenum).A + change_num)
                _data.data(picturenum).A = CByte(a)
            Next
            Call setMainPicture()
            save_f = True
        End If
    End Sub
    Private Sub numPartsZoomX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numPartsZoomX.ValueChanged
        Dim id As Integer
        Dim rate As Single

        id = listParts.SelectedIndex
        If ((id >= 0) AndAlso (formEnable <> False)) Then
            ' rate is the ratio of the new zoom to the old one, e.g. 1.0 to 1.5 gives 1.5, and the
            ' other selected parts are multiplied by it. A non-positive old value uses 1 so there
            ' is no division by zero.
            If (_data.data(id).ZoomX <= 0) Then
                rate = 1
            Else
                rate = CSng(numPartsZoomX.Value) / _data.data(id).ZoomX
            End If
            _data.data(id).ZoomX = CSng(numPartsZoomX.Value)
            ' With chkAspect ticked, the primary part gets the same value on all three axes. The
            ' other two controls are updated with formEnable lowered so their handlers do not run
            ' again.
            If chkAspect.Checked Then
                _data.data(id).ZoomY = _data.data(id).ZoomX
                _data.data(id).ZoomZ = _data.data(id).ZoomX
                formEnable = False
                numPartsZoomY.Value = CDec(_data.data(id).ZoomY)
                numPartsZoomZ.Value = CDec(_data.data(id).ZoomZ)
                formEnable = True
            End If
            ' insert 1.1.2.0 ;
            For i As Integer = 1 To listParts.SelectedIndices.Count - 1
                Dim picturenum As Integer = listParts.SelectedIndices(i)
                ' Scaling is passed only to selected parts of the primary's kind: 3D parts follow
                ' a 3D primary, non-3D parts a non-3D primary. The aspect lock then copies X to Y
                ' and Z for every other selected part, scaled or not.
                If (_data.data(id).PartsType = TYPE_3D) Then
                    If (_data.data(picturenum).PartsType = TYPE_3D) Then
                        _data.data(picturenum).ZoomX *= rate
                    End If
                Else
                    If (_data.data(picturenum).PartsType <> TYPE_3D) Then
                        _data.data(picturenum).ZoomX *= rate
                    End If
                End If
                If chkAspect.Checked Then
                    _data.data(picturenum).ZoomY = _data.data(picturenum).ZoomX
                    _data.data(picturenum).ZoomZ = _data.data(picturenum).ZoomX
                End If
            Next
            Call setMainPicture()
            save_f = True
        End If
    End Sub

    Private Sub numPartsZoomY_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numPartsZoomY.ValueChanged
        Dim id As Integer
        Dim rate As Single

        id = listParts.SelectedIndex
        If ((id >= 0) AndAlso (formEnable <> False)) Then
            ' Same scheme as numPartsZoomX_ValueChanged, with Y as the driving axis.
            If (_data.data(id).ZoomY <= 0) Then
                rate = 1
            Else
                rate = CSng(numPartsZoomY.Value) / _data.data(id).ZoomY
            End If
            _data.data(id).ZoomY = CSng(numPartsZoomY.Value)
            If chkAspect.Checked Then
                _data.data(id).ZoomX = _data.data(id).ZoomY
                _data.data(id).ZoomZ = _data.data(id).ZoomY
                formEnable = False
                numPartsZoomX.Value = CDec(_data.data(id).ZoomX)
                numPartsZoomZ.Value = CDec(_data.data(id).ZoomZ)
                formEnable = True
            End If
            ' insert 1.1.2.0 ;
            For i As Integer = 1 To listParts.SelectedIndices.Count - 1
                Dim picturenum As Integer = listParts.SelectedIndices(i)
                If (_data.data(id).PartsType = TYPE_3D) Then
                    If (_data.data(picturenum).PartsType = TYPE_3D) Then
                        _data.data(picturenum).ZoomY *= rate
                    End If
                Else
                    If (_data.data(picturenum).PartsType <> TYPE_3D) Then
                        _data.data(picturenum).ZoomY *= rate
                    End If
                End If
                If chkAspect.Checked Then
                    _data.data(picturenum).ZoomX = _data.data(picturenum).ZoomY
                    _data.data(picturenum).ZoomZ = _data.data(picturenum).ZoomY
                End If
            Next
            Call setMainPicture()
            save_f = True
        End If
    End Sub

    Private Sub numPartsZoomZ_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numPartsZoomZ.ValueChanged
        Dim id As Integer
        Dim rate As Single

        id = listParts.SelectedIndex
        If ((id >= 0) AndAlso (formEnable <> False)) Then
            ' Same scheme as numPartsZoomX_ValueChanged, with Z as the driving axis.
            If (_data.data(id).ZoomZ <= 0) Then
                rate = 1
            Else
                rate = CSng(numPartsZoomZ.Value) / _data.data(id).ZoomZ
            End If
            _data.data(id).ZoomZ = CSng(numPartsZoomZ.Value)
            If chkAspect.Checked Then
                _data.data(id).ZoomX = _data.data(id).ZoomZ
                _data.data(id).ZoomY = _data.data(id).ZoomZ
                formEnable = False
                numPartsZoomX.Value = CDec(_data.data(id).ZoomX)
                numPartsZoomY.Value = CDec(_data.data(id).ZoomY)
                formEnable = True
            End If
            ' insert 1.1.2.0 ;
            For i As Integer = 1 To listParts.SelectedIndices.Count - 1
                Dim picturenum As Integer = listParts.SelectedIndices(i)
                If (_data.data(id).PartsType = TYPE_3D) Then
                    If (_data.data(picturenum).PartsType = TYPE_3D) Then
                        _data.data(picturenum).ZoomZ *= rate
                    End If
                Else
                    If (_data.data(picturenum).PartsType <> TYPE_3D) Then
                        _data.data(picturenum).ZoomZ *= rate
                    End If
                End If
                If chkAspect.Checked Then
                    _data.data(picturenum).ZoomX = _data.data(picturenum).ZoomZ
                    _data.data(picturenum).ZoomY = _data.data(picturenum).ZoomZ
                End If
            Next
            Call setMainPicture()
            save_f = True
        End If
    End Sub
    Private Sub chkAspect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAspect.CheckedChanged
        '選択したパーツが1つのとき、それ以外のとき
        Dim id As Integer
        id = listParts.SelectedIndex
        If ((id >= 0) AndAlso (formEnable <> False)) Then
            ' Turning the lock on copies X to Y and Z for the primary and every other selected
            ' part; turning it off changes no values.
            If chkAspect.Checked Then
                _data.data(id).ZoomY = _data.data(id).ZoomX
                _data.data(id).ZoomZ = _data.data(id).ZoomX
                formEnable = False
                numPartsZoomY.Value = numPartsZoomX.Value
                numPartsZoomZ.Value = numPartsZoomX.Value
                If listParts.SelectedIndices.Count >= 2 Then
                    For i As Integer = 1 To listParts.SelectedIndices.Count - 1
                        Dim picturenum As Integer = listParts.SelectedIndices(i)
                        _data.data(picturenum).ZoomY = _data.data(picturenum).ZoomX
                        _data.data(picturenum).ZoomZ = _data.data(picturenum).ZoomX
                    Next
                End If
                formEnable = True
            End If
        End If
    End Sub
    Private Sub btnScale_div_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScale_div.Click
        Dim id As Integer

        id = listParts.SelectedIndex
        If ((id >= 0) AndAlso (formEnable <> False)) Then

            ' Only the primary part is halved, and setFormData pushes the new values to the
            ' controls.
            With _data.data(id)
                .ZoomX /= 2
                .ZoomY /= 2
                .ZoomZ /= 2
            End With
            Call setFormData(id)
            Call setMainPicture()
            save_f = True
        End If
    End Sub

    Private Sub btnScale_mul_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScale_mul.Click
        Dim id As Integer

        id = listParts.SelectedIndex
        If ((id >= 0) AndAlso (formEnable <> False)) Then
            With _data.data(id)
                .ZoomX *= 2
                .ZoomY *= 2
                .ZoomZ *= 2
                ' Doubled values are capped at each control's Maximum so setFormData can assign
                ' them, e.g. 6 doubled against a Maximum of 10 stores 10.
                If (.ZoomX > numPartsZoomX.Maximum) Then
                    .ZoomX = numPartsZoomX.Maximum
                End If
                If (.ZoomY > numPartsZoomY.Maximum) Then
                    .ZoomY = numPartsZoomY.Maximum
                End If
                If (.ZoomZ > numPartsZoomZ.Maximum) Then
                    .ZoomZ = numPartsZoomZ.Maximum
                End If
            End With
            Call setFormData(id)
            Call setMainPicture()
            save_f = True
        End If
    End Sub
    Private Sub numDivW_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numDivW.ValueChanged
        Dim v As Single
        Dim id As Integer

        id = listParts.SelectedIndex
        If ((id >= 0) AndAlso (formEnable <> False)) Then
            v = CSng(numDivW.Value)
            With _data.data(id)
                .DivW = CInt(v)
                ' numDivNo is reloaded from .DivNo after changeTexDiv, with formEnable lowered so
                ' that handler does not run.
                .changeTexDiv()
                formEnable = False
                numDivNo.Value = CDec(.DivNo)
                formEnable = True
            End With
            ' insert 1.1.2.0 ;
            For i As Integer = 1 To listParts.SelectedIndices.Count - 1
                Dim picturenum As Integer = listParts.SelectedIndices(i)
                With _data.data(picturenum)
                    .DivW = CInt(v)
                    .changeTexDiv()
                End With
            Next
            Call setMainPicture()
            save_f = True
        End If
    End Sub
    Private Sub numDivH_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numDivH.ValueChanged
        Dim v As Single
        Dim id As Integer

        id = listParts.SelectedIndex
        If ((id >= 0) AndAlso (formEnable <> False)) Then
            v = CSng(numDivH.Value)
            ' Same as numDivW_ValueChanged, for the vertical division count.
            With _data.data(id)
                .DivH = CInt(v)
                .changeTexDiv()
                formEnable = False
                numDivNo.Value = CDec(.DivNo)
                formEnable = True
            End With
            ' insert 1.1.2.0 ;
            For i As Integer = 1 To listParts.SelectedIndices.Count - 1
                Dim picturenum As Integer = listParts.SelectedIndices(i)
                With _data.data(picturenum)
                    .DivH = CInt(v)
                    .changeTexDiv()
                End With
            Next
            Call setMainPicture()
            save_f = True
        End If
    End Sub
    Private Sub numDivNo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numDivNo.ValueChanged
        Dim v As Single
        Dim min As Integer
        Dim id As Integer

        id = listParts.SelectedIndex
        If ((id >= 0) AndAlso (formEnable <> False)) Then
            v = CSng(numDivNo.Value)
            ' min holds the bound from getDivMax. A larger input is cut to it and written back to
            ' the control, e.g. 9 with a bound of 5 stores 5.
            min = _data.data(id).getDivMax
            If (v > min) Then
                _data.data(id).DivNo = min
                formEnable = False
                numDivNo.Value = CDec(_data.data(id).DivNo)
                formEnable = True
            Else
                _data.data(id).DivNo = CInt(v)
            End If
            ' insert 1.1.2.0 ;
            For i As Integer = 1 To listParts.SelectedIndices.Count - 1
                Dim picturenum As Integer = listParts.SelectedIndices(i)
                ' Each other part is checked against its own getDivMax, so the same input can
                ' leave different parts with different DivNo values.
                _data.data(picturenum).DivNo = CInt(v)
                Dim min2 As Integer = _data.data(picturenum).getDivMax
                If (v > min2) Then
                    _data.data(picturenum).DivNo = min2
                Else
                    _data.data(picturenum).DivNo = CInt(v)
                End If
            Next
            Call setMainPicture()
            save_f = True
        End If
    End Sub
    Private Sub btnTransparent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransparent.Click
        '透過色の選択
        Dim id As Integer
        id = listParts.SelectedIndex
        If (id >= 0) Then
            Call mCursor.mCursor_Set(Cursors.WaitCursor)
            Dim cd As New ColorDialog()
            cd.Color = lblTransparent.BackColor
            ' Only OK applies the color. The primary and each other selected part get it with
            ' chkTransparent set, and createWorkBitmap rebuilds each working image.
            If cd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                _data.data(id).Transparent = cd.Color
                lblTransparent.BackColor = cd.Color
                _data.data(id).chkTransparent = True

                ' The checkbox is ticked with formEnable lowered so its own handler does not act
                ' on this change.
                formEnable = False
                chkTransparent.Checked = True
                formEnable = True

                createWorkBitmap(id) 'mod 2.3.3.0 ;
                ' insert 2.2.5.0 ;
                For i As Integer = 1 To listParts.SelectedIndices.Count - 1
                    Dim partsnum As Integer = listParts.SelectedIndices(i)
                    _data.data(partsnum).Transparent = cd.Color
                    _data.data(partsnum).chkTransparent = True
                    createWorkBitmap(partsnum)
                Next

                Call setMainPicture()
                save_f = True
            End If
        End If
    End Sub
    Private Sub btnMainColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMainColor.Click
        'メインカラーの選択
        Dim id As Integer
        id = listParts.SelectedIndex
        If (id >= 0) Then
            Call mCursor.mCursor_Set(Cursors.WaitCursor)
            Dim cd As New ColorDialog()
            cd.Color = _data.data(id).MainColor
            ' FullOpen False opens the dialog with the custom color section collapsed.
            cd.FullOpen = False     'mod 2.0.2.0 ;
            If cd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim c As Color
                c = cd.Color
                _data.data(id).MainColor = c
                lblMainColor.BackColor = c
                _data.data(id).chkMainColor = True

                formEnable = False
                chkMainColor.Checked = True
                formEnable = True

                ' updateColor runs for each changed part, the primary first, and the preview is
                ' redrawn once after the loop.
                updateColor(id) 'mod 2.3.3.0 ;
                ' insert 2.2.5.0 ;
                For i As Integer = 1 To listParts.SelectedIndices.Count - 1
                    Dim partsnum As Integer = listParts.SelectedIndices(i)
                    _data.data(partsnum).MainColor = c
                    _data.data(partsnum).chkMainColor = True
                    updateColor(partsnum)
                Next

                Call setMainPicture()
                save_f = True
            End If
        End If
    End Sub
End Class
