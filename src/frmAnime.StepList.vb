Partial Public Class frmAnime
    Inherits System.Windows.Forms.Form

#Region "Load"

    'ロード
    Private Sub frmAnime_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every control is filled with the change handlers muted; init turns them on again.
        formEnable = False
        ' Playback starts stopped, and setFormEnable reads this state to decide whether 再生 is
        ' enabled.
        anime_state = ANIME_STOP
        ' Frame 1 is the first frame: init passes it to setFrame, and setListAnime redraws it
        ' through createFrame.
        frame = 1

        ' Stop and close put the XZ grid setting back from this.
        w_XZ_Line = (_data.XZ_Line <> 0)

        'コンボボックスセット
        frmAnime_m.mAnime_init()
        ' The end-action combo is filled from the link_Anime_End table before its SelectedIndex is
        ' set further down, because getSubId turns the saved end action into a position in this
        ' same list.
        link_Anime_End.setComboBox(cmbAnimeEnd)

        '対象パーツ
        cmbTarget.Items.Clear()
        ' Part names are added in _data.data order, so a combo index is a part index. setFormData
        ' and cmbTarget_SelectedIndexChanged rely on this to use parts_no directly. The loop reads
        ' _data.data.Length, so the part array must exist when this form loads.
        For i As Integer = 0 To _data.data.Length - 1
            cmbTarget.Items.Add(_data.data(i).Name)
        Next i

        ' The handlers are muted here, so this does not reset the frame or rebuild it the way
        ' numFrame_Max_ValueChanged does. A NumericUpDown throws when given a value outside
        ' Minimum to Maximum, so the saved frame count must fit the control.
        numFrame_Max.Value = _data.frame_max
        ' The bar's Maximum follows the frame count, matching the clamp in SetBarFrame, so any
        ' frame from 1 to frame_max can be shown on the bar.
        barFrame.Maximum = _data.frame_max
        ' Wait and skip are copied as stored. The timer shows each frame for frame_wait + 1 ticks
        ' and advances by 1 + frame_skip.
        numWait.Value = _data.frame_wait
        numSkip.Value = _data.frame_skip
        ' cmbAnimeEnd_SelectedIndexChanged has no formEnable check, so this assignment also runs
        ' it. That handler writes the combo position back into anime_endAction and builds a frame.
        cmbAnimeEnd.SelectedIndex = link_Anime_End.getSubId(_data.anime_endAction)

        ' The picture box takes the main window's canvas size, zoomed or not, as the mouse
        ' handlers map its pixels back through the same zoom.
        If frmMain.chkZoomEnable.Checked Then
            ' CInt rounds the Decimal zoom size to whole pixels. The mouse handlers divide by the
            ' same numZoomW and numZoomH values to map the cursor back to canvas coordinates.
            picMain_Anime.Width = CInt(frmMain.numZoomW.Value)
            picMain_Anime.Height = CInt(frmMain.numZoomH.Value)
        Else
            ' Without zoom, one picture-box pixel is one canvas pixel, so the mouse handlers use
            ' e.Location unchanged.
            picMain_Anime.Width = screenW
            picMain_Anime.Height = screenH
        End If

        ' A screen-wide effect reads the render target back into this surface.
        frmAnime_m.create_effect_surface()

        ' init runs last, after every control has its value, and it turns the handlers back on.
        init()
    End Sub

    ''' <summary>
    ''' Shows the step list from frmAnime_m.anime with nothing selected and draws the current frame,
    ''' which Load and 新規作成 (through mAnime_stop) have set to 1.
    ''' </summary>
    Public Sub init()
        ' createFrame does nothing without steps, so the working copies are built here to draw the
        ' parts as they are.
        frmAnime_m.init_anime()
        ' setFrame runs with the handlers muted, so any control changes it makes are ignored by
        ' handlers that check formEnable.
        formEnable = False
        setFrame(frame)
        formEnable = True
        ' No step is selected at start. setListAnime also disables the parameter group and draws
        ' the current frame.
        setListAnime(-1)
        ' Starts the animation timer. frmAnime_FormClosed switches it off again.
        _com.setTimerEnable_Anime(True)
    End Sub

    ''' <summary>
    ''' The 移動 and 移動2 tabs both write type_move.move_type, so no radio button is left checked
    ''' for a kind that the step does not have.
    ''' </summary>
    Public Sub clear_rdMove()
        ' Muted so that unchecking the radios does not run Move_ValueChanged or
        ' Move2_ValueChanged, which would write a kind into the selected step.
        formEnable = False
        rdMove_To.Checked = False
        rdMove_Add.Checked = False
        rdMove_SimpleAnime.Checked = False
        rdMove_Func.Checked = False
        rdMove2_Direction.Checked = False
        rdMove2_Parts.Checked = False
        ' Handlers come back on only after every move radio is cleared.
        formEnable = True
    End Sub

#End Region

