' Lets the user edit the step parameters of the animation form, including rotate, scale, pattern,
' mouse orbit, color and "other" settings, and runs the playback buttons. Each editor handler
' writes its controls into the entry of anime selected in listAnime, then calls
' frmAnime_m.createFrame to redraw. The shared flag formEnable guards against re-entry. Code that
' fills controls first sets it to False, so the change handlers exit at once, and then sets it
' back to True. The playback handlers change anime_state and frame. While playback is stopped, a
' mouse press on the preview edits the selected entry's move, rotate, scale, mouse or particle
' settings.
Imports Microsoft.DirectX

Partial Public Class frmAnime
    Inherits System.Windows.Forms.Form

#Region "Rotate"
    ''' <summary>
    ''' Reads the whole rotate group into anime(id).type_rotate on any change, not only the control
    ''' that fired, so the stored record always matches the form. The three radio buttons are tested
    ''' in turn. If none is checked, rotate_type keeps its previous value.
    ''' </summary>
    Private Sub Rotate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles chkRotate_X.CheckedChanged, _
            chkRotate_Y.CheckedChanged, _
            chkRotate_Z.CheckedChanged, _
            numRotate_X.ValueChanged, _
            numRotate_Y.ValueChanged, _
            numRotate_Z.ValueChanged, _
            rdRotate_To.CheckedChanged, _
            rdRotate_Add.CheckedChanged, _
            rdRotate_Simple.CheckedChanged, _
            cmbRotate_Simple.SelectedIndexChanged, _
            numRotate_Simple_Speed.ValueChanged, _
            chkRotate_Simple_Turn.CheckedChanged, _
            numRotate_Simple_MAX.ValueChanged, _
            numRotate_Simple_MIN.ValueChanged, _
            numRotate_Simple_Angle.ValueChanged

        ' formEnable is False while code loads values into these controls. Exiting here stops
        ' those changes from being written back or causing a redraw.
        If formEnable = False Then Exit Sub

        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        With anime(id).type_rotate
            If rdRotate_To.Checked = True Then
                .rotate_type = ROTATE_TYPE_TO
            End If
            If rdRotate_Add.Checked = True Then
                .rotate_type = ROTATE_TYPE_ADD
            End If
            If rdRotate_Simple.Checked = True Then
                .rotate_type = ROTATE_TYPE_SIMPLE
            End If

            .chk_x = chkRotate_X.Checked
            .chk_y = chkRotate_Y.Checked
            .chk_z = chkRotate_Z.Checked

            .x = numRotate_X.Value
            .y = numRotate_Y.Value
            .z = numRotate_Z.Value

            ' The combo offers different choices for 3D and 2D parts. Its index is therefore
            ' mapped through the matching link table to the stored simple_type number.
            If data_ani_draw(anime(id).parts_no).PartsType = TYPE_3D Then
                .simple_type = link_Rotate_Simple_3D.getNo_fromSubID(cmbRotate_Simple.SelectedIndex)
            Else
                .simple_type = link_Rotate_Simple_2D.getNo_fromSubID(cmbRotate_Simple.SelectedIndex)
            End If

            .simple_speed = numRotate_Simple_Speed.Value
            .simple_turn = chkRotate_Simple_Turn.Checked

            .simple_max = numRotate_Simple_MAX.Value
            .simple_min = numRotate_Simple_MIN.Value
            .simple_angle = numRotate_Simple_Angle.Value

            ' setFormEnable runs after the store so control states follow the new type. The redraw
            ' then uses the current frame number.
            setFormEnable()
            frmAnime_m.createFrame(frame)
        End With

    End Sub
#End Region

#Region "Scale"
    ''' <summary>
    ''' Works the same way as the rotate handler: every scale control is copied into
    ''' anime(id).type_scale on each change. If no radio button is checked, scale_type keeps its
    ''' previous value.
    ''' </summary>
    Private Sub Scale_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles chkScale_X.CheckedChanged, _
            chkScale_Y.CheckedChanged, _
            chkScale_Z.CheckedChanged, _
            numScale_X.ValueChanged, _
            numScale_Y.ValueChanged, _
            numScale_Z.ValueChanged, _
            rdScale_To.CheckedChanged, _
            rdScale_Add.CheckedChanged, _
            rdScale_Simple.CheckedChanged, _
            cmbScale_Simple.SelectedIndexChanged, _
            numScale_Simple_Speed.ValueChanged, _
            chkScale_Simple_Turn.CheckedChanged, _
            numScale_Simple_MAX.ValueChanged, _
            numScale_Simple_MIN.ValueChanged, _
            numScale_Simple_Size.ValueChanged

        If Not formEnable Then Exit Sub

        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        With anime(id).type_scale
            If rdScale_To.Checked = True Then
                .scale_type = SCALE_TYPE_TO
            End If
            If rdScale_Add.Checked = True Then
                .scale_type = SCALE_TYPE_ADD
            End If
            If rdScale_Simple.Checked = True Then
                .scale_type = SCALE_TYPE_SIMPLE
            End If

            .chk_x = chkScale_X.Checked
            .chk_y = chkScale_Y.Checked
            .chk_z = chkScale_Z.Checked

            .x = numScale_X.Value
            .y = numScale_Y.Value
            .z = numScale_Z.Value

            ' The 3D and 2D combos list different entries, so the index is translated by the link
            ' table for the part's type.
            If data_ani_draw(anime(id).parts_no).PartsType = TYPE_3D Then
                .simple_type = link_Scale_Simple_3D.getNo_fromSubID(cmbScale_Simple.SelectedIndex)
            Else
                .simple_type = link_Scale_Simple_2D.getNo_fromSubID(cmbScale_Simple.SelectedIndex)
            End If

            .simple_turn = chkScale_Simple_Turn.Checked

            .simple_speed = numScale_Simple_Speed.Value

            .simple_max = numScale_Simple_MAX.Value
            .simple_min = numScale_Simple_MIN.Value

            .simple_size = numScale_Simple_Size.Value
            setFormEnable()
            frmAnime_m.createFrame(frame)
        End With

    End Sub
