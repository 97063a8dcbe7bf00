' Edits the particle settings of the animation selected in frmAnime.listAnime, which are held in
' anime(id).type_particle. On Shown, setFormData copies the stored values into the controls.
' During that copy formEnable is False, so the change handlers do not write back. After that, any
' edit runs changed, which copies every control back into the record and then calls
' createFrame(frame). setParticle_Hosei lets other code set the X/Y/Z position controls. Focusing
' or hovering over a control shows its help line in lblHelp.
Imports Microsoft.DirectX

Public Class frmParticle
    ''' <summary>
    ''' Gate for changed: while False, control events are ignored. It starts False, so events raised
    ''' before the form is first filled on Shown do nothing.
    ''' </summary>
    Dim formEnable As Boolean = False


    ''' <summary>
    ''' One handler serves every help-bearing control. The numeric and combo controls raise
    ''' GotFocus, and the check boxes raise MouseHover. The control's Handle is passed on as the key
    ''' for picking the message.
    ''' </summary>
    Private Sub help_handler_particle(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numParticle_Num.GotFocus, numParticle_Freq.GotFocus, numParticle_Seed.GotFocus, chkParticle_Seed_Random.MouseHover, numParticle_SeedReset.GotFocus, numParticle_Angle.GotFocus, numParticle_Size.GotFocus, numParticle_Gravity.GotFocus, numParticle_PosX.GotFocus, _
numParticle_PosY.GotFocus, numParticle_PosZ.GotFocus, numParticle_Time.GotFocus, chkParticle_RePop.MouseHover, numParticle_Speed.GotFocus, numParticle_MoveAngle.GotFocus, numParticle_UpDown.GotFocus, numParticle_bure.GotFocus, numParticle_Frame_FadeIn.GotFocus, numParticle_Frame_FadeOut.GotFocus, cmbParticle_Zahyo.GotFocus, chkParticle_AngType.MouseHover
        Dim myc As Control = sender
        setHelp_jp(myc.Handle)
    End Sub
    ''' <summary>
    ''' Matches h against each control's current Handle, so the Case list must stay in step with the
    ''' controls named in help_handler_particle.
    ''' </summary>
    Private Sub setHelp_jp(ByVal h As IntPtr)
        Dim help_msg As String = ""


        Select Case h

            Case numParticle_Seed.Handle
                help_msg = "ランダムシード：乱数を決定するための値を設定。値が同じなら同じアニメーションが再生されます"
            Case chkParticle_Seed_Random.Handle
                help_msg = "再生時にランダム決定：チェックすると、再生ボタンを押す度にランダムシードがランダムで設定します"
            Case numParticle_SeedReset.Handle
                help_msg = "リセットフレーム：乱数のパターンをリセットするフレーム数を設定"
            Case numParticle_Angle.Handle
                help_msg = "全体角度：アニメーションを傾ける角度を設定。パーツの角度は変わらず、位置データのみ傾きます"
            Case numParticle_Size.Handle
                help_msg = "全体サイズ：アニメーションの大きさを設定。パーツのサイズは変わらず、位置データのみ伸縮します"
            Case numParticle_Gravity.Handle
                help_msg = "重力：重力の大きさを設定。プラスの値なら下方向に向かって粒子が引き寄せられます"
            ' The three position controls share one message.
            Case numParticle_PosX.Handle, numParticle_PosY.Handle, numParticle_PosZ.Handle
                help_msg = "位置補正：アニメーションの全体位置をずらします。キャンバスをドラッグしても設定できます"
            Case numParticle_Num.Handle
                help_msg = "最大数：粒子の最大数を設定"
            Case chkParticle_RePop.Handle
                help_msg = "粒子を再利用：チェックすると、消滅した粒子が再度生成されるようになります"

            Case numParticle_Speed.Handle
                help_msg = "速度：粒子の移動速度を設定"
            Case numParticle_UpDown.Handle
                help_msg = "加速/減速：粒子の速度を1フレーム毎に加速/減速させます"
            Case numParticle_MoveAngle.Handle
                help_msg = "移動方向：粒子の移動する方向（度）を設定。0度で右に、90度で下に移動します"
            Case numParticle_bure.Handle
                help_msg = "ブレ幅：移動方向のブレ幅を設定"

            Case numParticle_Freq.Handle
                help_msg = "発生頻度：1フレームあたりの粒子の発生頻度を設定。10なら1フレームに10個、0.5なら2フレームに1個発生します"
            Case numParticle_Time.Handle
                help_msg = "表示フレーム：粒子の表示フレーム（時間）を設定"
            Case numParticle_Frame_FadeIn.Handle
                help_msg = "フェードイン：粒子が発生してから設定したフレーム数だけ時間をかけて、徐々に濃く表示されるようになります"
            Case numParticle_Frame_FadeOut.Handle
                help_msg = "フェードアウト：粒子が消滅する前に指定したフレーム数だけ時間をかけて、徐々に薄く表示されるようになります。表示フレームに依存"
            Case cmbParticle_Zahyo.Handle
                help_msg = "座標タイプ：粒子の座標タイプを設定。パーツ本体を移動した時の粒子の動きが変化します"
            Case chkParticle_AngType.Handle
                help_msg = "角度を移動方向に合わせる：チェックすると、粒子の移動に合わせて角度が変わります"

        End Select

        ' Each call replaces the previous help text.
        lblHelp.Text = help_msg
    End Sub

    Private Sub frmParticle_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' SelectedIndex is -1 when no animation is selected. The form is then left unfilled, and
        ' formEnable keeps its previous value.
        Dim id As Integer = frmAnime.listAnime.SelectedIndex
        If id < 0 Then
            Exit Sub
        End If


        ' If formEnable were True here, setting Seed first would fire changed. That would write
        ' the still-stale Angle, Size and other controls over this animation's record before they
        ' were loaded.
        formEnable = False
        setFormData(id)
        formEnable = True
    End Sub

    ''' <summary>
    ''' Fills every control from the record. Assigning a NumericUpDown.Value outside its
    ''' Minimum..Maximum throws ArgumentOutOfRangeException, so a stored value out of a control's
    ''' range stops the fill partway.
    ''' </summary>
    Sub setFormData(ByVal id As Integer)
        With anime(id)

            numParticle_Seed.Value = .type_particle.Seed
            numParticle_SeedReset.Value = .type_particle.SeedReset_Frame
            numParticle_Angle.Value = .type_particle.Angle
            numParticle_Size.Value = .type_particle.Size

            ' Only 1 counts as checked. Any other stored value shows unchecked, and a later edit
            ' writes it back as 0.
            If (.type_particle.Seed_random = 1) Then
                chkParticle_Seed_Random.Checked = True
            Else
                chkParticle_Seed_Random.Checked = False
            End If

            numParticle_Num.Value = .type_particle.Num
            If (.type_particle.repop = 1) Then
                chkParticle_RePop.Checked = True
            Else
                chkParticle_RePop.Checked = False
            End If
            numParticle_Gravity.Value = .type_particle.Gravity

            numParticle_Speed.Value = .type_particle.Speed
            numParticle_UpDown.Value = .type_particle.UpDown
            numParticle_bure.Value = .type_particle.Move_bure
            numParticle_MoveAngle.Value = .type_particle.Move_Angle
            numParticle_Time.Value = .type_particle.Time
            numParticle_Freq.Value = .type_particle.Freq
            numParticle_Frame_FadeIn.Value = .type_particle.FadeIn
            numParticle_Frame_FadeOut.Value = .type_particle.FadeOut
            ' Only AngType 2 is shown as checked. A stored 1, for example, shows unchecked and
            ' becomes 0 after the next edit, because changed writes only 2 or 0.
            If (.type_particle.AngType = 2) Then
                chkParticle_AngType.Checked = True
            Else
                chkParticle_AngType.Checked = False
            End If

            numParticle_PosX.Value = .type_particle.X
            numParticle_PosY.Value = .type_particle.Y
            numParticle_PosZ.Value = .type_particle.Z
            ' Zahyo_Type 0 selects item 0. Every other value selects item 1 and is written back as
            ' 1.
            If (.type_particle.Zahyo_Type = 0) Then
                cmbParticle_Zahyo.SelectedIndex = 0
            Else
                cmbParticle_Zahyo.SelectedIndex = 1
            End If

        End With
    End Sub
    Private Sub frmParticle_Diff_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    ''' <summary>
    ''' Vector3 components are Single and are converted to Decimal by Value. Because formEnable is
    ''' False during the assignments, changed returns early. This call therefore updates neither
    ''' type_particle.X/Y/Z nor the frame. formEnable is True afterwards whatever it was before.
    ''' </summary>
    Public Sub setParticle_Hosei(ByVal v As Vector3)
        formEnable = False
        numParticle_PosX.Value = v.X
        numParticle_PosY.Value = v.Y
        numParticle_PosZ.Value = v.Z
        formEnable = True
    End Sub


    ''' <summary>
    ''' Shared by every editable control. Rather than storing only the sender's value, it rewrites
    ''' the whole record from all controls, so the state of the controls always becomes the stored
    ''' state.
    ''' </summary>
    Private Sub changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numParticle_Angle.ValueChanged, _
       numParticle_Gravity.ValueChanged, _
       numParticle_Size.ValueChanged, _
       numParticle_Seed.ValueChanged, _
       numParticle_Num.ValueChanged, _
       numParticle_Speed.ValueChanged, _
       numParticle_bure.ValueChanged, _
       numParticle_SeedReset.ValueChanged, numParticle_PosX.ValueChanged, _
       numParticle_PosY.ValueChanged, numParticle_PosZ.ValueChanged, _
       numParticle_Time.ValueChanged, numParticle_Freq.ValueChanged, numParticle_MoveAngle.ValueChanged, numParticle_UpDown.ValueChanged, numParticle_Frame_FadeIn.ValueChanged, numParticle_Frame_FadeOut.ValueChanged, cmbParticle_Zahyo.SelectedIndexChanged, _
       chkParticle_RePop.CheckedChanged, chkParticle_AngType.CheckedChanged, chkParticle_Seed_Random.CheckedChanged


        ' Skips events caused by setFormData and setParticle_Hosei filling the controls.
        If (Not formEnable) Then
            Exit Sub
        End If

        Dim id As Integer = frmAnime.listAnime.SelectedIndex
        If id < 0 Then
            Exit Sub
        End If

        With anime(id).type_particle

            .Angle = numParticle_Angle.Value
            .Gravity = numParticle_Gravity.Value
            .Num = numParticle_Num.Value

            ' Check boxes are stored as 1 or 0 integers, matching the tests in setFormData.
            If (chkParticle_RePop.Checked) Then
                .repop = 1
            Else
                .repop = 0
            End If

            .Time = numParticle_Time.Value
            .Freq = numParticle_Freq.Value
            .Seed = numParticle_Seed.Value
            If (chkParticle_Seed_Random.Checked) Then
                .Seed_random = 1
            Else
                .Seed_random = 0
            End If
            .SeedReset_Frame = numParticle_SeedReset.Value
            .Size = numParticle_Size.Value
            .Move_bure = numParticle_bure.Value
            .Move_Angle = numParticle_MoveAngle.Value
            .FadeIn = numParticle_Frame_FadeIn.Value
            .FadeOut = numParticle_Frame_FadeOut.Value

            .X = numParticle_PosX.Value
            .Y = numParticle_PosY.Value
            .Z = numParticle_PosZ.Value

            .Speed = numParticle_Speed.Value
            .UpDown = numParticle_UpDown.Value
            ' The checked state maps to 2, not 1, to match setFormData's AngType = 2 test.
            If (chkParticle_AngType.Checked) Then
                .AngType = 2
            Else
                .AngType = 0
            End If
            ' Any index other than 0, including -1 when nothing is selected, is stored as 1.
            If (cmbParticle_Zahyo.SelectedIndex = 0) Then
                .Zahyo_Type = 0
            Else
                .Zahyo_Type = 1
            End If
        End With

        ' Runs only after every field is written, so createFrame sees the complete updated record
        ' and never a half-copied one.
        createFrame(frame)

    End Sub

End Class