#Region "List"

    ''' <summary>
    ''' Fills the step list and the start-after list with the step names and selects index, which
    ''' loads that step into the form (-1 selects nothing).
    ''' </summary>
    Private Sub setListAnime(ByVal index As Integer)
        ' Muted while the lists are rebuilt. Clearing a list that has a selection raises
        ' SelectedIndexChanged, and the handlers would otherwise act on half-built lists.
        formEnable = False
        listAnime.Items.Clear()
        ' cmbType1_No gets the same names in the same order, so its index is a step index and can
        ' be stored as type1_target_id. Both lists must be rebuilt together whenever steps are
        ' added, removed or reordered.
        cmbType1_No.Items.Clear()
        ' With no steps anime can be Nothing, and both lists are then left empty.
        If anime IsNot Nothing Then
            For i As Integer = 0 To anime.Length - 1
                listAnime.Items.Add(anime(i).name)
                cmbType1_No.Items.Add(anime(i).name)
            Next i
        End If
        ' Handlers are back on before the selection is set. An index of 0 or more therefore raises
        ' listAnime_SelectedIndexChanged, which loads the step with setFormData and updates which
        ' controls are enabled.
        formEnable = True

        ' After Clear the index is already -1, so selecting nothing raises no event.
        listAnime.SelectedIndex = index
        If index < 0 Then setFormEnable()
        ' The frame is rebuilt on every call, so adding, copying, deleting or reordering steps
        ' shows on the canvas at once.
        frmAnime_m.createFrame(frame)
    End Sub

    Private Sub listAnime_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listAnime.SelectedIndexChanged
        ' Skips the selection changes made while the lists are refilled or while a step is being
        ' loaded.
        If formEnable = False Then Exit Sub

        Dim id As Integer = listAnime.SelectedIndex
        ' With -1 the controls keep the previous step's values, but setFormEnable disables the
        ' parameter group so those values cannot be edited.
        If id >= 0 Then
            setFormData(id)
        End If
        setFormEnable()
    End Sub

    Private Sub listAnime_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles listAnime.MouseDown
        ' The change to -1 raises SelectedIndexChanged, which takes the nothing-selected path.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            listAnime.SelectedIndex = -1
        End If
    End Sub

    '追加
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The new step goes at index n, the current count. With no steps n stays 0, and ReDim
        ' Preserve anime(0) creates a one-element array. With 3 steps the array grows to 4, and
        ' the new step is named 新規イベント3.
        Dim n As Integer = 0
        If anime IsNot Nothing Then n = anime.Length
        ReDim Preserve anime(n)
        anime(n) = New stAnime("新規イベント" & n)
        ' Selecting the new step loads it into the form for editing.
        setListAnime(n)
    End Sub

    'コピー追加
    Private Sub btnCopyAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyAdd.Click
        Dim id As Integer = listAnime.SelectedIndex
        ' Copying needs a selected step. When one is selected, anime has at least one element, so
        ' anime.Length below is safe to read.
        If id < 0 Then Exit Sub

        Dim n As Integer = anime.Length
        ReDim Preserve anime(n)
        ' The copy is added at the end, and its name gets the new index as a suffix. For example,
        ' copying "walk" when there are 5 steps adds "walk_5" at index 5.
        anime(n) = anime(id).clone()
        anime(n).name &= "_" & n
        setListAnime(n)
    End Sub

    '削除
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        If MsgBox("選択したイベントを削除します", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub

        ' Each step after id moves down one place. For example, with 4 steps and id 1,
        ' anime(1)=anime(2) and then anime(2)=anime(3); the ReDim then drops the duplicate last
        ' slot.
        For i As Integer = id To anime.Length - 2
            anime(i) = anime(i + 1)
        Next i
        ' Removing the only step gives ReDim Preserve anime(-1). That leaves an empty array with
        ' Length 0, not Nothing, so the loop below and the Length check still work.
        ReDim Preserve anime(anime.Length - 2)

        ' Steps that start after the deleted one no longer start (-1), and later ones move up.
        For i As Integer = 0 To anime.Length - 1
            ' Start-after references are indexes, so they are renumbered. Deleting id 1 turns a
            ' reference to 1 into -1 and a reference to 3 into 2, and leaves a reference to 0
            ' unchanged.
            If anime(i).type1_target_id = id Then
                anime(i).type1_target_id = -1
            ElseIf anime(i).type1_target_id > id Then
                anime(i).type1_target_id -= 1
            End If
        Next i

        ' setListAnime redraws the parts with the remaining steps before an empty list is let go.
        setListAnime(-1)
        ' dispose_anime runs only when the last step is gone, and only after the redraw has used
        ' the remaining steps.
        If anime.Length = 0 Then frmAnime_m.dispose_anime()
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Dim id As Integer = listAnime.SelectedIndex
        ' The first step (0) cannot move up, and -1 means nothing is selected.
        If id <= 0 Then Exit Sub
        swapAnime(id, id - 1)
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Dim id As Integer = listAnime.SelectedIndex
        ' The last step cannot move down. This bound matches btnDown.Enabled in setFormEnable.
        If id < 0 OrElse id >= anime.Length - 1 Then Exit Sub
        swapAnime(id, id + 1)
    End Sub

    ''' <summary>
    ''' Steps run in list order, so swapping changes which one acts first. Start-after references
    ''' follow the swapped steps, as parts_replace_anime does for parts.
    ''' </summary>
    Private Sub swapAnime(ByVal id1 As Integer, ByVal id2 As Integer)
        ' Swaps the two entries through a temporary variable.
        Dim w As stAnime = anime(id1)
        anime(id1) = anime(id2)
        anime(id2) = w
        ' References are swapped with ElseIf, so a reference just changed from id1 to id2 is not
        ' turned back in the same pass. For example, swapping 2 and 3 turns references to 2 into 3
        ' and references to 3 into 2, and leaves all others unchanged.
        For i As Integer = 0 To anime.Length - 1
            If anime(i).type1_target_id = id1 Then
                anime(i).type1_target_id = id2
            ElseIf anime(i).type1_target_id = id2 Then
                anime(i).type1_target_id = id1
            End If
        Next i
        ' id2 now holds the step that was selected, so the selection follows it and the up and
        ' down buttons update for its new place.
        setListAnime(id2)
    End Sub

#End Region

#Region "Form"

    ''' <summary>
    ''' Loads step id into every tab. The handlers are muted meanwhile, and each value must lie
    ''' inside its control's Minimum to Maximum.
    ''' </summary>
    Public Sub setFormData(ByVal id As Integer)
        ' Every control assignment below raises its change event. The mute keeps those handlers
        ' from writing half-loaded values back into the step.
        formEnable = False
        With anime(id)
            txtName.Text = .name
            ' parts_no is a part index, because cmbTarget lists the parts in _data.data order; -1
            ' leaves no part selected.
            cmbTarget.SelectedIndex = .parts_no
            numType0_StartFrame.Value = .type0_StartFrame
            numType0_ActFrame.Value = .type0_ActFrame
            ' Only START_TYPE_1 checks the box; any other start type shows as unchecked.
            chkStartType.Checked = (.startType = START_TYPE_1)
            ' type1_target_id is a step index. It selects correctly because cmbType1_No holds the
            ' step names in list order; -1 selects nothing.
            cmbType1_No.SelectedIndex = .type1_target_id
            ' Stored numbers and combo positions can differ, so the link tables translate between
            ' them: getSubId here, and getNo_fromSubID in the handlers.
            cmbType1_SE.SelectedIndex = link_startType1_SE.getSubId(.type1_SE)
            ' Showing the step's tab does not rewrite act_type, because
            ' tabType_SelectedIndexChanged exits while the handlers are muted.
            tabType.SelectedIndex = link_tabType.getSubId(.act_type)

            ' The simple-animation combos list the moves for the part's kind, and the handlers map
            ' their index through the same table.
            Dim is3D As Boolean = False
            ' A step without a part (parts_no -1) gets the 2D lists.
            If .parts_no >= 0 Then is3D = (_data.data(.parts_no).PartsType = TYPE_3D)
            ' setComboBox refills the items, so each SelectedIndex is set after its list is filled
            ' and from the same table. Move_ValueChanged reads the index back through the matching
            ' 2D or 3D table.
            If is3D Then
                link_Move_Simple_3D.setComboBox(cmbMove_Simple)
                link_Rotate_Simple_3D.setComboBox(cmbRotate_Simple)
                link_Scale_Simple_3D.setComboBox(cmbScale_Simple)
                cmbMove_Simple.SelectedIndex = link_Move_Simple_3D.getSubId(.type_move.simple_type)
                cmbRotate_Simple.SelectedIndex = link_Rotate_Simple_3D.getSubId(.type_rotate.simple_type)
                cmbScale_Simple.SelectedIndex = link_Scale_Simple_3D.getSubId(.type_scale.simple_type)
            Else
                link_Move_Simple_2D.setComboBox(cmbMove_Simple)
                link_Rotate_Simple_2D.setComboBox(cmbRotate_Simple)
                link_Scale_Simple_2D.setComboBox(cmbScale_Simple)
                cmbMove_Simple.SelectedIndex = link_Move_Simple_2D.getSubId(.type_move.simple_type)
                cmbRotate_Simple.SelectedIndex = link_Rotate_Simple_2D.getSubId(.type_rotate.simple_type)
                cmbScale_Simple.SelectedIndex = link_Scale_Simple_2D.getSubId(.type_scale.simple_type)
            End If

            '移動・移動2
            With .type_move
                ' Each radio is checked only when move_type matches it. A 移動 kind therefore leaves
                ' the 移動2 radios unchecked, and the other way round.
                rdMove_To.Checked = (.move_type = MOVE_TYPE_TO)
                rdMove_Add.Checked = (.move_type = MOVE_TYPE_ADD)
                rdMove_SimpleAnime.Checked = (.move_type = MOVE_TYPE_SIMPLE)
                rdMove_Func.Checked = (.move_type = MOVE_TYPE_FUNC)
                rdMove2_Direction.Checked = (.move_type = MOVE_TYPE_DIR)
                rdMove2_Parts.Checked = (.move_type = MOVE_TYPE_PARTS)
                chkMove_X.Checked = .chk_x
                chkMove_Y.Checked = .chk_y
                chkMove_Z.Checked = .chk_z
                numMove_X.Value = .x
                numMove_Y.Value = .y
                numMove_Z.Value = .z
                numMove_Simple_Speed.Value = .simple_speed
                numMove_Simple_Size.Value = .simple_size
                chkMove_Simple_Turn.Checked = .simple_turn
                chkMove_Func_X.Checked = .chk_func_x
                chkMove_Func_Y.Checked = .chk_func_y
                chkMove_Func_Z.Checked = .chk_func_z
                cmbMove_Func_X.SelectedIndex = link_move_func.getSubId(.func_X)
                cmbMove_Func_Y.SelectedIndex = link_move_func.getSubId(.func_Y)
                cmbMove_Func_Z.SelectedIndex = link_move_func.getSubId(.func_Z)
                numMove_Func_Mul_X.Value = .func_mul_X
                numMove_Func_Mul_Y.Value = .func_mul_Y
                numMove_Func_Mul_Z.Value = .func_mul_Z
                numMove_Func_Hosei_X.Value = .func_hosei_X
                numMove_Func_Hosei_Y.Value = .func_hosei_Y
                numMove_Func_Hosei_Z.Value = .func_hosei_Z
                numMove_Func_n_def.Value = .func_n_def
                numMove_Func_n_add.Value = .func_n_add
                numMove_Func_a.Value = .func_a
                numMove_Func_b.Value = .func_b
                numMove2_Direction_Speed.Value = .direction_speed
                numMove2_Direction_HoseiX.Value = .direction_HoseiX
                numMove2_Direction_HoseiY.Value = .direction_HoseiY
                numMove2_Direction_HoseiZ.Value = .direction_HoseiZ
                numMove2_Parts_Speed.Value = .Parts_Speed
                ' Parts_id is shown as a position in cmbMove2_Parts_Name, and Move2_ValueChanged
                ' stores that position back unchanged.
                cmbMove2_Parts_Name.SelectedIndex = .Parts_id
            End With

            '回転
            With .type_rotate
                ' As with movement, only the radio that matches rotate_type is checked.
                rdRotate_To.Checked = (.rotate_type = ROTATE_TYPE_TO)
                rdRotate_Add.Checked = (.rotate_type = ROTATE_TYPE_ADD)
                rdRotate_Simple.Checked = (.rotate_type = ROTATE_TYPE_SIMPLE)
                chkRotate_X.Checked = .chk_x
                chkRotate_Y.Checked = .chk_y
                chkRotate_Z.Checked = .chk_z
                numRotate_X.Value = .x
                numRotate_Y.Value = .y
                numRotate_Z.Value = .z
                numRotate_Simple_Speed.Value = .simple_speed
                chkRotate_Simple_Turn.Checked = .simple_turn
                numRotate_Simple_MAX.Value = .simple_max
                numRotate_Simple_MIN.Value = .simple_min
                numRotate_Simple_Angle.Value = .simple_angle
            End With

            'スケール
            With .type_scale
                rdScale_To.Checked = (.scale_type = SCALE_TYPE_TO)
                rdScale_Add.Checked = (.scale_type = SCALE_TYPE_ADD)
                rdScale_Simple.Checked = (.scale_type = SCALE_TYPE_SIMPLE)
                chkScale_X.Checked = .chk_x
                chkScale_Y.Checked = .chk_y
                chkScale_Z.Checked = .chk_z
                numScale_X.Value = .x
                numScale_Y.Value = .y
                numScale_Z.Value = .z
                numScale_Simple_Speed.Value = .simple_speed
                chkScale_Simple_Turn.Checked = .simple_turn
                numScale_Simple_MAX.Value = .simple_max
                numScale_Simple_MIN.Value = .simple_min
                numScale_Simple_Size.Value = .simple_size
            End With

            'パターン
            With .type_pattern
                rdPattern_Play.Checked = (.type = PATTERN_TYPE_PLAY)
                rdPattern_Stop.Checked = (.type = PATTERN_TYPE_STOP)
                rdPattern_No.Checked = (.type = PATTERN_TYPE_NO)
                numPattern_Play_StartNo.Value = .play_startNo
                numPattern_Play_Wait.Value = .play_wait
                ' Pattern end and stop actions are stored as combo positions, with no link table
                ' in between.
                cmbPattern_Play_Action.SelectedIndex = .play_action
                cmbPattern_Stop_Action.SelectedIndex = .stop_action
                numPattern_No.Value = .pattern_No
            End With

            'カラー
            With .type_color
                rdColor.Checked = (.color_type = COLOR_TYPE_TO)
                chkA.Checked = .chk_a
                chkR.Checked = .chk_r
                chkG.Checked = .chk_g
                chkB.Checked = .chk_b
                ' A Color's components are bytes from 0 to 255, so each color box's range must
                ' cover that.
                numColor_A.Value = .draw_color.A
                numColor_R.Value = .draw_color.R
                numColor_G.Value = .draw_color.G
                numColor_B.Value = .draw_color.B
                ' lblColor shows the target color as a swatch.
                lblColor.BackColor = .draw_color
            End With

            'パーティクル・エフェクト
            cmbParticle.SelectedIndex = .type_particle.Particle_Type
            ' The effect combo position is derived from shader_no through getEffect_CmbID, not
            ' used directly.
            cmbEffectType.SelectedIndex = getEffect_CmbID(.type_effect.shader_no)
            ' Targets 0 and 1 are combo positions 0 and 1, the same mapping that
            ' cmbEffect_Target_SelectedIndexChanged writes back.
            cmbEffect_Target.SelectedIndex = .type_effect.target

            'その他
            With .type_other
                rdOther_TypeVisible.Checked = (.type = OTHER_TYPE_VISIBLE)
                rdOther_TypeMemo.Checked = (.type = OTHER_TYPE_MEMO)
                cmbOther_Visible.SelectedIndex = link_Other_Visible.getSubId(.visible)
                txtOther_MemoText.Text = .memo
                rdOther_MemoSet.Checked = (.memoType = OTHER_MEMO_TYPE_SET)
                rdOther_MemoAdd.Checked = (.memoType = OTHER_MEMO_TYPE_ADD)
                chkOther_target.Checked = (.memoIsTarget = OTHER_MEMO_TARGET_ON)
                numOther_TargetFrame.Value = .targetFrame
            End With

            'マウス軌道
            setMouseList(.type_mouse.orbit)
            setFormData_Mouse(id, -1)

            ' The particle and effect settings are forms docked in their tabs. They read the
            ' selected step when shown, so a fresh one is docked for each selection.
            If .act_type = ACT_PARTICLE Then
                ' The particle form is closed before it is docked again. skip is True because
                ' formEnable is False here, and open_form would otherwise do nothing.
                frmParticle.Close()
                open_form(frmParticle, pnlParticle, True)
            End If
            If .act_type = ACT_EFFECT Then
                ' getEffect_frmID picks which effect form to dock. open_effect_fromID closes the
                ' others first, and skip is True for the same reason as for the particle form.
                open_effect_fromID(getEffect_frmID(.type_effect.shader_no), True)
            End If
        End With
        ' Handlers come back on only after every tab holds the step's values.
        formEnable = True
    End Sub

    ''' <summary>
    ''' Enables the controls that apply to the selected step and its kinds; with no step selected
    ''' the parameters are off. At the end of playback (stop end action) only 停止 goes on.
    ''' </summary>
    Public Sub setFormEnable()
        ' This runs whether or not a step is selected, so 再生 follows the playback state in every
        ' case.
        btnPlay.Enabled = (anime_state <> ANIME_END)

        Dim id As Integer = listAnime.SelectedIndex
        ' With no selection, the whole parameter group and every list button except 追加 are
        ' disabled.
        If id < 0 Then
            gpParam.Enabled = False
            btnCopyAdd.Enabled = False
            btnDelete.Enabled = False
            btnUp.Enabled = False
            btnDown.Enabled = False
            Exit Sub
        End If
        gpParam.Enabled = True
        btnCopyAdd.Enabled = True
        btnDelete.Enabled = True
        ' Up and down mirror the guards in btnUp_Click and btnDown_Click: step 0 cannot go up, and
        ' the last index cannot go down.
        btnUp.Enabled = (id > 0)
        btnDown.Enabled = (id < anime.Length - 1)

        With anime(id)
            ' The start-after panel is usable only when the step starts after another step.
            pnlStartType1.Enabled = (.startType = START_TYPE_1)

            With .type_move
                ' TO and ADD share the X/Y/Z panel, and within it each axis box is editable only
                ' when its axis is checked.
                pnlMove_Pos.Enabled = (.move_type = MOVE_TYPE_TO Or .move_type = MOVE_TYPE_ADD)
                numMove_X.Enabled = .chk_x
                numMove_Y.Enabled = .chk_y
                numMove_Z.Enabled = .chk_z
                pnlSimple.Enabled = (.move_type = MOVE_TYPE_SIMPLE)
                pnlMove_Func.Enabled = (.move_type = MOVE_TYPE_FUNC)
                cmbMove_Func_X.Enabled = .chk_func_x
                cmbMove_Func_Y.Enabled = .chk_func_y
                cmbMove_Func_Z.Enabled = .chk_func_z
                ' The 移動2 groups read the same move_type field as the 移動 panels, so switching
                ' kinds in either tab disables the other tab's settings.
                gpMove2_Dir.Enabled = (.move_type = MOVE_TYPE_DIR)
                gpMove2_Parts.Enabled = (.move_type = MOVE_TYPE_PARTS)
            End With

            With .type_rotate
                ' Rotation follows the same pattern as movement: TO and ADD share the angle panel,
                ' and SIMPLE has its own.
                pnlRotate.Enabled = (.rotate_type = ROTATE_TYPE_TO Or .rotate_type = ROTATE_TYPE_ADD)
                numRotate_X.Enabled = .chk_x
                numRotate_Y.Enabled = .chk_y
                numRotate_Z.Enabled = .chk_z
                pnlRotate_Simple.Enabled = (.rotate_type = ROTATE_TYPE_SIMPLE)
            End With

            With .type_scale
                pnlScale.Enabled = (.scale_type = SCALE_TYPE_TO Or .scale_type = SCALE_TYPE_ADD)
                numScale_X.Enabled = .chk_x
                numScale_Y.Enabled = .chk_y
                numScale_Z.Enabled = .chk_z
                pnlScale_Simple.Enabled = (.scale_type = SCALE_TYPE_SIMPLE)
            End With

            With .type_pattern
                gpPattern_Play.Enabled = (.type = PATTERN_TYPE_PLAY)
                ' GroupBox2 holds the pattern stop settings.
                GroupBox2.Enabled = (.type = PATTERN_TYPE_STOP)
                gpPattern_No.Enabled = (.type = PATTERN_TYPE_NO)
            End With

            With .type_color
                ' Each color box is editable only when its channel is checked.
                numColor_A.Enabled = .chk_a
                numColor_R.Enabled = .chk_r
                numColor_G.Enabled = .chk_g
                numColor_B.Enabled = .chk_b
            End With

            With .type_other
                gpOther_Visible.Enabled = (.type = OTHER_TYPE_VISIBLE)
                gpOther_Memo.Enabled = (.type = OTHER_TYPE_MEMO)
                ' The target-frame box is editable only when the memo has a target.
                numOther_TargetFrame.Enabled = (.memoIsTarget = OTHER_MEMO_TARGET_ON)
            End With
        End With
    End Sub

#End Region

#Region "Anime"

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        If formEnable = False Then Exit Sub
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        With anime(id)
            ' Muted because assigning txtName.Text below raises TextChanged again whenever the
            ' text actually changes.
            formEnable = False
            ' Steps are saved as comma-separated lines, so commas are removed from the name.
            .name = txtName.Text.Replace(",", "")
            ' Writing the cleaned name back removes typed commas from the box, so "a,b" shows as
            ' "ab".
            txtName.Text = .name
            ' Both lists are updated in place, keeping them in step with anime without a full
            ' rebuild.
            listAnime.Items(id) = .name
            cmbType1_No.Items(id) = .name
            formEnable = True
        End With
    End Sub

    Private Sub cmbTarget_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTarget.SelectedIndexChanged
        If formEnable = False Then Exit Sub
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        anime(id).parts_no = cmbTarget.SelectedIndex
        ' The part's kind decides the simple-animation lists, so the step is loaded again.
        setFormData(id)
        setFormEnable()
        ' Redraws so the canvas shows the step acting on its new part.
        frmAnime_m.createFrame(frame)
    End Sub

    Private Sub Start_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles numType0_StartFrame.ValueChanged, _
            numType0_ActFrame.ValueChanged, _
            chkStartType.CheckedChanged, _
            cmbType1_No.SelectedIndexChanged, _
            cmbType1_SE.SelectedIndexChanged

        ' One handler serves all the start controls and stores every one of them. The step
        ' therefore matches the whole group, whichever control changed.
        If formEnable = False Then Exit Sub
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        With anime(id)
            .type0_StartFrame = numType0_StartFrame.Value
            .type0_ActFrame = numType0_ActFrame.Value
            ' Checked starts the step after another step; the start frame is then the delay.
            If chkStartType.Checked Then
                .startType = START_TYPE_1
            Else
                .startType = START_TYPE_0
            End If
            ' This is a step index from cmbType1_No, which holds the names in list order, or -1
            ' when none is chosen.
            .type1_target_id = cmbType1_No.SelectedIndex
            ' getNo_fromSubID is the reverse of the getSubId used in setFormData.
            .type1_SE = link_startType1_SE.getNo_fromSubID(cmbType1_SE.SelectedIndex)
        End With
        ' Re-checks whether pnlStartType1 should be enabled after the check box changed.
        setFormEnable()
        frmAnime_m.createFrame(frame)
    End Sub

    Private Sub tabType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabType.SelectedIndexChanged
        If formEnable = False Then Exit Sub
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        ' The tab shown is the step's kind.
        anime(id).act_type = link_tabType.getNo_fromSubID(tabType.SelectedIndex)
        ' Reloading docks the particle or effect settings form when the new kind needs one.
        setFormData(id)
        setFormEnable()
        frmAnime_m.createFrame(frame)
    End Sub

#End Region

#Region "Move"

    Private Sub Move_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles rdMove_To.CheckedChanged, _
            rdMove_Add.CheckedChanged, _
            rdMove_Func.CheckedChanged, _
            chkMove_X.CheckedChanged, _
            chkMove_Y.CheckedChanged, _
            chkMove_Z.CheckedChanged, _
            numMove_X.ValueChanged, _
            numMove_Y.ValueChanged, _
            numMove_Z.ValueChanged, _
            cmbMove_Simple.SelectedIndexChanged, _
            numMove_Simple_Speed.ValueChanged, _
            numMove_Simple_Size.ValueChanged, _
            chkMove_Simple_Turn.CheckedChanged, _
            chkMove_Func_X.CheckedChanged, _
            chkMove_Func_Y.CheckedChanged, _
            chkMove_Func_Z.CheckedChanged, _
            cmbMove_Func_X.SelectedIndexChanged, _
            cmbMove_Func_Y.SelectedIndexChanged, _
            cmbMove_Func_Z.SelectedIndexChanged, _
            numMove_Func_Mul_X.ValueChanged, _
            numMove_Func_Mul_Y.ValueChanged, _
            numMove_Func_Mul_Z.ValueChanged, _
            numMove_Func_Hosei_X.ValueChanged, _
            numMove_Func_Hosei_Y.ValueChanged, _
            numMove_Func_Hosei_Z.ValueChanged, _
            numMove_Func_n_def.ValueChanged, _
            numMove_Func_n_add.ValueChanged, _
            numMove_Func_a.ValueChanged, _
            numMove_Func_b.ValueChanged

        If formEnable = False Then Exit Sub

        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        ' Every move field is stored from the controls on each change, including fields that the
        ' current kind does not use.
        With anime(id).type_move
            ' rdMove_SimpleAnime has no handler of its own: checking it unchecks one of the
            ' others, whose event lands here. With none checked (a 移動2 step), the kind is kept.
            If rdMove_To.Checked Then .move_type = MOVE_TYPE_TO
            If rdMove_Add.Checked Then .move_type = MOVE_TYPE_ADD
            If rdMove_SimpleAnime.Checked Then .move_type = MOVE_TYPE_SIMPLE
            If rdMove_Func.Checked Then .move_type = MOVE_TYPE_FUNC

            .chk_x = chkMove_X.Checked
            .chk_y = chkMove_Y.Checked
            .chk_z = chkMove_Z.Checked
            .x = numMove_X.Value
            .y = numMove_Y.Value
            .z = numMove_Z.Value

            ' AndAlso keeps -1 from being used as a part index. A step without a part uses the 2D
            ' table, as in setFormData.
            If anime(id).parts_no >= 0 AndAlso _data.data(anime(id).parts_no).PartsType = TYPE_3D Then
                .simple_type = link_Move_Simple_3D.getNo_fromSubID(cmbMove_Simple.SelectedIndex)
            Else
                .simple_type = link_Move_Simple_2D.getNo_fromSubID(cmbMove_Simple.SelectedIndex)
            End If
            .simple_speed = numMove_Simple_Speed.Value
            .simple_size = numMove_Simple_Size.Value
            .simple_turn = chkMove_Simple_Turn.Checked

            .chk_func_x = chkMove_Func_X.Checked
            .chk_func_y = chkMove_Func_Y.Checked
            .chk_func_z = chkMove_Func_Z.Checked
            ' Function combos go through link_move_func, the reverse of the getSubId mapping in
            ' setFormData.
            .func_X = link_move_func.getNo_fromSubID(cmbMove_Func_X.SelectedIndex)
            .func_Y = link_move_func.getNo_fromSubID(cmbMove_Func_Y.SelectedIndex)
            .func_Z = link_move_func.getNo_fromSubID(cmbMove_Func_Z.SelectedIndex)
            .func_mul_X = numMove_Func_Mul_X.Value
            .func_mul_Y = numMove_Func_Mul_Y.Value
            .func_mul_Z = numMove_Func_Mul_Z.Value
            .func_hosei_X = numMove_Func_Hosei_X.Value
            .func_hosei_Y = numMove_Func_Hosei_Y.Value
            .func_hosei_Z = numMove_Func_Hosei_Z.Value
            .func_n_def = numMove_Func_n_def.Value
            .func_n_add = numMove_Func_n_add.Value
            .func_a = numMove_Func_a.Value
            .func_b = numMove_Func_b.Value
        End With
        ' Updates which panels are usable for the new kind and redraws the frame so the edit shows
        ' at once.
        setFormEnable()
        frmAnime_m.createFrame(frame)
    End Sub

    ''' <summary>
    ''' The function's result replaces the position, so its offsets are set to where the part
    ''' is now.
    ''' </summary>
    Private Sub btnMove_Func_setPos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMove_Func_setPos.Click
        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub
        Dim p As Integer = anime(id).parts_no
        ' A step without a part has no position to copy.
        If p < 0 Then Exit Sub

        ' Muted so the three value changes do not each run Move_ValueChanged. The single call at
        ' the end stores all three and redraws once.
        formEnable = False
        ' A NumericUpDown throws when given a value outside its range, so the part's position must
        ' lie within these boxes' limits.
        numMove_Func_Hosei_X.Value = _data.data(p).X
        numMove_Func_Hosei_Y.Value = _data.data(p).Y
        numMove_Func_Hosei_Z.Value = _data.data(p).Z
        formEnable = True
        Move_ValueChanged(sender, e)
    End Sub

    Private Sub Move2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles rdMove2_Direction.CheckedChanged, _
            rdMove2_Parts.CheckedChanged, _
            numMove2_Direction_Speed.ValueChanged, _
            numMove2_Direction_HoseiX.ValueChanged, _
            numMove2_Direction_HoseiY.ValueChanged, _
            numMove2_Direction_HoseiZ.ValueChanged, _
            numMove2_Parts_Speed.ValueChanged, _
            cmbMove2_Parts_Name.SelectedIndexChanged

        If formEnable = False Then Exit Sub

        Dim id As Integer = listAnime.SelectedIndex
        If id < 0 Then Exit Sub

        With anime(id).type_move
            ' If neither radio is checked, as for a 移動 step, move_type is left as it is and only
            ' the numbers are stored.
            If rdMove2_Direction.Checked Then .move_type = MOVE_TYPE_DIR
            If rdMove2_Parts.Checked Then .move_type = MOVE_TYPE_PARTS

            .direction_speed = numMove2_Direction_Speed.Value
            .direction_HoseiX = numMove2_Direction_HoseiX.Value
            .direction_HoseiY = numMove2_Direction_HoseiY.Value
            .direction_HoseiZ = numMove2_Direction_HoseiZ.Value
            .Parts_Speed = numMove2_Parts_Speed.Value
            ' Stored as the combo position, the same value that setFormData selects.
            .Parts_id = cmbMove2_Parts_Name.SelectedIndex
        End With
        ' Updates which 移動2 group is enabled for the chosen kind and redraws the frame.
        setFormEnable()
        frmAnime_m.createFrame(frame)
    End Sub

#End Region

#Region "Help"

    Private Sub help_handler_anime(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles listAnime.GotFocus, listAnime.MouseHover, btnAdd.GotFocus, btnAdd.MouseHover, _
            btnCopyAdd.GotFocus, btnCopyAdd.MouseHover, btnDelete.GotFocus, btnDelete.MouseHover, _
            btnUp.GotFocus, btnUp.MouseHover, btnDown.GotFocus, btnDown.MouseHover, _
            txtName.GotFocus, cmbTarget.GotFocus, cmbTarget.MouseHover, gpStart.Enter, _
            numType0_StartFrame.GotFocus, numType0_ActFrame.GotFocus, _
            btnPlay.GotFocus, btnPlay.MouseHover, btnStop.GotFocus, btnStop.MouseHover, _
            btnNext.GotFocus, btnNext.MouseHover, btnBack.GotFocus, btnBack.MouseHover, _
            barFrame.GotFocus, barFrame.MouseHover, lblFrame_now.MouseHover, _
            numFrame_Max.GotFocus, numWait.GotFocus, cmbAnimeEnd.GotFocus, _
            rdMove_To.GotFocus, rdMove_Add.GotFocus, rdMove_SimpleAnime.GotFocus, rdMove_Func.GotFocus, _
            numMove_X.GotFocus, numMove_Y.GotFocus, numMove_Z.GotFocus, _
            cmbMove_Simple.GotFocus, numMove_Simple_Speed.GotFocus, numMove_Simple_Size.GotFocus, _
            chkMove_Simple_Turn.GotFocus, chkMove_Simple_Turn.MouseHover, _
            cmbMove_Func_X.GotFocus, cmbMove_Func_Y.GotFocus, cmbMove_Func_Z.GotFocus, _
            numMove_Func_Mul_X.GotFocus, numMove_Func_Mul_Y.GotFocus, numMove_Func_Mul_Z.GotFocus, _
            numMove_Func_Hosei_X.GotFocus, numMove_Func_Hosei_Y.GotFocus, numMove_Func_Hosei_Z.GotFocus, _
            numMove_Func_n_add.GotFocus, _
            rdMove2_Direction.GotFocus, rdMove2_Parts.GotFocus, numMove2_Direction_Speed.GotFocus, _
            numMove2_Direction_HoseiX.GotFocus, numMove2_Direction_HoseiY.GotFocus, numMove2_Direction_HoseiZ.GotFocus, _
            cmbMove2_Parts_Name.GotFocus, numMove2_Parts_Speed.GotFocus, _
            rdRotate_To.GotFocus, rdRotate_Add.GotFocus, rdRotate_Simple.GotFocus, _
            numRotate_X.GotFocus, numRotate_Y.GotFocus, numRotate_Z.GotFocus, _
            cmbRotate_Simple.GotFocus, numRotate_Simple_Speed.GotFocus, numRotate_Simple_MAX.GotFocus, _
            numRotate_Simple_MIN.GotFocus, numRotate_Simple_Angle.GotFocus, chkRotate_Simple_Turn.GotFocus, _
            rdScale_To.GotFocus, rdScale_Add.GotFocus, rdScale_Simple.GotFocus, _
            numScale_X.GotFocus, numScale_Y.GotFocus, numScale_Z.GotFocus, _
            cmbScale_Simple.GotFocus, numScale_Simple_Speed.GotFocus, numScale_Simple_Size.GotFocus, _
            numScale_Simple_MAX.GotFocus, numScale_Simple_MIN.GotFocus, chkScale_Simple_Turn.GotFocus, _
            rdPattern_Play.GotFocus, numPattern_Play_StartNo.GotFocus, numPattern_Play_Wait.GotFocus, _
            cmbPattern_Play_Action.GotFocus, rdPattern_Stop.GotFocus, cmbPattern_Stop_Action.GotFocus, _
            rdPattern_No.GotFocus, numPattern_No.GotFocus, _
            rdColor.GotFocus, numColor_A.GotFocus, numColor_R.GotFocus, numColor_G.GotFocus, numColor_B.GotFocus, _
            listMouse_List.MouseHover, chkMouse_Start.MouseHover, numMouse_Interval.GotFocus, _
            numMouse_X.GotFocus, numMouse_Y.GotFocus, numMouse_Z.GotFocus, _
            btnMouse_Add.MouseHover, btnMouse_Delete.MouseHover, btnMouse_Clear.MouseHover, _
            btnMouse_div2.MouseHover, btnMouse_mul2.MouseHover, cmbMouse_Marker.GotFocus, _
            cmbOther_Visible.GotFocus
        ' Buttons and check boxes show their help on hover, the other controls on focus.
        Dim c As Control = CType(sender, Control)
        ' The sender's window handle picks the text, so one Select Case can give several controls
        ' the same text.
        setHelp_jp(c.Handle)
    End Sub

    Private Sub setHelp_jp(ByVal h As IntPtr)
        Dim m As String = ""
        ' A control without a case clears the help text.
        Select Case h
            ' Cases are tried in order, and the first handle that matches sets the text. A Case
            ' with several handles shares one text among those controls.
            Case listAnime.Handle
                m = "イベントリスト：登録中のイベント名です。リストの上から順に処理されます。右クリックで選択解除"
            Case btnAdd.Handle
                m = "追加：新しいイベントを追加"
            Case btnCopyAdd.Handle
                m = "コピー追加：選択中のイベントをコピーして追加"
            Case btnDelete.Handle
                m = "削除：選択中のイベントを削除"
            Case btnUp.Handle
                m = "↑：選択中のイベントを上に移動"
            Case btnDown.Handle
                m = "↓：選択中のイベントを下に移動"
            Case txtName.Handle
                m = "名称：イベントリスト上の名称"
            Case cmbTarget.Handle
                m = "対象パーツ：イベントで動かすパーツを選択"
            Case gpStart.Handle
                m = "動作条件：イベントを動作させるフレームを設定。チェックすると、他のイベントの開始後・終了後から動作します"
            Case numType0_StartFrame.Handle
                m = "開始フレーム：イベントを開始するフレームを設定。他のイベントの後に動作する場合は、その開始・終了からのフレーム数です"
            Case numType0_ActFrame.Handle
                m = "動作フレーム：イベントが動作するフレーム数を設定。0なら最後まで動作します"
            Case btnPlay.Handle
                m = "再生：アニメーションを再生・一時停止"
            Case btnStop.Handle
                m = "停止：アニメーションを停止して1フレーム目に戻ります"
            Case btnNext.Handle
                m = "次へ：フレームを進めます"
            Case btnBack.Handle
                m = "戻る：フレームを戻します"
            Case barFrame.Handle
                m = "フレーム：表示するフレームを変更"
            Case lblFrame_now.Handle
                m = "現在のフレーム"
            Case numFrame_Max.Handle
                m = "最大フレーム数：アニメーションのフレーム数を設定"
            Case numWait.Handle
                m = "ウェイト：1フレームを表示する時間を設定。数値が大きいほどゆっくり再生されます"
            Case cmbAnimeEnd.Handle
                m = "終了時のアクション：最大フレーム数に達した時の動作を設定"
            Case rdMove_To.Handle
                m = "指定位置に移動：動作フレームをかけて指定した位置に移動します。キャンバスをクリック・ドラッグしても設定できます"
            Case rdMove_Add.Handle
                m = "値を加算：1フレーム毎に指定した値だけ移動します"
            Case rdMove_SimpleAnime.Handle
                m = "シンプルアニメ：選択した動きで移動します"
            Case rdMove_Func.Handle
                m = "関数：関数で求めた位置に移動します"
            Case numMove_X.Handle, numMove_Y.Handle, numMove_Z.Handle
                m = "位置：移動先の座標、または1フレーム毎の加算値を設定。チェックした軸のみ動作します"
            Case cmbMove_Simple.Handle, cmbRotate_Simple.Handle, cmbScale_Simple.Handle
                m = "動き：シンプルアニメの動きを選択"
            Case numMove_Simple_Speed.Handle, numRotate_Simple_Speed.Handle, numScale_Simple_Speed.Handle
                m = "速度：動きの速さを設定"
            Case numMove_Simple_Size.Handle
                m = "半径：動きの大きさを設定"
            Case chkMove_Simple_Turn.Handle, chkRotate_Simple_Turn.Handle, chkScale_Simple_Turn.Handle
                m = "反転：動きの向きを反転します"
            Case cmbMove_Func_X.Handle, cmbMove_Func_Y.Handle, cmbMove_Func_Z.Handle
                m = "関数タイプ：チェックした軸の位置を求める関数を選択"
            Case numMove_Func_Mul_X.Handle, numMove_Func_Mul_Y.Handle, numMove_Func_Mul_Z.Handle
                m = "倍率：関数の値に掛ける倍率を設定"
            Case numMove_Func_Hosei_X.Handle, numMove_Func_Hosei_Y.Handle, numMove_Func_Hosei_Z.Handle
                m = "補正：関数の値に加える位置を設定。右上のボタンでパーツの現在位置を設定できます"
            Case numMove_Func_n_add.Handle
                m = "θ 加算値：1フレーム毎にθに加える角度を設定"
            Case rdMove2_Direction.Handle
                m = "現在の方向に移動：パーツの角度の方向に移動します"
            Case numMove2_Direction_Speed.Handle, numMove2_Parts_Speed.Handle
                m = "速度：1フレームに移動する距離を設定"
            Case numMove2_Direction_HoseiX.Handle, numMove2_Direction_HoseiY.Handle, numMove2_Direction_HoseiZ.Handle
                m = "角度補正：移動する方向に加える角度を設定"
            Case rdMove2_Parts.Handle
                m = "指定パーツの方向に移動：選択したパーツに向かって移動します"
            Case cmbMove2_Parts_Name.Handle
                m = "パーツ名：移動先のパーツを選択"
            Case rdRotate_To.Handle
                m = "指定角度に回転：動作フレームをかけて指定した角度まで回転します"
            Case rdRotate_Add.Handle
                m = "値を加算：1フレーム毎に指定した角度だけ回転します"
            Case rdRotate_Simple.Handle
                m = "シンプルアニメ：選択した動きで回転します"
            Case numRotate_X.Handle, numRotate_Y.Handle, numRotate_Z.Handle
                m = "角度：回転先の角度、または1フレーム毎の加算値を設定。チェックした軸のみ動作します"
            Case numRotate_Simple_MAX.Handle
                m = "最大速度：回転速度の最大値を設定"
            Case numRotate_Simple_MIN.Handle
                m = "最小速度：回転速度の最小値を設定"
            Case numRotate_Simple_Angle.Handle
                m = "角度：スイングする角度を設定"
            Case rdScale_To.Handle
                m = "指定スケールに拡大：動作フレームをかけて指定したスケールまで拡大・縮小します"
            Case rdScale_Add.Handle
                m = "値を加算：1フレーム毎に指定した値だけ拡大・縮小します"
            Case rdScale_Simple.Handle
                m = "シンプルアニメ：選択した動きで拡大・縮小します"
            Case numScale_X.Handle, numScale_Y.Handle, numScale_Z.Handle
                m = "スケール：拡大先のスケール、または1フレーム毎の加算値を設定。チェックした軸のみ動作します"
            Case numScale_Simple_Size.Handle
                m = "サイズ：拡大・縮小の大きさを設定"
            Case numScale_Simple_MAX.Handle
                m = "最大：スケールの最大値を設定"
            Case numScale_Simple_MIN.Handle
                m = "最小：スケールの最小値を設定"
            Case rdPattern_Play.Handle
                m = "再生：分割した画像のパターンを順に表示します"
            Case numPattern_Play_StartNo.Handle
                m = "開始パターンNo：再生を始めるパターン番号を設定"
            Case numPattern_Play_Wait.Handle
                m = "ウェイト：1パターンを表示するフレーム数を設定"
            Case cmbPattern_Play_Action.Handle
                m = "終了時のアクション：最後のパターンを表示した後の動作を設定"
            Case rdPattern_Stop.Handle
                m = "停止：パターンの再生を停止します"
            Case cmbPattern_Stop_Action.Handle
                m = "停止時のアクション：停止した後の動作を設定"
            Case rdPattern_No.Handle
                m = "パターンNo指定：指定したパターンを表示します"
            Case numPattern_No.Handle
                m = "パターンNo：表示するパターン番号を設定"
            Case rdColor.Handle
                m = "カラー指定：動作フレームをかけて描画カラーを指定した色に変化させます"
            Case numColor_A.Handle, numColor_R.Handle, numColor_G.Handle, numColor_B.Handle
                m = "カラー：変化後の値(0～255)を設定。チェックした値のみ変化します"
            Case listMouse_List.Handle
                m = "軌道リスト：記録した軌道の座標です。右クリックで選択解除"
            Case chkMouse_Start.Handle
                m = "記録開始：チェック中にキャンバス上でマウスをドラッグすると軌道を記録します"
            Case numMouse_Interval.Handle
                m = "入力間隔：軌道を記録する間隔を設定。数値が大きいほど記録する点が少なくなります"
            Case numMouse_X.Handle, numMouse_Y.Handle, numMouse_Z.Handle
                m = "座標：選択中の軌道の座標を設定"
            Case btnMouse_Add.Handle
                m = "追加：選択中の位置に軌道を追加"
            Case btnMouse_Delete.Handle
                m = "削除：選択中の軌道を削除"
            Case btnMouse_Clear.Handle
                m = "全削除：軌道を全て削除"
            Case btnMouse_div2.Handle
                m = "1/2補間：軌道の点を半分に間引きます"
            Case btnMouse_mul2.Handle
                m = "2倍補間：軌道の点の間に点を追加します"
            Case cmbMouse_Marker.Handle
                m = "マーカー表示：キャンバスに軌道を表示するかを設定"
            Case cmbOther_Visible.Handle
                m = "表示：パーツの表示・非表示を設定"
        End Select
        ' lblHelp is also written by the canvas cursor help and the background-clear menu item, so
        ' it shows whichever wrote last. The コピー menu item copies whatever it holds.
        lblHelp.Text = m
    End Sub

#End Region

End Class