#End Region

#Region "Pattern"
    ''' <summary>
    ''' Copies the pattern group into anime(id).type_pattern. play_action and stop_action store the
    ''' raw combo index, which is −1 when nothing is selected.
    ''' </summary>
    Private Sub Pattern_Changed(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles rdPattern_Play.CheckedChanged, _
            numPattern_Play_StartNo.ValueChanged, _
            numPattern_Play_Wait.ValueChanged, _
            cmbPattern_Play_Action.SelectedIndexChanged, _
            cmbPattern_Stop_Action.SelectedIndexChanged, _
            rdPattern_Stop.CheckedChanged, _
            rdPattern_No.CheckedChanged, _
            numPattern_No.ValueChanged
        If Not formEnable Then Exit Sub

        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        With anime(id).type_pattern
            If rdPattern_Play.Checked Then
                .type = PATTERN_TYPE_PLAY
            End If
            If rdPattern_Stop.Checked Then
                .type = PATTERN_TYPE_STOP
            End If
            If rdPattern_No.Checked Then
                .type = PATTERN_TYPE_NO
            End If

            .play_startNo = numPattern_Play_StartNo.Value
            .play_wait = numPattern_Play_Wait.Value

            .play_action = cmbPattern_Play_Action.SelectedIndex
            .stop_action = cmbPattern_Stop_Action.SelectedIndex

            .pattern_No = numPattern_No.Value

            ' getDivMax gives the highest pattern number the part allows. Values are stored first
            ' and then clamped. For example, with max 8 and an entry of 10, both the record and
            ' the control become 8. The guard is off during the write-back so this handler does
            ' not run again.
            Dim max As Integer = _data.data(anime(id).parts_no).getDivMax
            If .play_startNo > max Then
                formEnable = False
                .play_startNo = max
                numPattern_Play_StartNo.Value = max
                formEnable = True
            End If
            If .pattern_No > max Then
                formEnable = False
                .pattern_No = max
                numPattern_No.Value = max
                formEnable = True
            End If
            setFormEnable()
            frmAnime_m.createFrame(frame)
        End With
    End Sub
#End Region

#Region "Mouse"

    ''' <summary>
    ''' Replaces the orbit point at the selected list row with the X/Y/Z editor values. It then
    ''' refreshes that row's text so the list and orbit stay index-aligned.
    ''' </summary>
    Private Sub Mouse_Changed(ByVal sender As Object, ByVal e As System.EventArgs) _
       Handles numMouse_X.ValueChanged, _
               numMouse_Y.ValueChanged, _
               numMouse_Z.ValueChanged

        If Not formEnable Then Exit Sub

        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        Dim o_id As Integer = listMouse_List.SelectedIndex
        If o_id < 0 Then Exit Sub

        With anime(id).type_mouse
            Dim v As New Vector3(numMouse_X.Value, numMouse_Y.Value, numMouse_Z.Value)
            .orbit(o_id) = v
            updateMouseList(o_id, v)

            frmAnime_m.createFrame(frame)
        End With

    End Sub

    ''' <summary>
    ''' Writes the row as "x,y,z", the same format setMouseList uses. The guard keeps the list's
    ''' selection handler from reacting while the item is replaced.
    ''' </summary>
    Private Sub updateMouseList(ByVal o_id As Integer, ByVal v As Vector3)
        formEnable = False
        Dim s As String = v.X & "," & v.Y & "," & v.Z
        listMouse_List.Items(o_id) = s
        formEnable = True
    End Sub

    ''' <summary>
    ''' With no anime selected, only the control states are refreshed. With a row selected, that
    ''' orbit point is loaded into the editors.
    ''' </summary>
    Private Sub listMouse_List_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles listMouse_List.SelectedIndexChanged
        If Not formEnable Then Exit Sub
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then
            setFormEnable()
            Exit Sub
        End If

        Dim o_id As Integer = listMouse_List.SelectedIndex
        If o_id < 0 Then Exit Sub

        setFormData_Mouse(id, o_id)

    End Sub
    ''' <summary>
    ''' On any mouse button, the position editors are cleared and disabled through
    ''' setFormData_Mouse(id, -1). A right-click also removes the list selection. id may be −1 here
    ''' because that call does not read it.
    ''' </summary>
    Private Sub listMouse_List_Mouse_List(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles listMouse_List.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            listMouse_List.SelectedIndex = -1
        End If
        Dim id As Integer = listAnime.SelectedIndex
        setFormData_Mouse(id, -1)
    End Sub

    ''' <summary>
    ''' Loads one orbit point into the position editors, or zeroes and disables them when o_id is
    ''' below 0. For 2D parts only X and Y stay editable; Z is disabled. Every write happens under
    ''' the guard so Mouse_Changed does not store the values back.
    ''' </summary>
    Private Sub setFormData_Mouse(ByVal id As Integer, ByVal o_id As Integer)

        formEnable = False

        'データなし
        If o_id < 0 Then
            gpMouse_Pos.Enabled = False
            numMouse_X.Value = 0 : numMouse_Y.Value = 0 : numMouse_Z.Value = 0

            'データ有
        Else
            gpMouse_Pos.Enabled = True
            Dim v As Vector3 = anime(id).type_mouse.orbit(o_id)
            With v
                numMouse_X.Value = .X : numMouse_Y.Value = .Y : numMouse_Z.Value = .Z
            End With

            Dim parts_no As Integer = anime(id).parts_no
            If _data.data(parts_no).PartsType = TYPE_3D Then
                numMouse_X.Enabled = True
                numMouse_Y.Enabled = True
                numMouse_Z.Enabled = True
            Else
                numMouse_X.Enabled = True
                numMouse_Y.Enabled = True
                numMouse_Z.Enabled = False
            End If
        End If
        formEnable = True

    End Sub

    ''' <summary>
    ''' Rebuilds the list so row i shows orbit(i) as "x,y,z", and leaves it empty when orbit is
    ''' Nothing. tickAnime is stopped for the rebuild and always re-enabled afterwards, even if it
    ''' was off before the call.
    ''' </summary>
    Public Sub setMouseList(ByRef orbit As ArrayList)

        tickAnime.Enabled = False

        'リストBOX
        listMouse_List.BeginUpdate()
        listMouse_List.Items.Clear()

        If orbit IsNot Nothing Then
            For i As Integer = 0 To orbit.Count - 1
                Dim v As Vector3 = orbit(i)
                Dim s As String = v.X & "," & v.Y & "," & v.Z
                listMouse_List.Items.Add(s)
            Next i
        End If
        listMouse_List.EndUpdate()

        tickAnime.Enabled = True

    End Sub

    ''' <summary>
    ''' Has no formEnable check, so a programmatic change to the checkbox also starts or stops mouse
    ''' tracking.
    ''' </summary>
    Private Sub chkMouse_Start_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMouse_Start.CheckedChanged
        If chkMouse_Start.Checked Then
            frmAnime_7_Mouse.mMouse_Start()
        Else
            frmAnime_7_Mouse.mMouse_Stop()
        End If
    End Sub

    Private Sub numMouse_Interval_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numMouse_Interval.ValueChanged
        If Not formEnable Then Exit Sub
        mMouse_Interval = numMouse_Interval.Value
    End Sub

    ''' <summary>
    ''' Removes every second point, keeping the even-indexed ones. Worked with 5 points [a,b,c,d,e]:
    ''' i_max is 3 and j runs 1 to 4. Removing at 1 and then at 2 leaves [a,c,e], and j=3 and j=4
    ''' are past the end. With 4 points [a,b,c,d] the result is [a,c].
    ''' </summary>
    Private Sub btnMouse_div2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMouse_div2.Click
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub
        With anime(id).type_mouse
            Dim i_max As Integer = Math.Ceiling(.orbit.Count / 2)
            Dim j As Integer = 1
            For i As Integer = 0 To i_max
                If j < .orbit.Count Then .orbit.RemoveAt(j)
                j += 1
            Next i

            ' The list is rebuilt and the editors are cleared with the guard off. The selection
            ' reset therefore does not reload a point.
            formEnable = False
            setMouseList(anime(id).type_mouse.orbit)
            setFormData_Mouse(id, -1)

            frmAnime_m.createFrame(frame)

            formEnable = True
        End With

    End Sub

    ''' <summary>
    ''' Inserts the midpoint between each pair of neighbours, so n points become 2n−1. The For bound
    ''' is evaluated once, before any insert. With [a,b,c] the bound is 4: i=1 inserts mid(a,b), and
    ''' i=3 then pairs b and c, giving [a,ab,b,bc,c]. With one or zero points the loop does not run.
    ''' </summary>
    Private Sub btnMouse_mul2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMouse_mul2.Click
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        With anime(id).type_mouse
            For i As Integer = 1 To .orbit.Count * 2 - 1 - 1 Step 2
                Dim v0 As Vector3 = CType(.orbit(i - 1), Vector3)
                Dim v1 As Vector3 = CType(.orbit(i), Vector3)
                Dim vAdd As Vector3 = Vector3.Add(v0, v1)
                vAdd.X /= 2
                vAdd.Y /= 2
                vAdd.Z /= 2
                .orbit.Insert(i, vAdd)
            Next i

            formEnable = False
            setMouseList(anime(id).type_mouse.orbit)
            setFormData_Mouse(id, -1)

            frmAnime_m.createFrame(frame)

            formEnable = True
        End With


    End Sub

    Private Sub btnMouse_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMouse_Clear.Click
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        anime(id).type_mouse.orbit.Clear()
        formEnable = False
        setMouseList(anime(id).type_mouse.orbit)
        setFormData_Mouse(id, -1)

        frmAnime_m.createFrame(frame)

        formEnable = True
    End Sub

    ''' <summary>
    ''' Inserts a zero vector before the selected point, or at the front when nothing is selected.
    ''' It then selects o_id + 1, which is the point that was selected before the insert. For
    ''' example, with row 2 selected, the new point takes row 2 and the selection moves to row 3.
    ''' </summary>
    Private Sub btnMouse_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMouse_Add.Click
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        Dim o_id As Integer = listMouse_List.SelectedIndex
        If o_id < 0 Then o_id = 0

        With anime(id).type_mouse
            Dim v As New Vector3(0, 0, 0)
            .orbit.Insert(o_id, v)
            formEnable = False
            setMouseList(anime(id).type_mouse.orbit)

            frmAnime_m.createFrame(frame)

            ' Passing True lets the selection change reach listMouse_List_SelectedIndexChanged,
            ' which loads the chosen point into the editors.
            selectListMouse(o_id + 1, True)
            formEnable = True
        End With

    End Sub

    ''' <summary>
    ''' b decides whether the selection change triggers the list's handler. formEnable is True
    ''' afterwards whatever b was. An index past the end selects the last row, and in an empty list
    ''' that gives −1.
    ''' </summary>
    Private Sub selectListMouse(ByVal id As Integer, ByVal b As Boolean)
        formEnable = b
        If id < 0 Then
            listMouse_List.SelectedIndex = 1
        ElseIf id >= listMouse_List.Items.Count Then
            listMouse_List.SelectedIndex = listMouse_List.Items.Count - 1
        Else
            listMouse_List.SelectedIndex = id
        End If
        formEnable = True
    End Sub

    ''' <summary>
    ''' Asks for confirmation first; Cancel jumps to end_sub and leaves the orbit untouched.
    ''' </summary>
    Private Sub btnMouse_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMouse_Delete.Click
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        Dim o_id As Integer = listMouse_List.SelectedIndex
        If o_id < 0 Then Exit Sub

        If MsgBox("選択した軌道データを削除します", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
            GoTo end_sub
        End If

        With anime(id).type_mouse
            .orbit.RemoveAt(o_id)
            formEnable = False
            setMouseList(anime(id).type_mouse.orbit)

            frmAnime_m.createFrame(frame)

            ' Selecting the same index shows the point that followed the deleted one. When the
            ' last row was deleted, the selection falls back to the new last row.
            selectListMouse(o_id, True)

            formEnable = True
        End With

end_sub:


    End Sub

    ''' <summary>
    ''' Maps the combo index through link_MouseMarker to the marker number. This handler has no
    ''' formEnable check.
    ''' </summary>
    Private Sub cmbMouse_Marker_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMouse_Marker.SelectedIndexChanged
        frmAnime_7_Mouse.mMouse_Marker = link_MouseMarker.getNo_fromSubID(cmbMouse_Marker.SelectedIndex)
    End Sub
#End Region

#Region "Nothing"

    ''' <summary>
    ''' Any change in the color group sets color_type to COLOR_TYPE_TO and rebuilds draw_color from
    ''' the four numeric boxes. The preview label therefore shows the same alpha as the stored
    ''' color.
    ''' </summary>
    Private Sub rdColor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdColor.CheckedChanged, numColor_A.ValueChanged, chkA.CheckedChanged, chkB.CheckedChanged, numColor_R.ValueChanged, chkG.CheckedChanged, numColor_B.ValueChanged, chkR.CheckedChanged, numColor_G.ValueChanged
        If Not formEnable Then Exit Sub

        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        With anime(id).type_color
            .color_type = COLOR_TYPE_TO
            .chk_a = chkA.Checked
            .chk_r = chkR.Checked
            .chk_g = chkG.Checked
            .chk_b = chkB.Checked

            Dim a As Integer = numColor_A.Value
            Dim r As Integer = numColor_R.Value
            Dim g As Integer = numColor_G.Value
            Dim b As Integer = numColor_B.Value
            .draw_color = Color.FromArgb(a, r, g, b)
            lblColor.BackColor = .draw_color

            setFormEnable()
            frmAnime_m.createFrame(frame)
        End With
    End Sub

    ''' <summary>
    ''' Keeps the stored alpha and takes R, G and B from the dialog, while the label shows the color
    ''' fully opaque. The R/G/B checkboxes and numbers are updated with the guard off so
    ''' rdColor_CheckedChanged does not rebuild draw_color. No redraw is requested here.
    ''' </summary>
    Private Sub btnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor.Click
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        mCursor.mCursor_Set(Cursors.WaitCursor)

        Dim f As New ColorDialog
        f.Color = anime(id).type_color.draw_color
        f.FullOpen = False
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then

            With anime(id).type_color
                .draw_color = Color.FromArgb(.draw_color.A, f.Color.R, f.Color.G, f.Color.B)
                lblColor.BackColor = Color.FromArgb(255, f.Color.R, f.Color.G, f.Color.B)

                formEnable = False
                chkR.Checked = True
                chkG.Checked = True
                chkB.Checked = True
                .chk_r = True
                .chk_g = True
                .chk_b = True
                numColor_R.Value = .draw_color.R
                numColor_G.Value = .draw_color.G
                numColor_B.Value = .draw_color.B
                formEnable = True

            End With

        End If

    End Sub


    Private Sub chkSlowDown_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''マーカーON
    Private Sub frmAnime_Particle_Marker_ON(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Sets the particle marker flag to 1; the OFF handler below sets it to 0.
        mParticle_maker = 1
    End Sub

    ''マーカーOFF
    Private Sub frmAnime_Particle_Marker_OFF(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mParticle_maker = 0
    End Sub

#End Region

#Region "Other"
    ''' <summary>
    ''' Switches the "other" type to visible and refreshes control states, but does not redraw the
    ''' frame.
    ''' </summary>
    Private Sub rdOther_TypeVisible_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdOther_TypeVisible.CheckedChanged

        If Not formEnable Then Exit Sub

        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        With anime(id).type_other
            .type = OTHER_TYPE_VISIBLE

            setFormEnable()
        End With
    End Sub

    Private Sub rdOther_TypeMemo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdOther_TypeMemo.CheckedChanged
        If Not formEnable Then Exit Sub
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        With anime(id).type_other
            .type = OTHER_TYPE_MEMO
            setFormEnable()
        End With
    End Sub

    ''' <summary>
    ''' Stores the visibility value that link_Other_Visible.getSubId returns for the combo index,
    ''' then redraws.
    ''' </summary>
    Private Sub cmbOther_Special_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOther_Visible.SelectedIndexChanged
        If Not formEnable Then Exit Sub
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        With anime(id).type_other
            .visible = link_Other_Visible.getSubId(cmbOther_Visible.SelectedIndex)
            setFormEnable()
            frmAnime_m.createFrame(frame)
        End With
    End Sub

    ''' <summary>
    ''' Commas are stripped, so the stored memo never contains one. The cleaned text is written back
    ''' with the guard off so this handler does not run on its own change.
    ''' </summary>
    Private Sub txtOther_MemoText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOther_MemoText.TextChanged
        If Not formEnable Then Exit Sub
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        With anime(id).type_other
            formEnable = False
            .memo = txtOther_MemoText.Text.Replace(",", "")
            txtOther_MemoText.Text = .memo

            formEnable = True
        End With

    End Sub

    ''' <summary>
    ''' Only the memo mode changes here; no control refresh or redraw follows.
    ''' </summary>
    Private Sub rdOther_MemoSet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdOther_MemoSet.CheckedChanged
        If Not formEnable Then Exit Sub
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub
        anime(id).type_other.memoType = OTHER_MEMO_TYPE_SET

    End Sub

    Private Sub rdOther_MemoAdd_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdOther_MemoAdd.CheckedChanged
        If Not formEnable Then Exit Sub
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub
        anime(id).type_other.memoType = OTHER_MEMO_TYPE_ADD
    End Sub


    ''' <summary>
    ''' Turning the target on also resets numType0_StartFrame to 1 and numType0_ActFrame to 0.
    ''' formEnable is still True at that point, so any handlers on those controls react to the
    ''' change.
    ''' </summary>
    Private Sub chkOther_target_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOther_target.CheckedChanged
        If formEnable = False Then Exit Sub
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub
        With anime(id).type_other
            If chkOther_target.Checked = False Then
                .memoIsTarget = OTHER_MEMO_TARGET_OFF
            Else
                .memoIsTarget = OTHER_MEMO_TARGET_ON
                numType0_StartFrame.Value = 1
                numType0_ActFrame.Value = 0
            End If
        End With
    End Sub

    ''' <summary>
    ''' Draws the chosen target frame directly. The playback frame counter and the frame bar are
    ''' left unchanged.
    ''' </summary>
    Private Sub numOther_TargetFrame_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numOther_TargetFrame.ValueChanged
        If formEnable = False Then Exit Sub
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub
        With anime(id).type_other
            .targetFrame = numOther_TargetFrame.Value
            frmAnime_m.createFrame(.targetFrame)
        End With
    End Sub



#End Region

#Region "Timer"

    ''' <summary>
    ''' Works as a three-state toggle: stopped starts from frame 1, paused resumes at the current
    ''' frame, and playing pauses. After every press, backClear_f is copied from backClear.
    ''' </summary>
    Private Sub btnPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlay.Click

        If anime_state = ANIME_STOP Then
            Call mAnime_start()

        ElseIf anime_state = ANIME_PAUSE Then
            Call mAnime_restart()

        ElseIf anime_state = ANIME_PLAYING Then
            Call mAnime_pause()

        ElseIf anime_state = ANIME_PLAYING Then
            Call mAnime_pause()

        End If
        setFormEnable()

        backClear_f = backClear

    End Sub

    Private Sub mAnime_start()
        ' Playback starts at frame 1: the counter, label and bar are put on the frame drawn here.
        XZ_Line = 0

        anime_state = ANIME_PLAYING
        btnPlay.BackgroundImage = My.Resources.ani_pause

        frame = 1
        frmAnime_m.createFrame(frame)
        setFrame(frame)

    End Sub
    ''' <summary>
    ''' Resumes playback without resetting or redrawing the frame.
    ''' </summary>
    Private Sub mAnime_restart()
        XZ_Line = 0
        anime_state = ANIME_PLAYING
        btnPlay.BackgroundImage = My.Resources.ani_pause
    End Sub


    ''' <summary>
    ''' Clears the particle init_f flag of every anime entry, and does nothing when anime is
    ''' Nothing.
    ''' </summary>
    Private Sub mAnime_reset_start_f()
        If anime Is Nothing Then Exit Sub
        For i As Integer = 0 To anime.Length - 1
            anime(i).type_particle.init_f = False
        Next i
    End Sub

    Private Sub mAnime_pause()
        btnPlay.BackgroundImage = My.Resources.ani_play
        anime_state = ANIME_PAUSE
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        mAnime_stop()
    End Sub

    ''' <summary>
    ''' Sets XZ_Line to 1 when w_XZ_Line is set and to 0 otherwise. backClear_f is forced to True
    ''' before frame 1 is drawn. The particle flags are reset only after that draw.
    ''' </summary>
    Private Sub mAnime_stop()
        XZ_Line = If(w_XZ_Line, 1, 0)
        btnPlay.BackgroundImage = My.Resources.ani_play
        anime_state = ANIME_STOP
        backClear_f = True

        '1フレできれいにさせてあげる
        frame = 1
        frmAnime_m.createFrame(frame)
        mAnime_reset_start_f()
        formEnable = False
        setFrame(frame)
        formEnable = True
        setFormEnable()
    End Sub

    ''' <summary>
    ''' Steps forward by 1 + frame_skip and pauses. For example, with frame 9, frame_skip 2 and
    ''' frame_max 10, frame becomes 12. End action STOP then gives 10 and LOOP gives 1. A frame
    ''' below 1 is raised to 1 before the step.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        XZ_Line = 0
        anime_state = ANIME_PAUSE
        If frame < 1 Then frame = 1
        frame += (1 + frame_skip)
        ' Past frame_max, as in playback, the end action either clamps to the last frame or wraps
        ' to 1. Other end actions leave the frame past the maximum.
        If frame > frame_max Then
            If anime_endAction = ANIME_END_STOP Then
                frame = frame_max
            ElseIf anime_endAction = ANIME_END_LOOP Then
                frame = 1
            End If
        End If

        frmAnime_m.createFrame(frame)

        formEnable = False
        setFrame(frame)
        formEnable = True
        setFormEnable()
    End Sub

    ''' <summary>
    ''' Steps back by 1 + frame_skip, after first pulling a frame past frame_max back according to
    ''' the end action. For example, frame 5 with skip 1 gives 3. Frame 2 gives 0, which is clamped
    ''' to 1, and the state becomes STOPPED instead of PAUSED.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        XZ_Line = 0
        anime_state = ANIME_PAUSE
        If frame > frame_max Then
            If anime_endAction = ANIME_END_STOP Then
                frame = frame_max
            ElseIf anime_endAction = ANIME_END_LOOP Then
                frame = 1
            End If

        End If
        frame -= (1 + frame_skip)
        If frame <= 1 Then
            frame = 1
            anime_state = ANIME_STOP
        End If
        frmAnime_m.createFrame(frame)


        formEnable = False
        setFrame(frame)
        formEnable = True
        setFormEnable()
    End Sub

    ''' <summary>
    ''' The bar moves only when v is within its Maximum; the label always shows v.
    ''' </summary>
    Private Sub setFrame(ByVal v As Integer)

        If v <= barFrame.Maximum Then
            barFrame.Value = v
        End If
        lblFrame_now.Text = v.ToString

    End Sub

#End Region

#Region "Mouse"
    Private Sub picMain_Anime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMain_Anime.Click
    End Sub

    ''マウス移動
    Private Sub picMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMain_Anime.MouseDown

        ' When zoom is on, the click is converted from the zoomed preview back to screen pixels.
        ' For example, with screenW 640 and a zoom width of 1280, a click at X 320 maps to 640 ×
        ' 320 / 1280 = 160.
        Dim v1 As System.Drawing.Point = e.Location

        If frmMain.chkZoomEnable.Checked Then
            v1.X = screenW * (e.Location.X / frmMain.numZoomW.Value)
            v1.Y = screenH * (e.Location.Y / frmMain.numZoomH.Value)
        End If

        '現在の座座標取得
        setHelp_MouseCursor(v1.X, v1.Y)

        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then
            moving_id = -1
            Exit Sub
        End If

        Dim part_no As Integer = cmbTarget.SelectedIndex
        If part_no < 0 Then
            moving_id = -1
            Exit Sub
        End If

        ' Edits happen only while stopped. moving_S keeps the raw, unscaled click location. The
        ' branches are tested in order, and the first type that matches decides what is edited.
        If anime_state = ANIME_STOP Then

            moving_id = id
            moving_S = e.Location

            With anime(id)
                Dim v As Vector3 = mDX_Define.Vec000

                '移動
                If .isMoveTypeTo Then

                    ' 3D parts keep their current move position, which is saved in moving_DEF. 2D
                    ' parts jump to the clicked point and keep their Z. In both cases the values
                    ' are written back to the editors and all three axes are enabled.
                    If _data.data(part_no).PartsType = TYPE_3D Then
                        moving_DEF = New Vector3(.type_move.x, .type_move.y, .type_move.z)
                        v = moving_DEF
                    Else
                        v.X = v1.X
                        v.Y = v1.Y
                        v.Z = .type_move.z
                    End If
                    .type_move.x = v.X
                    .type_move.y = v.Y
                    .type_move.z = v.Z
                    setMovePos(v)

                    .type_move.chk_x = True
                    .type_move.chk_y = True
                    .type_move.chk_z = True
                ' Rotate and scale only record their starting values and enable all axes; the
                ' values themselves are not changed on mouse down.
                ElseIf .isRotateTypeTo Then
                    '回転
                    parts_angle_S = New Vector3(.type_rotate.x, .type_rotate.y, .type_rotate.z)

                    .type_rotate.chk_x = True
                    .type_rotate.chk_y = True
                    .type_rotate.chk_z = True
                ElseIf .isScaleTypeTo Then
                    'ズーム
                    parts_zoom_S = New Vector3(.type_scale.x, .type_scale.y, .type_scale.z)

                    .type_scale.chk_x = True
                    .type_scale.chk_y = True
                    .type_scale.chk_z = True
                ElseIf .isMouse Then
                    'マウス追跡
                    frmAnime_7_Mouse.mMouse_Interval_Count = 0
                    frmAnime_7_Mouse.mMouse_run(v1.X, v1.Y)

                ElseIf .isParticle Then

                    '座標移動
                    If _data.data(part_no).PartsType = TYPE_3D Then
                        moving_DEF = New Vector3(.type_particle.X, .type_particle.Y, .type_particle.Z)
                        v = moving_DEF
                    Else
                        'マウスで動かし場合
                        v.X = v1.X - _data.data(part_no).X
                        v.Y = v1.Y - _data.data(part_no).Y
                        v.Z = .type_particle.Z
                    End If
                    .type_particle.X = v.X
                    .type_particle.Y = v.Y
                    .type_particle.Z = v.Z
                    ' The particle window receives the new position only if it is already open.
                    If _com.isLoaded("frmParticle") Then
                        frmParticle.setParticle_Hosei(v)
                    End If
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Fills the move editors with the guard off so their change handlers do not store the values
    ''' back. setRotatePos and setScalePos below do the same for their groups.
    ''' </summary>
    Private Sub setMovePos(ByVal v As Vector3)
        formEnable = False
        numMove_X.Value = v.X : numMove_Y.Value = v.Y : numMove_Z.Value = v.Z
        formEnable = True
    End Sub
    Private Sub setRotatePos(ByVal v As Vector3)
        formEnable = False
        numRotate_X.Value = v.X : numRotate_Y.Value = v.Y : numRotate_Z.Value = v.Z
        formEnable = True
    End Sub
    Private Sub setScalePos(ByVal v As Vector3)
        formEnable = False
        numScale_X.Value = v.X : numScale_Y.Value = v.Y : numScale_Z.Value = v.Z
        formEnable = True
    End Sub

    ''マウスがフォームから外れたとき
    Private Sub picMain_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMain_Anime.MouseLeave
        Dim id As Integer = moving_id
    End Sub

#End Region

#Region "Help"

    ''' <summary>
    ''' Shows the cursor position after the zoom conversion, in screen pixels.
    ''' </summary>
    Private Sub setHelp_MouseCursor(ByVal x As Integer, ByVal y As Integer)
        lblHelp.Text = "カーソル位置：" & x & " , " & y
    End Sub


#End Region
End Class
