''' <summary>
''' Lets the user pick which header, parts and per-frame data items go into a text (CSV) export of
''' the animation, set the export options, preview the result and write it out. All state lives in
''' shared fields of frmAnimeOut_m: the *_all_Ids lists feed the left-hand item lists, the *_Ids
''' lists back the right-hand output lists, and the option fields mirror the check boxes and combos.
''' Each edit changes those fields first, then rebuilds the affected list from them and calls
''' setPreview, so the controls are redrawn from the model. The formEnable flag stays False while
''' code pushes values into controls, so change handlers do not write half-loaded state back.
''' Settings are saved and loaded as a four-line comma-separated file through save_ids and load_ids.
''' </summary>
Public Class frmAnimeOut
    ''' <summary>
    ''' Guard flag checked by the option handler and the add/delete handlers; while False, those
    ''' handlers exit at once, so programmatic control updates are not treated as user edits.
    ''' </summary>
    Dim formEnable As Boolean = False

    ''' <summary>
    ''' Escape closes the form the same way as btnClose, so FormClosed still runs and the ini
    ''' settings are saved.
    ''' </summary>
    Private Sub frmAnimeOut_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmAnimePosOut_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
    End Sub

    ''' <summary>
    ''' A right-click on an item list adds its current selection to the matching output list,
    ''' exactly as the Add button does.
    ''' </summary>
    Private Sub listParts_ALL_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles listParts_ALL.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            parts_add()
        End If
    End Sub

    Private Sub listData_ALL_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles listData_ALL.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            data_add()
        End If
    End Sub

    Private Sub listHeader_ALL_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles listHeader_ALL.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            header_add()
        End If
    End Sub

    ''' <summary>
    ''' Order matters here: the shared link must exist before the item lists are built, because they
    ''' look names up through it, and formEnable is set True only after every list and control is
    ''' filled, just before the first preview.
    ''' </summary>
    Private Sub frmAnimeOut_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        formEnable = False

        'LINKクラス設定
        frmAnimeOut_m.link_AnimeOut = frmAnimeOut_m.getPosOut_Link()
        ' These two calls fill the header and data item lists straight from the shared link;
        ' setHeaderALL and setDataALL below replace that content only when their id lists are
        ' non-empty.
        frmAnimeOut_m.link_AnimeOut.setListBox(listHeader_ALL)
        frmAnimeOut_m.link_AnimeOut.setListBox(listData_ALL)

        'LINKクラスにアイテム追加
        setHeaderALL(frmAnimeOut_m.animeOut_Header_all_Ids)
        setPartsALL(frmAnimeOut_m.animeOut_Parts_all_Ids)
        setDataALL(frmAnimeOut_m.animeOut_Data_all_Ids)
        setForm()
        ' Re-enabled before setPreview so that later user edits are handled normally.
        formEnable = True
        setPreview()
    End Sub

    ''' <summary>
    ''' Pushes the current model into the form: the three output lists first, then every option
    ''' control.
    ''' </summary>
    Private Sub setForm()
        setHeaderOut(frmAnimeOut_m.animeOut_Header_Ids)
        setPartsOut(frmAnimeOut_m.animeOut_Parts_Ids)
        setDataOut(frmAnimeOut_m.animeOut_Data_Ids)

        ' Held False while the controls are set, because each assignment fires the shared option
        ' handler; without the guard, setting chkHeaderOneLine would immediately copy the
        ' still-old values of the other controls back into frmAnimeOut_m before they had been read
        ' from it.
        formEnable = False
        chkHeaderOneLine.Checked = frmAnimeOut_m.animeOut_OneLine
        chkSectionAdd.Checked = frmAnimeOut_m.animeOut_Section
        chkFrameAdd.Checked = frmAnimeOut_m.animeOut_Frame
        chkHeaderOut.Checked = frmAnimeOut_m.animeOut_Header_Out
        chkPartsOut.Checked = frmAnimeOut_m.animeOut_Parts_Out
        chkDataOut.Checked = frmAnimeOut_m.animeOut_Data_Out
        chkNameOut.Checked = frmAnimeOut_m.animeOut_Name_Out
        ' The stored decimal place must lie within the NumericUpDown's range and the encode and
        ' origin indexes within their combos' item counts, otherwise WinForms throws on these
        ' assignments.
        numDecimalPlace.Value = frmAnimeOut_m.animeOut_DecimalPlace
        cmbEncode.SelectedIndex = frmAnimeOut_m.animeOut_Encode
        cmbOrigin.SelectedIndex = frmAnimeOut_m.animeOut_Origin
        formEnable = True
    End Sub


    ''' <summary>
    ''' One handler serves hover and focus events for the form and most controls, so the help label
    ''' follows both the mouse and keyboard focus.
    ''' </summary>
    Private Sub Form_MouseHover(ByVal sender As Object, _
                        ByVal e As System.EventArgs) _
          Handles _
                  Me.MouseHover, _
                  btnSave.GotFocus, _
                  btnSave.MouseHover, _
                  btnLoad.GotFocus, _
                  btnLoad.MouseHover, _
                  chkFrameAdd.MouseHover, _
                  chkFrameAdd.GotFocus, _
                  chkHeaderOneLine.GotFocus, _
                  chkHeaderOneLine.MouseHover, _
                  chkSectionAdd.GotFocus, _
                  chkSectionAdd.MouseHover, _
                  chkDataOut.GotFocus, _
                  chkDataOut.MouseHover, _
                  chkPartsOut.GotFocus, _
                  chkPartsOut.MouseHover, _
                  chkHeaderOut.GotFocus, _
                  chkHeaderOut.MouseHover, _
                  btnDefault2D.GotFocus, _
                  btnDefault2D.MouseHover, _
                  btnDefault3D.GotFocus, _
                  btnDefault3D.MouseHover, _
                  listData_ALL.GotFocus, _
                  listParts_ALL.GotFocus, _
                  listHeader_ALL.GotFocus, _
                  listData_Out.GotFocus, _
                  listParts_Out.GotFocus, _
                  listHeader_Out.GotFocus, _
                  chkNameOut.GotFocus, _
                  chkNameOut.MouseHover, _
                  numDecimalPlace.GotFocus, _
                  cmbEncode.GotFocus, _
                  txtPreview.GotFocus
        ' When the form itself raises MouseHover, its handle matches no case below and the general
        ' help text is shown.
        Dim ctl As Control = CType(sender, Control)
        Me.setHelp_jp(ctl.Handle)
    End Sub

    Private Sub setHelp_jp(ByVal h As IntPtr)
        Dim msg As String = ""
        ' Controls are matched by window handle; any sender without its own case, such as
        ' cmbOrigin or the form, falls through to the Else text.
        Select Case h
            Case listHeader_ALL.Handle, listParts_ALL.Handle, listData_ALL.Handle
                msg = "アイテムリスト：出力したい項目を選び、右側の出力リストに追加します。右クリックで追加可能"
            Case listHeader_Out.Handle, listParts_Out.Handle, listData_Out.Handle
                msg = "出力リスト：ここに登録されている項目がデータに出力されます。右下の出力ボタンでデータ出力"
            Case txtPreview.Handle
                msg = "プレビュー：出力データがどんな形式になるか表示されます（データ部分は1フレーム目のみ）"

            Case chkFrameAdd.Handle
                msg = "チェックすると、出力データにフレーム番号が追加されます"

            Case chkHeaderOneLine.Handle
                msg = "チェックすると、出力データのヘッダー部分が1行で出力されます"

            Case chkSectionAdd.Handle
                msg = "チェックすると、出力データに[HEADER][PARTS][DATA]が出力されます。データ構造を把握しやすくすくなります"

            Case chkNameOut.Handle
                msg = "チェックすると、出力データに項目名が出力されます。CSVデータとして表計算ソフトに取り込めば確認しやすくなります"

            Case chkHeaderOut.Handle
                msg = "チェックすると、ヘッダー情報が出力されます。ヘッダー情報が不要な場合はチェックを外してください"
            Case chkPartsOut.Handle
                msg = "チェックすると、パーツ情報が出力されます。パーツ情報が不要な場合はチェックを外してください"
            Case chkDataOut.Handle
                msg = "チェックすると、フレーム情報が出力されます。フレーム情報が不要な場合はチェックを外してください"

            Case numDecimalPlace.Handle
                msg = "数値データの小数点以下を何桁表示するか指定できます。0で整数になります。"

            Case cmbEncode.Handle
                msg = "選択した文字コードでデータを出力します"

            Case btnLoad.Handle
                msg = "保存した設定データを読み込みます"

            Case btnSave.Handle
                msg = "設定データを保存します"

            Case btnDefault2D.Handle
                msg = "出力リストを2D用デフォルト設定にします。現在の設定は破棄されます"

            Case btnDefault3D.Handle
                msg = "出力リストを3D用デフォルト設定にします。現在の設定は破棄されます"

            Case Else
                msg = "外部プログラムで使用するためにアニメーションの位置データなどをテキスト(CSV)形式で出力できます"
        End Select
        lblHelp.Text = msg
    End Sub
    ''' <summary>
    ''' The module resets the output id lists to its 2D preset; only the three output lists and the
    ''' preview are redrawn here, and the option controls keep their current state.
    ''' </summary>
    Private Sub btnDefault2D_Click(sender As System.Object, e As System.EventArgs) Handles btnDefault2D.Click
        frmAnimeOut_m.setPosOut_Default_2D_header()
        setHeaderOut(frmAnimeOut_m.animeOut_Header_Ids)
        setPartsOut(frmAnimeOut_m.animeOut_Parts_Ids)
        setDataOut(frmAnimeOut_m.animeOut_Data_Ids)
        setPreview()
    End Sub

    Private Sub btnDefault3D_Click(sender As System.Object, e As System.EventArgs) Handles btnDefault3D.Click
        frmAnimeOut_m.setPosOut_Default_3D_header()
        setHeaderOut(frmAnimeOut_m.animeOut_Header_Ids)
        setPartsOut(frmAnimeOut_m.animeOut_Parts_Ids)
        setDataOut(frmAnimeOut_m.animeOut_Data_Ids)
        setPreview()
    End Sub

    ''' <summary>
    ''' Builds a fresh cLink from the ids, in order, naming each through the shared link, and loads
    ''' it into the item list; list position i therefore corresponds to animeOut_Header_all_Ids(i),
    ''' which header_add relies on. An empty id list leaves the list box untouched.
    ''' </summary>
    Private Sub setHeaderALL(ByVal ids As ArrayList)
        If ids.Count > 0 Then
            Dim link As New cLink
            For i As Integer = 0 To ids.Count - 1
                link.add(CInt(ids(i)), frmAnimeOut_m.link_AnimeOut.getName_fromNo(CInt(ids(i))), -1)
            Next
            link.setListBox(listHeader_ALL)
        End If
    End Sub

    Private Sub setPartsALL(ByVal ids As ArrayList)
        If ids.Count > 0 Then
            Dim link As New cLink
            For i As Integer = 0 To ids.Count - 1
                link.add(CInt(ids(i)), frmAnimeOut_m.link_AnimeOut.getName_fromNo(CInt(ids(i))), -1)
            Next
            link.setListBox(listParts_ALL)
        End If
    End Sub

    Private Sub setDataALL(ByVal ids As ArrayList)
        If ids.Count > 0 Then
            Dim link As New cLink
            For i As Integer = 0 To ids.Count - 1
                link.add(CInt(ids(i)), frmAnimeOut_m.link_AnimeOut.getName_fromNo(CInt(ids(i))), -1)
            Next
            link.setListBox(listData_ALL)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the output list from ids; an empty id list clears the box instead of adding
    ''' anything.
    ''' </summary>
    Private Sub setHeaderOut(ByVal ids As ArrayList)
        If ids.Count <= 0 Then
            listHeader_Out.Items.Clear()
        Else
            Dim link As New cLink
            For i As Integer = 0 To ids.Count - 1
                link.add(CInt(ids(i)), frmAnimeOut_m.link_AnimeOut.getName_fromNo(CInt(ids(i))), -1)
            Next
            link.setListBox(listHeader_Out)
            ' The trailing blank row sits at index ids.Count, giving the user a selectable "after
            ' the last item" position. Add inserts there to append, while delete and the move
            ' buttons ignore it because it lies beyond the id count.
            listHeader_Out.Items.Add("")
        End If
    End Sub

    Private Sub setPartsOut(ByVal ids As ArrayList)
        If ids.Count <= 0 Then
            listParts_Out.Items.Clear()
        Else
            Dim link As New cLink
            For i As Integer = 0 To ids.Count - 1
                Dim name As String
                name = frmAnimeOut_m.link_AnimeOut.getName_fromNo(CInt(ids(i)))
                link.add(CInt(ids(i)), name, -1)
            Next
            link.setListBox(listParts_Out)
            listParts_Out.Items.Add("")
        End If
    End Sub

    Private Sub setDataOut(ByVal ids As ArrayList)
        If ids.Count <= 0 Then
            listData_Out.Items.Clear()
        Else
            Dim link As New cLink
            For i As Integer = 0 To ids.Count - 1
                link.add(CInt(ids(i)), frmAnimeOut_m.link_AnimeOut.getName_fromNo(CInt(ids(i))), -1)
            Next
            link.setListBox(listData_Out)
            listData_Out.Items.Add("")
        End If
    End Sub

    ''' <summary>
    ''' Returns a new array one element longer with value placed at insert_id and the rest shifted
    ''' right; for example ids {4,6}, insert_id 1, value 9 gives {4,9,6}. insert_id must be between
    ''' 0 and ids.Length, otherwise ids(j) is read past its end.
    ''' </summary>
    Private Function insert_int(ByVal ids() As Integer, ByVal insert_id As Integer, ByVal value As Integer) As Integer()
        Dim endid As Integer = ids.Length
        ' VB array bounds are upper indexes, so this allocates endid + 1 elements.
        Dim temp(endid) As Integer
        Dim j As Integer = 0
        For i As Integer = 0 To endid
            If i = insert_id Then
                temp(i) = value
            Else
                temp(i) = ids(j)
                j += 1
            End If
        Next
        Return temp
    End Function

    ''' <summary>
    ''' Returns a new array one element shorter without the element at delete_id; for example
    ''' {4,9,6} with delete_id 1 gives {4,6}. delete_id must be a valid index, otherwise every
    ''' element is copied and temp overflows.
    ''' </summary>
    Private Function delete_int(ByVal ids() As Integer, ByVal delete_id As Integer) As Integer()
        Dim temp(ids.Length - 2) As Integer
        Dim j As Integer = 0
        For i As Integer = 0 To ids.Length - 1
            If i <> delete_id Then
                temp(j) = ids(i)
                j += 1
            End If
        Next
        Return temp
    End Function

    Private Sub btnHeader_Add_Click(sender As System.Object, e As System.EventArgs) Handles btnHeader_Add.Click
        header_add()
    End Sub
    ''' <summary>
    ''' Inserts every selected item-list entry into the header output list as one consecutive block
    ''' at the chosen position, then redraws the list and the preview.
    ''' </summary>
    Sub header_add()
        If formEnable = False Then Exit Sub
        Dim selectedCount As Integer = listHeader_ALL.SelectedIndices.Count
        If Not selectedCount > 0 Then Exit Sub
        Dim addid As Integer = listHeader_Out.SelectedIndex
        ' With nothing selected in the output list, the insert goes at Items.Count - 1, which is
        ' the blank row's index and therefore equals the id count, so the items are appended; an
        ' empty list starts at 0.
        If addid < 0 Then
            If listHeader_Out.Items.Count = 0 Then
                addid = 0
            Else
                addid = listHeader_Out.Items.Count - 1
            End If
        End If
        Dim id As Integer
        ' SelectedIndices is in ascending order, so the block keeps the item-list order. Example:
        ' output [a,b] plus blank row, row 1 (b) selected, two items x,y chosen: inserts at 1 and
        ' 2 giving [a,x,y,b], and id ends at 2.
        For i As Integer = 0 To selectedCount - 1
            id = addid + i
            frmAnimeOut_m.animeOut_Header_Ids.Insert(id, frmAnimeOut_m.animeOut_Header_all_Ids.Item(listHeader_ALL.SelectedIndices(i)))
        Next
        setHeaderOut(frmAnimeOut_m.animeOut_Header_Ids)
        ' Selects the row just after the inserted block, in the example b, so the next add
        ' continues at the same point.
        setSelectedIndex(listHeader_Out, id + 1)
        setPreview()
    End Sub

    ''' <summary>
    ''' Removes every selected output row from the header id list, then reselects near the removal
    ''' point.
    ''' </summary>
    Private Sub btnHeader_Delete_Click(sender As System.Object, e As System.EventArgs) Handles btnHeader_Delete.Click
        If formEnable = False Then Exit Sub
        Dim selectedCount As Integer = listHeader_Out.SelectedIndices.Count
        If Not selectedCount > 0 Then Exit Sub
        Dim id As Integer
        ' Walks the selection from the highest index down so each RemoveAt does not shift the
        ' indexes still to be removed.
        For i As Integer = selectedCount - 1 To 0 Step -1
            id = listHeader_Out.SelectedIndices(i)
            ' Skips the trailing blank row, whose index equals the id count.
            If id < frmAnimeOut_m.animeOut_Header_Ids.Count Then
                frmAnimeOut_m.animeOut_Header_Ids.RemoveAt(id)
            End If
        Next
        setHeaderOut(frmAnimeOut_m.animeOut_Header_Ids)
        ' After the loop id holds the lowest selected index. If that now lies past the last id it
        ' steps back one: removing c from [a,b,c] leaves id 2 with count 2, so b (1) is selected.
        ' Emptying the list gives -1, which clears the selection.
        If id >= frmAnimeOut_m.animeOut_Header_Ids.Count Then
            id -= 1
        End If
        setSelectedIndex(listHeader_Out, id)

        setPreview()
    End Sub

    Private Sub listHeader_ALL_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles listHeader_ALL.SelectedIndexChanged

    End Sub

    Private Sub listHeader_Out_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles listHeader_Out.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Changes the selection with formEnable held False, then always leaves formEnable True
    ''' afterwards.
    ''' </summary>
    Private Sub setSelectedIndex(ByRef list As ListBox, ByVal id As Integer)
        formEnable = False
        list.SelectedIndex = id
        formEnable = True
    End Sub
    Private Sub btnParts_Add_Click(sender As System.Object, e As System.EventArgs) Handles btnParts_Add.Click
        parts_add()
    End Sub
    ''' <summary>
    ''' Same block insert as header_add, applied to the parts item and output lists.
    ''' </summary>
    Sub parts_add()
        If formEnable = False Then Exit Sub
        Dim selectedCount As Integer = listParts_ALL.SelectedIndices.Count
        If Not selectedCount > 0 Then Exit Sub
        Dim addid As Integer = listParts_Out.SelectedIndex
        If addid < 0 Then
            If listParts_Out.Items.Count = 0 Then
                addid = 0
            Else
                addid = listParts_Out.Items.Count - 1
            End If
        End If
        Dim id As Integer
        For i As Integer = 0 To selectedCount - 1
            id = addid + i
            frmAnimeOut_m.animeOut_Parts_Ids.Insert(id, frmAnimeOut_m.animeOut_Parts_all_Ids.Item(listParts_ALL.SelectedIndices(i)))
        Next
        setPartsOut(frmAnimeOut_m.animeOut_Parts_Ids)
        setSelectedIndex(listParts_Out, id + 1)
        setPreview()
    End Sub

    ''' <summary>
    ''' Same reverse-order removal and reselection as the header delete, applied to the parts list.
    ''' </summary>
    Private Sub btnParts_Delete_Click(sender As System.Object, e As System.EventArgs) Handles btnParts_Delete.Click
        If formEnable = False Then Exit Sub
        Dim selectedCount As Integer = listParts_Out.SelectedIndices.Count
        If Not selectedCount > 0 Then Exit Sub
        Dim id As Integer
        For i As Integer = selectedCount - 1 To 0 Step -1
            id = listParts_Out.SelectedIndices(i)
            If id < frmAnimeOut_m.animeOut_Parts_Ids.Count Then
                frmAnimeOut_m.animeOut_Parts_Ids.RemoveAt(id)
            End If
        Next
        setPartsOut(frmAnimeOut_m.animeOut_Parts_Ids)
        If id >= frmAnimeOut_m.animeOut_Parts_Ids.Count Then
            id -= 1
        End If
        setSelectedIndex(listParts_Out, id)
        setPreview()
    End Sub

    Private Sub listParts_ALL_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles listParts_ALL.SelectedIndexChanged

    End Sub

    Private Sub listParts_Out_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles listParts_Out.SelectedIndexChanged

    End Sub

    Private Sub btnData_Add_Click(sender As System.Object, e As System.EventArgs) Handles btnData_Add.Click
        data_add()
    End Sub

    ''' <summary>
    ''' Same block insert as header_add, applied to the per-frame data lists.
    ''' </summary>
    Sub data_add()
        If formEnable = False Then Exit Sub
        Dim selectedCount As Integer = listData_ALL.SelectedIndices.Count
        If Not selectedCount > 0 Then Exit Sub
        Dim addid As Integer = listData_Out.SelectedIndex
        If addid < 0 Then
            If listData_Out.Items.Count = 0 Then
                addid = 0
            Else
                addid = listData_Out.Items.Count - 1
            End If
        End If
        Dim id As Integer
        For i As Integer = 0 To selectedCount - 1
            id = addid + i
            frmAnimeOut_m.animeOut_Data_Ids.Insert(id, frmAnimeOut_m.animeOut_Data_all_Ids.Item(listData_ALL.SelectedIndices(i)))
        Next
        setDataOut(frmAnimeOut_m.animeOut_Data_Ids)
        setSelectedIndex(listData_Out, id + 1)

        setPreview()
    End Sub

    ''' <summary>
    ''' Same reverse-order removal and reselection as the header delete, applied to the data list.
    ''' </summary>
    Private Sub btnData_Delete_Click(sender As System.Object, e As System.EventArgs) Handles btnData_Delete.Click
        If formEnable = False Then Exit Sub
        Dim selectedCount As Integer = listData_Out.SelectedIndices.Count
        If Not selectedCount > 0 Then Exit Sub
        Dim id As Integer
        For i As Integer = selectedCount - 1 To 0 Step -1
            id = listData_Out.SelectedIndices(i)
            If id < frmAnimeOut_m.animeOut_Data_Ids.Count Then
                frmAnimeOut_m.animeOut_Data_Ids.RemoveAt(id)
            End If
        Next
        setDataOut(frmAnimeOut_m.animeOut_Data_Ids)
        If id >= frmAnimeOut_m.animeOut_Data_Ids.Count Then
            id -= 1
        End If
        setSelectedIndex(listData_Out, id)

        setPreview()
    End Sub

    Private Sub listData_ALL_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles listData_ALL.SelectedIndexChanged

    End Sub

    Private Sub listData_Out_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles listData_Out.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' The save dialog opens in the stored CSV folder and suggests the current file's name; an
    ''' empty path means the dialog was cancelled and nothing is written.
    ''' </summary>
    Private Sub btnOutput_Click(sender As System.Object, e As System.EventArgs) Handles btnOutput.Click
        Dim outpath As String = _com.getFilePath_saveDialog(_data.animeCsv_path, "EvviLorパーツデータ|*.csv", System.IO.Path.GetFileNameWithoutExtension(_com.now_filename))
        If outpath <> "" Then
            frmAnimeOut_m.animeOut_save(outpath)
        End If
    End Sub

    ''' <summary>
    ''' A single handler for every option control copies all of them back into frmAnimeOut_m at
    ''' once, so the model always matches the whole option panel, then refreshes the preview.
    ''' </summary>
    Private Sub chkHeaderLine1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkHeaderOneLine.CheckedChanged, chkDataOut.CheckedChanged, chkPartsOut.CheckedChanged, chkHeaderOut.CheckedChanged, chkFrameAdd.CheckedChanged, numDecimalPlace.ValueChanged, chkSectionAdd.CheckedChanged, cmbEncode.SelectedIndexChanged, cmbOrigin.SelectedIndexChanged, chkNameOut.CheckedChanged
        If formEnable = False Then Exit Sub
        frmAnimeOut_m.animeOut_OneLine = chkHeaderOneLine.Checked
        frmAnimeOut_m.animeOut_Section = chkSectionAdd.Checked
        frmAnimeOut_m.animeOut_Frame = chkFrameAdd.Checked
        frmAnimeOut_m.animeOut_Header_Out = chkHeaderOut.Checked
        frmAnimeOut_m.animeOut_Parts_Out = chkPartsOut.Checked
        frmAnimeOut_m.animeOut_Data_Out = chkDataOut.Checked
        frmAnimeOut_m.animeOut_Name_Out = chkNameOut.Checked
        frmAnimeOut_m.animeOut_DecimalPlace = numDecimalPlace.Value
        frmAnimeOut_m.animeOut_Encode = cmbEncode.SelectedIndex
        frmAnimeOut_m.animeOut_Origin = cmbOrigin.SelectedIndex
        setPreview()
    End Sub

    Private Sub chkNameOut_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkNameOut.CheckedChanged
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Settings are persisted to the ini file whenever the form closes, whether through btnClose or
    ''' Escape.
    ''' </summary>
    Private Sub frmAnimeOut_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        _com.ini_save()
    End Sub

    Private Sub txtPreview_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtPreview.TextChanged

    End Sub
    ''' <summary>
    ''' Rebuilds the preview text from the module's current settings and id lists, so it must be
    ''' called after any change to them.
    ''' </summary>
    Private Sub setPreview()
        Dim txt As String = frmAnimeOut_m.animeOut_save_create(1)
        txtPreview.Text = txt
    End Sub

    ''' <summary>
    ''' After a file is read, setForm pushes the loaded model into the controls and lists and the
    ''' preview is rebuilt; a cancelled dialog changes nothing.
    ''' </summary>
    Private Sub btnLoad_Click(sender As System.Object, e As System.EventArgs) Handles btnLoad.Click
        Dim infilePath As String = _com.getFilePath_openDialog(_data.animeVid_path, "EvviLorパーツデータ出力設定ファイル|*.vid", System.IO.Path.GetFileNameWithoutExtension(_com.now_filename))
        If infilePath <> "" Then
            Me.load_ids(infilePath)
            ' Runs even when load_ids reported an error, redrawing whatever the model then holds.
            setForm()
            setPreview()
        End If
    End Sub

    ''' <summary>
    ''' Writes the current model, not the controls, to a settings file chosen by the user; an empty
    ''' path means cancel.
    ''' </summary>
    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        Dim savePath As String = _com.getFilePath_saveDialog(_data.animeVid_path, "EvviLorパーツデータ出力設定ファイル|*.vid", System.IO.Path.GetFileNameWithoutExtension(_com.now_filename))
        If savePath <> "" Then
            Me.save_ids(savePath)
        End If
    End Sub
    Public Sub load_ids(ByVal filename As String)
        Dim txt As String = _com.data_read(filename)
        If txt = "" Then
            Exit Sub
        End If
        Try
            ' All four lines are indexed before anything is cleared, so a file with fewer than
            ' four lines throws into the Catch and keeps the current settings.
            Dim t() As String = Split(txt, vbCrLf)
            Dim l0() As String = Split(t(0), ",")
            Dim l1() As String = Split(t(1), ",")
            Dim l2() As String = Split(t(2), ",")
            Dim l3() As String = Split(t(3), ",")
            ' A first line with fewer than ten fields is rejected in the same way, before the id
            ' lists are cleared.
            If l0.Length < 10 Then Throw New IndexOutOfRangeException()
            frmAnimeOut_m.animeOut_Header_Ids.Clear()
            frmAnimeOut_m.animeOut_Parts_Ids.Clear()
            frmAnimeOut_m.animeOut_Data_Ids.Clear()

            'settings
            frmAnimeOut_m.animeOut_OneLine = _data.getBooleanFromString(l0(0))
            frmAnimeOut_m.animeOut_Section = _data.getBooleanFromString(l0(1))
            frmAnimeOut_m.animeOut_Frame = _data.getBooleanFromString(l0(2))
            frmAnimeOut_m.animeOut_Header_Out = _data.getBooleanFromString(l0(3))
            frmAnimeOut_m.animeOut_Parts_Out = _data.getBooleanFromString(l0(4))
            frmAnimeOut_m.animeOut_Data_Out = _data.getBooleanFromString(l0(5))
            frmAnimeOut_m.animeOut_Name_Out = _data.getBooleanFromString(l0(6))
            frmAnimeOut_m.animeOut_DecimalPlace = l0(7)
            frmAnimeOut_m.animeOut_Encode = l0(8)
            frmAnimeOut_m.animeOut_Origin = l0(9)

            'header
            If t(1) <> "" Then
                ' Split on an empty line returns one empty element, which is why each list is
                ' filled only when its line has text; an empty line loads an empty list.
                For i As Integer = 0 To l1.Count - 1
                    frmAnimeOut_m.animeOut_Header_Ids.Add(l1(i))
                Next
            End If
            'parts
            If t(2) <> "" Then
                For i As Integer = 0 To l2.Count - 1
                    frmAnimeOut_m.animeOut_Parts_Ids.Add(l2(i))
                Next
            End If
            'data
            If t(3) <> "" Then
                For i As Integer = 0 To l3.Count - 1
                    frmAnimeOut_m.animeOut_Data_Ids.Add(l3(i))
                Next
            End If
        Catch ex As Exception
            MsgBox("エラーが発生しました")
        End Try
    End Sub
    ''' <summary>
    ''' Writes one line of ten option fields, then one comma-separated line per id list. Example:
    ''' header [3,5], no parts and data [7] give the lines "3,5", "" and "7", and an empty list
    ''' still writes its line so load_ids finds four lines.
    ''' </summary>
    Public Sub save_ids(ByVal filename As String)
        Dim txt As String = ""
        txt &= _data.getStringFromBoolean(frmAnimeOut_m.animeOut_OneLine)
        txt &= "," & _data.getStringFromBoolean(frmAnimeOut_m.animeOut_Section)
        txt &= "," & _data.getStringFromBoolean(frmAnimeOut_m.animeOut_Frame)
        txt &= "," & _data.getStringFromBoolean(frmAnimeOut_m.animeOut_Header_Out)
        txt &= "," & _data.getStringFromBoolean(frmAnimeOut_m.animeOut_Parts_Out)
        txt &= "," & _data.getStringFromBoolean(frmAnimeOut_m.animeOut_Data_Out)
        txt &= "," & _data.getStringFromBoolean(frmAnimeOut_m.animeOut_Name_Out)
        txt &= "," & frmAnimeOut_m.animeOut_DecimalPlace
        txt &= "," & frmAnimeOut_m.animeOut_Encode
        txt &= "," & frmAnimeOut_m.animeOut_Origin

        '-----------------------------------------
        txt &= vbCrLf
        'header
        For i As Integer = 0 To frmAnimeOut_m.animeOut_Header_Ids.Count - 1
            txt &= frmAnimeOut_m.animeOut_Header_Ids(i)
            If i < frmAnimeOut_m.animeOut_Header_Ids.Count - 1 Then
                txt &= ","
            End If
        Next
        '-----------------------------------------
        txt &= vbCrLf
        'parts
        For i As Integer = 0 To frmAnimeOut_m.animeOut_Parts_Ids.Count - 1
            txt &= frmAnimeOut_m.animeOut_Parts_Ids(i)
            If i < frmAnimeOut_m.animeOut_Parts_Ids.Count - 1 Then
                txt &= ","
            End If
        Next
        '-----------------------------------------
        txt &= vbCrLf
        'data
        For i As Integer = 0 To frmAnimeOut_m.animeOut_Data_Ids.Count - 1
            txt &= frmAnimeOut_m.animeOut_Data_Ids(i)
            If i < frmAnimeOut_m.animeOut_Data_Ids.Count - 1 Then
                txt &= ","
            End If
        Next

        _com.data_write(filename, txt)
    End Sub

    Private Sub gpOption_Enter(sender As System.Object, e As System.EventArgs) Handles gpOption.Enter

    End Sub

    ''' <summary>
    ''' Moves the selected parts entry up one place by removing it and reinserting it at id - 1,
    ''' then reselects it; for example b in [a,b,c] becomes [b,a,c] with row 0 selected.
    ''' </summary>
    Private Sub btnUp_Parts_Click(sender As System.Object, e As System.EventArgs) Handles btnUp_Parts.Click
        Dim id As Integer = listParts_Out.SelectedIndex
        ' Row 0 cannot move up, and an index at or past the id count is the blank row or no
        ' selection.
        If id < 1 OrElse id >= frmAnimeOut_m.animeOut_Parts_Ids.Count Then Exit Sub
        Dim temp As Integer = CInt(frmAnimeOut_m.animeOut_Parts_Ids(id))
        frmAnimeOut_m.animeOut_Parts_Ids.RemoveAt(id)
        frmAnimeOut_m.animeOut_Parts_Ids.Insert(id - 1, temp)
        setPartsOut(frmAnimeOut_m.animeOut_Parts_Ids)
        listParts_Out.SelectedIndex = id - 1
        setPreview()
    End Sub

    ''' <summary>
    ''' Moves the selected parts entry down one place by removing it and reinserting it at id + 1,
    ''' then reselects it.
    ''' </summary>
    Private Sub btnDownParts_Click(sender As System.Object, e As System.EventArgs) Handles btnDownParts.Click
        Dim id As Integer = listParts_Out.SelectedIndex
        ' The last real entry and the blank row cannot move down; -1 means nothing is selected.
        If id < 0 OrElse id >= frmAnimeOut_m.animeOut_Parts_Ids.Count - 1 Then Exit Sub
        Dim temp As Integer = CInt(frmAnimeOut_m.animeOut_Parts_Ids(id))
        frmAnimeOut_m.animeOut_Parts_Ids.RemoveAt(id)
        frmAnimeOut_m.animeOut_Parts_Ids.Insert(id + 1, temp)
        setPartsOut(frmAnimeOut_m.animeOut_Parts_Ids)
        listParts_Out.SelectedIndex = id + 1
        setPreview()
    End Sub

    ''' <summary>
    ''' Same up-move as the parts list, applied to the data output list.
    ''' </summary>
    Private Sub btnUp_Data_Click(sender As System.Object, e As System.EventArgs) Handles btnUp_Data.Click
        Dim id As Integer = listData_Out.SelectedIndex
        If id < 1 OrElse id >= frmAnimeOut_m.animeOut_Data_Ids.Count Then Exit Sub
        Dim temp As Integer = CInt(frmAnimeOut_m.animeOut_Data_Ids(id))
        frmAnimeOut_m.animeOut_Data_Ids.RemoveAt(id)
        frmAnimeOut_m.animeOut_Data_Ids.Insert(id - 1, temp)
        setDataOut(frmAnimeOut_m.animeOut_Data_Ids)
        listData_Out.SelectedIndex = id - 1
        setPreview()
    End Sub

    ''' <summary>
    ''' Same down-move and bounds as the parts list, applied to the data output list.
    ''' </summary>
    Private Sub btnDown_Data_Click(sender As System.Object, e As System.EventArgs) Handles btnDown_Data.Click
        Dim id As Integer = listData_Out.SelectedIndex
        If id < 0 OrElse id >= frmAnimeOut_m.animeOut_Data_Ids.Count - 1 Then Exit Sub
        Dim temp As Integer = CInt(frmAnimeOut_m.animeOut_Data_Ids(id))
        frmAnimeOut_m.animeOut_Data_Ids.RemoveAt(id)
        frmAnimeOut_m.animeOut_Data_Ids.Insert(id + 1, temp)
        setDataOut(frmAnimeOut_m.animeOut_Data_Ids)
        listData_Out.SelectedIndex = id + 1
        setPreview()
    End Sub

    ''' <summary>
    ''' Copies the current help text to the clipboard.
    ''' </summary>
    Private Sub コピーToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles コピーToolStripMenuItem.Click
        Clipboard.SetText(lblHelp.Text)
    End Sub
End Class
