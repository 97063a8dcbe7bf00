' Handles the main form's part editing, file handling and preview sizing. Most handlers act on the
' part selected in listParts, then repeat the change for any other selected parts, then redraw
' through setMainPicture and set the dirty flag save_f. The data array of parts and the
' drawPriority index table are shared by all of these, and priority_sort must run again whenever
' priorities or array positions change. formEnable acts as a guard: while it is False, control
' events do not write back into data. Loading goes through data_load, which picks a loader by the
' version tag on the first line, and tickReload reloads source images whose files change on disk.
Option Explicit On
Imports Microsoft.DirectX
Imports Microsoft.DirectX.DirectInput
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 3D parts are rebuilt only when they have a plate texture, because the rebuilt .bmp must then
    ''' be uploaded with updateTexture on DD.dev. Every other part type only needs its work bitmap
    ''' rebuilt.
    ''' </summary>
    Public Sub updateColor(ByVal id As Integer)
        With data(id)
            ' The rebuild comes before updateTexture so that the upload gets whatever
            ' createWorkBitmap has just put into .bmp.
            If .PartsType = TYPE_3D Then
                If .plateTexture IsNot Nothing Then
                    createWorkBitmap(id)
                    .plateTexture.updateTexture(DD.dev, .bmp)
                End If
            Else
                createWorkBitmap(id)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Keeps the RGB of c and replaces only its alpha. For example, red with a = 128 gives ARGB
    ''' (128,255,0,0). Color.FromArgb throws if a is outside 0–255.
    ''' </summary>
    Private Function mixAlpha(ByVal c As Color, ByVal a As Integer) As Color
        Return Color.FromArgb(a, c.R, c.G, c.B)
    End Function


    Private Sub chkMainColor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMainColor.CheckedChanged
        Dim p As Integer = listParts.SelectedIndex
        If p < 0 Then Return
        ' When formEnable is False the checkbox is being set by code, not by the user, so the part
        ' must not be changed.
        If formEnable = False Then Return
        data(p).chkMainColor = chkMainColor.Checked
        updateColor(p)

        If listParts.SelectedIndices.Count >= 2 Then

            ' The loop starts at 1 because entry 0 of SelectedIndices is the same part as
            ' SelectedIndex, which was handled above.
            For i As Integer = 1 To listParts.SelectedIndices.Count - 1
                Dim id As Integer = listParts.SelectedIndices(i)
                data(id).chkMainColor = chkMainColor.Checked
                updateColor(id)
                createWorkBitmap(id)
            Next
        End If

        createWorkBitmap(p)
        setMainPicture()
        save_f = True
    End Sub

    ''' <summary>
    ''' Opens a color dialog preset to the selected part's DrawColor. On OK it stores the color and
    ''' turns on chkDrawColor for every selected part, and mirrors the color to the 3D window's
    ''' label if that window exists.
    ''' </summary>
    Private Sub btnDrawColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDrawColor.Click
        Dim p As Integer = listParts.SelectedIndex
        If p < 0 Then Exit Sub
        mCursor_Set(Cursors.WaitCursor)
        Dim dlg As New ColorDialog()
        dlg.Color = data(p).DrawColor
        dlg.FullOpen = False
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim c As Color = dlg.Color
            data(p).DrawColor = c
            lblDrawColor.BackColor = c
            If frm3d.Created Then
                frm3d.lblDrawColor.BackColor = c
            End If
            data(p).chkDrawColor = True
            ' The flag is already set on the data at this point, so formEnable is lowered to stop
            ' chkDrawColor_CheckedChanged from writing it again when the checkbox changes.
            formEnable = False
            chkDrawColor.Checked = True
            formEnable = True

            If listParts.SelectedIndices.Count >= 2 Then
                For i As Integer = 1 To listParts.SelectedIndices.Count - 1
                    Dim id As Integer = listParts.SelectedIndices(i)
                    data(id).DrawColor = c
                    data(id).chkDrawColor = True
                Next
            End If

            setMainPicture()
            save_f = True
        End If
    End Sub

    ''' <summary>
    ''' Only the flag changes here, so no work bitmap is rebuilt; setMainPicture alone shows the
    ''' result.
    ''' </summary>
    Private Sub chkDrawColor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDrawColor.CheckedChanged
        Dim p As Integer = listParts.SelectedIndex
        If p < 0 Then Exit Sub
        If formEnable = False Then Exit Sub
        data(p).chkDrawColor = chkDrawColor.Checked
        If listParts.SelectedIndices.Count >= 2 Then
            For i As Integer = 1 To listParts.SelectedIndices.Count - 1
                Dim id As Integer = listParts.SelectedIndices(i)
                data(id).chkDrawColor = chkDrawColor.Checked
            Next
        End If
        setMainPicture()
        save_f = True
    End Sub

    ''' <summary>
    ''' Transparency changes the work bitmap, so each affected part is rebuilt before the redraw.
    ''' </summary>
    Private Sub chkTransparent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTransparent.CheckedChanged
        Dim p As Integer = listParts.SelectedIndex
        If p < 0 Then Exit Sub
        If formEnable = False Then Exit Sub
        data(p).chkTransparent = chkTransparent.Checked
        If listParts.SelectedIndices.Count >= 2 Then
            For i As Integer = 1 To listParts.SelectedIndices.Count - 1
                Dim id As Integer = listParts.SelectedIndices(i)
                data(id).chkTransparent = chkTransparent.Checked
                createWorkBitmap(id)
            Next
        End If
        createWorkBitmap(p)
        setMainPicture()
        save_f = True
    End Sub

    Private Sub picMain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMain.Click

    End Sub

    ''' <summary>
    ''' Passes the selected part, its index and the number of selected parts to the shared com_
    ''' mouse routines, which can then apply the drag to a multiple selection.
    ''' </summary>
    Private Sub picMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMain.MouseDown
        Dim p As Integer = listParts.SelectedIndex
        If p < 0 Then Exit Sub
        com_MouseDown(data(p), p, listParts.SelectedIndices.Count, e)
    End Sub

    Private Sub picMain_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMain.MouseLeave
        com_MouseLeave(Me)
    End Sub

    Private Sub picMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMain.MouseMove
        ' The cursor position is shown even when no part is selected, because the label update
        ' comes before the selection check.
        lblHelp.Text = "カーソル位置：" & e.X & " , " & e.Y

        Dim p As Integer = listParts.SelectedIndex
        If p < 0 Then Exit Sub
        com_MouseMove(data(p), p, listParts.SelectedIndices.Count, e, Me)
        setMainPicture()
    End Sub

    Private Sub picMain_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMain.MouseUp
        ' Mouse up is forwarded with no selection check, so a drag is always ended.
        com_MouseUp()
        setMainPicture()
    End Sub

    ''' <summary>
    ''' Builds drawPriority as the inverse of the Priority values: drawPriority(k) is the index of
    ''' the part whose priority is k. Array.Sort orders the index array by the priority keys. For
    ''' example, priorities [2,0,1] give drawPriority [1,2,0]. This only works as a lookup when the
    ''' priorities are 0 to n−1 without repeats; if two parts share a priority, their relative order
    ''' after the sort is not guaranteed.
    ''' </summary>
    Private Sub priority_sort()
        If data Is Nothing Then Exit Sub
        Dim max As Integer = data.Length - 1
        Dim pa(max) As Integer
        drawPriority = New Integer((max)) {}
        For i As Integer = 0 To max
            drawPriority(i) = CInt(i)
            pa(i) = data(i).Priority
        Next
        Array.Sort(pa, drawPriority)
    End Sub

    Private Sub btnPriority_Front_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPriority_Front.Click
        Dim p As Integer = listParts.SelectedIndex
        If p < 0 Then Exit Sub
        ' A part already at n−1, the highest priority, cannot move further forward.
        If data(p).Priority >= data.Length - 1 Then Exit Sub
        Dim pri As Integer = data(p).Priority
        data(p).Priority += 1
        ' Swaps with the part one step above by reading the old drawPriority before priority_sort
        ' rebuilds it. For example, with n = 3 and the part at 1, it moves to 2 and the part that
        ' held 2 drops to 1.
        data(drawPriority(data(p).Priority)).Priority = pri
        priority_sort()
        setMainPicture()
        setTxtPriority(data(p).Priority)
        save_f = True
    End Sub

    ''' <summary>
    ''' Shows a priority value in lblPriority.
    ''' </summary>
    Public Sub setTxtPriority(ByVal val As Integer)
        lblPriority.Text = CStr(val)
    End Sub

    Private Sub btnPriority_Back_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPriority_Back.Click
        Dim p As Integer = listParts.SelectedIndex
        If p < 0 Then Exit Sub
        If data(p).Priority <= 0 Then Exit Sub
        Dim pri As Integer = data(p).Priority
        data(p).Priority -= 1
        data(drawPriority(data(p).Priority)).Priority = pri

        priority_sort()
        setMainPicture()
        setTxtPriority(data(p).Priority)
        save_f = True
    End Sub

    Private Sub btnPriority_MostFront_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPriority_MostFront.Click
        Dim p As Integer = listParts.SelectedIndex
        If p < 0 Then Exit Sub
        ' Moves the part straight to priority n−1 and shifts down every part that was above it.
        ' For example, with priorities A=0, B=1, C=2 and A selected, A becomes 2, B becomes 0 and
        ' C becomes 1. The old drawPriority is used, so A itself is not touched by the loop.
        If data(p).Priority >= data.Length - 1 Then Exit Sub
        Dim pri As Integer = data(p).Priority
        data(p).Priority = data.Length - 1
        For i As Integer = pri + 1 To data.Length - 1
            data(drawPriority(i)).Priority -= 1
        Next
        priority_sort()
        setMainPicture()
        setTxtPriority(data(p).Priority)
        save_f = True
    End Sub

    Private Sub btnPriority_MostBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPriority_MostBack.Click
        Dim p As Integer = listParts.SelectedIndex
        If p < 0 Then Exit Sub
        ' The mirror of MostFront: the part goes to 0 and every part below its old priority moves
        ' up by one, walking down from pri−1.
        If data(p).Priority <= 0 Then Exit Sub
        Dim pri As Integer = data(p).Priority
        data(p).Priority = 0
        For i As Integer = pri - 1 To 0 Step -1
            data(drawPriority(i)).Priority += 1
        Next
        priority_sort()
        setMainPicture()
        setTxtPriority(data(p).Priority)
        save_f = True
    End Sub

    ''' <summary>
    ''' Reads the file as text, splits it into CRLF lines and sizes data to the line count minus
    ''' two. For example, 5 lines give data(0..2). The first line selects the versioned loader.
    ''' </summary>
    Private Sub data_load(ByVal filepath As String)
        Try
            Dim fileData As String = data_read(filepath)
            ' An empty read is treated as a failed load: the form is cleared and the method
            ' returns before dx_reset.
            If fileData = "" Then
                formClear()
                MsgBox("ファイルを読み込むことができませんでした")
                Exit Sub
            End If
            Dim A_data() As String = Split(fileData, vbCrLf)
            Dim data_version As String = A_data(0)
            ReDim data(A_data.Length - 3)

            Select Case A_data(0)
                Case "vrt1"
                    _vrt1.data_load_vrt1(A_data, 0)
                Case "vrt2"
                    _vrt2.data_load_vrt2(A_data, 0)
                Case "vrt3"
                    _vrt3.data_load_vrt3(A_data, 0)
                Case "vrt4"
                    _vrt4.data_load_vrt4(A_data, 0)
                Case "vrt5"
                    _vrt5.data_load_vrt5(A_data, 0)
                Case "vrt6"
                    _vrt6.data_load_vrt6(A_data, 0)
                Case "vrt7"
                    _vrt7.data_load_vrt7(A_data, 0)
                Case "vrt8"
                    _vrt8.data_load_vrt8(A_data, 0)
                Case "vrt9"
                    _vrt9.data_load_vrt9(A_data, 0)
                ' An unknown version clears data and returns without resetting DirectX or loading
                ' parts.
                Case Else
                    MsgBox("対応していないデータバージョンです")
                    data = Nothing
                    Exit Sub
            End Select
        Catch ex As Exception
            MsgBox("ファイルを読み込むことができませんでした")
            data = Nothing
            frmAnime_m.anime = Nothing
        End Try
        dx_reset()

        priority_sort()

        parts_load()
    End Sub


    ''' <summary>
    ''' Loads the resources of every part in array order, doing nothing when no data is loaded.
    ''' </summary>
    Public Sub parts_load()
        If data Is Nothing Then Exit Sub
        For i As Integer = 0 To data.Length - 1
            parts_load_sub(i)
        Next

    End Sub

    ''' <summary>
    ''' Types 1 and 2 load an image from FileName and type 3 loads a model; any other type loads
    ''' nothing.
    ''' </summary>
    Public Sub parts_load_sub(ByVal id As Integer)
        Select Case data(id).PartsType
            Case 1, 2
                load_Picture(id, data(id).FileName)

            Case 3
                load_Model(id)
        End Select

    End Sub

    ''' <summary>
    ''' Reloads images for parts from start to the end with no type check, then reapplies the
    ''' preview size and redraws.
    ''' </summary>
    Public Sub bmp_load(ByVal start As Integer)
        If data Is Nothing Then Exit Sub
        For i As Integer = start To data.Length - 1
            load_Picture(i, data(i).FileName)
        Next
        setPicMainSize()
        setMainPicture()
    End Sub

    '*************************************************************************************
    '	メニュー
    '*************************************************************************************

    Private Sub 新規作成ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 新規作成ToolStripMenuItem.Click

        ' Clearing now_filename makes the next overwrite save fall back to save_newname.
        If MsgBox("現在のパーツを全て破棄し、新しく作成しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            dispose_data()
            formClear()
            setMainPicture()
            setFormEnable()
            frame_max = 10
            save_f = False
            now_filename = ""
            form_close()
        End If
    End Sub

    Private Sub 読込ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 読込ToolStripMenuItem.Click
        Dim sFilePath As String
        ' The dialog opens in the last used folder, or in data_path if no file has been opened or
        ' saved yet.
        If load_path = "" Then
            sFilePath = getFilePath_openDialog(data_path, "データファイル|*.vrt", "")
        Else
            sFilePath = getFilePath_openDialog(load_path, "データファイル|*.vrt", "")
        End If

        ' An empty path means the dialog was cancelled.
        If sFilePath = "" Then Exit Sub

        mCursor_Set(Cursors.WaitCursor)
        ' The reload timer is paused while data is disposed and rebuilt, because Timer_Tick walks
        ' the data array.
        setTimerEnable(False)

        dispose_data()
        load_path = System.IO.Path.GetDirectoryName(sFilePath)
        listParts.Items.Clear()
        data_load(sFilePath)
        setPicMainSize()
        now_filename = sFilePath
        setListParts()
        priority_sort()
        setFormEnable()
        save_f = False
        setTimerEnable(True)
        setMainPicture()
        form_close()
    End Sub

    ''' <summary>
    ''' Closes and releases each subsidiary window that is still referenced, so none of them keeps
    ''' showing parts from the previous document.
    ''' </summary>
    Public Sub form_close()
        If frmPath IsNot Nothing Then
            form_close_sub(frmPath)
        End If
        If frmConfig IsNot Nothing Then
            form_close_sub(frmConfig)
        End If
        If frm3d IsNot Nothing Then
            form_close_sub(frm3d)
        End If
        If frm3d_Config IsNot Nothing Then
            form_close_sub(frm3d_Config)
        End If
        If frmPreview IsNot Nothing Then
            form_close_sub(frmPreview)
        End If
        If frmAnime IsNot Nothing Then
            form_close_sub(frmAnime)
        End If
    End Sub

    ''' <summary>
    ''' Because f is passed ByRef, setting it to Nothing also clears the variable passed in. A
    ''' window that was never created is not closed but is still released.
    ''' </summary>
    Private Sub form_close_sub(ByRef f As Form)
        If f.Created Then
            f.Close()
            f.Dispose()
        End If
        f = Nothing
    End Sub

    ''' <summary>
    ''' Asks for a path, starting in the last used folder and suggesting the current file name. It
    ''' returns False if the user cancels. On success it saves and records the folder and file name
    ''' for later overwrite saves.
    ''' </summary>
    Public Function save_newname() As Boolean
        Dim defaultPath As String

        If load_path = "" Then
            defaultPath = data_path
        Else
            defaultPath = load_path
        End If

        Dim sFilePath As String = getFilePath_saveDialog(defaultPath, "データファイル|*.vrt", System.IO.Path.GetFileName(now_filename))

        If sFilePath = "" Then
            Return False
        End If
        load_path = System.IO.Path.GetDirectoryName(sFilePath)
        data_save(sFilePath)
        now_filename = sFilePath
        Return True

    End Function

    Private Sub 上書き保存ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 上書き保存ToolStripMenuItem.Click
        If data Is Nothing Then
            msg_PartsIsNothing()
            Exit Sub
        End If

        mCursor_Set(Cursors.WaitCursor)
        ' The dirty flag is cleared only when a save really happened, not when the dialog was
        ' cancelled.
        If save_orverwrite() Then
            save_f = False
        End If
    End Sub

    Private Sub 名前を付けて保存ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 名前を付けて保存ToolStripMenuItem.Click
        If data Is Nothing Then
            msg_PartsIsNothing()
            Exit Sub
        End If
        mCursor_Set(Cursors.WaitCursor)
        If save_newname() Then
            save_f = False
        End If

    End Sub

    Public Function save_orverwrite() As Boolean
        ' With no file name yet, overwrite saving turns into Save As and returns its result.
        If now_filename = "" Then
            If save_newname() Then
                Return True
            Else
                Return False
            End If
        End If
        data_save(now_filename)
        Return True
    End Function

    ''' <summary>
    ''' Checks each picture part, and each part with a plate texture, for a changed source file
    ''' under sozai_path, and reloads that file into bmp_src, the work bitmap and the texture.
    ''' </summary>
    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tickReload.Tick
        If data Is Nothing Then Exit Sub

        For i As Integer = 0 To data.Length - 1
            If data(i).PartsType = TYPE_PICTURE Or data(i).plateTexture IsNot Nothing Then

                Dim filePath As String = sozai_path & "\" & data(i).FileName

                If IO.File.Exists(filePath) = False Then
                    Continue For
                End If

                ' The last write time is compared in string form with the stored UpdateTime.
                ' Unchanged files are skipped, so only files edited since the last check are
                ' reloaded.
                Dim FileTimeStr As String = IO.File.GetLastWriteTime(filePath)

                If data(i).UpdateTime = FileTimeStr Then Continue For

                Try
                    ' The file is read through a read-only stream that the Finally block closes
                    ' even when decoding fails.
                    Dim fs As New IO.FileStream(filePath, IO.FileMode.Open, IO.FileAccess.Read)
                    Dim bmp As Bitmap
                    Try
                        bmp = Bitmap.FromStream(fs)
                    Finally
                        fs.Close()
                        fs.Dispose()
                    End Try
                    mBitmap.mBitmap_Dispose(data(i).bmp_src)
                    With data(i)
                        .UpdateTime = IO.File.GetLastWriteTime(filePath)
                        mBitmap.mBitmap_ToFormat32bppArgb_g(.bmp_src, bmp)
                        mBitmap.mBitmap_Dispose(bmp)
                        createWorkBitmap(i)
                        If .plateTexture IsNot Nothing Then
                            .plateTexture.updateTexture(DD.dev, .bmp)
                        End If
                    End With
                Catch ex As Exception

                End Try
                setMainPicture()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Swaps the selected part with the one above it; index 0 and no selection are rejected by the
    ''' same test. Priority values move with the swapped entries, but drawPriority holds array
    ''' indexes, so priority_sort must rebuild it.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Dim id As Integer = listParts.SelectedIndex
        If id <= 0 Then Exit Sub
        Dim d As _data.stData = data(id)
        data(id) = data(id - 1)
        data(id - 1) = d
        ' Animation entries refer to parts by index, so their references are swapped too, keeping
        ' each keyframe attached to the same part.
        parts_replace_anime(id, id - 1)
        setListParts()
        setListParts_Index(id - 1)
        priority_sort()
        setMainPicture()
        save_f = True
    End Sub

    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Dim id As Integer = listParts.SelectedIndex
        ' Rejects no selection and the last list entry, which has nothing below it.
        If id < 0 OrElse id >= listParts.Items.Count - 1 Then Exit Sub
        Dim d As _data.stData = data(id)
        data(id) = data(id + 1)
        data(id + 1) = d
        parts_replace_anime(id, id + 1)
        setListParts()
        setListParts_Index(id + 1)
        priority_sort()
        setMainPicture()
        save_f = True
    End Sub

    ''' <summary>
    ''' Exchanges id1 and id2 in every animation entry's parts_no. ElseIf stops an entry just
    ''' changed from id1 to id2 from being changed back. For example, swapping 3 and 4 turns 3 into
    ''' 4 and 4 into 3, and other values are left alone.
    ''' </summary>
    Private Sub parts_replace_anime(ByVal id1 As Integer, ByVal id2 As Integer)
        If frmAnime_m.anime Is Nothing Then Exit Sub
        For A_id As Integer = 0 To frmAnime_m.anime.Length - 1
            If frmAnime_m.anime(A_id).parts_no = id1 Then
                frmAnime_m.anime(A_id).parts_no = id2
            ElseIf frmAnime_m.anime(A_id).parts_no = id2 Then
                frmAnime_m.anime(A_id).parts_no = id1
            End If
        Next
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim p As Integer = listParts.SelectedIndex
        If p < 0 Then Exit Sub
        If data Is Nothing Then Exit Sub
        mCursor_Set(Cursors.WaitCursor)
        ' A part with no source file name has nothing to open.
        If data(p).FileName = "" Then Exit Sub

        If paintSoft_path = "" Then
            MsgBox("ペイントソフトが設定されていません。" & vbCrLf & "「設定 > フォルダ・パス設定」から使用するペイントソフトを設定してください")
            Exit Sub
        End If

        Dim sFilePath As String = sozai_path & "\" & data(p).FileName
        Try
            ' The path is wrapped in quotes so that folders with spaces reach the paint program as
            ' one argument.
            System.Diagnostics.Process.Start(paintSoft_path, """" & sFilePath & """")
        Catch ex As Exception
            MsgBox("エラーが発生しました")
        End Try
    End Sub


    Private Sub chkZoomEnable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkZoomEnable.CheckedChanged
        If formEnable = False Then Exit Sub
        setPicMainSize()
        save_f = True
    End Sub

    Private Sub numZoomH_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numZoomH.ValueChanged
        If formEnable = False Then Exit Sub
        setPicMainSize()
        save_f = True
    End Sub

    Private Sub numZoomW_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numZoomW.ValueChanged
        If formEnable = False Then Exit Sub
        setPicMainSize()
        save_f = True
    End Sub

    ''' <summary>
    ''' With zoom on, the preview takes the numeric width and height and those inputs are enabled.
    ''' With zoom off, it shows at screenW × screenH and the inputs are disabled.
    ''' </summary>
    Public Sub setPicMainSize()
        If chkZoomEnable.Checked Then
            numZoomW.Enabled = True
            numZoomH.Enabled = True
            picMain.Width = CInt(numZoomW.Value)
            picMain.Height = CInt(numZoomH.Value)
        Else
            numZoomW.Enabled = False
            numZoomH.Enabled = False
            picMain.Width = screenW
            picMain.Height = screenH
        End If
    End Sub

    ''' <summary>
    ''' Doubles the zoom size, clamping to the controls' Maximum; for example, 400×300 becomes
    ''' 800×600.
    ''' </summary>
    Private Sub btn_ZoomMul2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ZoomMul2.Click
        If formEnable = False Then Exit Sub
        Dim w As Integer = CInt(numZoomW.Value * 2)
        Dim h As Integer = CInt(numZoomH.Value * 2)
        If w > numZoomW.Maximum Then w = numZoomW.Maximum
        If h > numZoomH.Maximum Then h = numZoomH.Maximum
        ' Setting Value raises ValueChanged, which may size the preview while zoom is still off.
        ' The explicit sizing after this, followed by turning zoom on, leaves the doubled size in
        ' place.
        numZoomW.Value = CDec(w)
        numZoomH.Value = CDec(h)
        picMain.Width = w
        picMain.Height = h
        chkZoomEnable.Checked = True
        save_f = True
    End Sub
    Private Sub btn_ZoomDiv2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ZoomDiv2.Click
        If formEnable = False Then Exit Sub
        ' CInt rounds halves to even, so 301/2 = 150.5 gives 150 and 303/2 = 151.5 gives 152. The
        ' result is then clamped to the controls' Minimum.
        Dim w As Integer = CInt(numZoomW.Value / 2)
        Dim h As Integer = CInt(numZoomH.Value / 2)
        If w < numZoomW.Minimum Then w = numZoomW.Minimum
        If h < numZoomH.Minimum Then h = numZoomH.Minimum
        numZoomW.Value = CDec(w)
        numZoomH.Value = CDec(h)
        picMain.Width = w
        picMain.Height = h
        chkZoomEnable.Checked = True
        save_f = True
    End Sub
    ''' <summary>
    ''' Sets the zoom size to the screen size and keeps zoom on, unlike clearing chkZoomEnable,
    ''' which also shows screen size but disables the inputs.
    ''' </summary>
    Private Sub btn_ZoomEQ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ZoomEQ.Click
        If formEnable = False Then Exit Sub
        numZoomW.Value = CDec(screenW)
        numZoomH.Value = CDec(screenH)
        picMain.Width = CInt(numZoomW.Value)
        picMain.Height = CInt(numZoomH.Value)
        chkZoomEnable.Checked = True
        save_f = True
    End Sub

    Private Sub 元の大きさで出力ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 元の大きさで出力ToolStripMenuItem.Click
        ' Exports at screenW × screenH, whatever the current zoom.
        bmpSave(screenW, screenH)
    End Sub

    Private Sub 現在の大きさで出力ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 現在の大きさで出力ToolStripMenuItem.Click
        ' Exports at the preview's current size, so the zoom setting applies.
        bmpSave(picMain.Width, picMain.Height)
    End Sub

    Private Sub スプライト画像出力ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles スプライト画像出力ToolStripMenuItem.Click
        ' Sprite and GIF exports both need animation data and stop with a message when there is
        ' none.
        If frmAnime_m.anime Is Nothing Then
            MsgBox("アニメデータがありません")
            Exit Sub
        End If
        frmAnime_m.anime_output_sprite()
    End Sub

    Private Sub GIFアニメ出力ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GIFアニメ出力ToolStripMenuItem.Click
        If frmAnime_m.anime Is Nothing Then
            MsgBox("アニメデータがありません")
            Exit Sub
        End If
        frmAnime_m.anime_output_gif()
    End Sub

    Private Sub パーツデータ出力ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles パーツデータ出力ToolStripMenuItem.Click
        ' The parts data output dialog is shown only when parts are loaded.
        If data Is Nothing Then
            MsgBox("パーツがありません")
            Exit Sub
        End If

        frmAnimeOut.ShowDialog()
    End Sub


End Class
