''' <summary>
''' Applies the "other" animation actions to the draw entry data_ani_draw(ani.parts_no): actOther
''' routes by type_other.type either to actVisible, which sets the entry's visible flag, or to
''' actMemo, which replaces or appends its Memo text. A memo change tied to targetFrame is saved in
''' ani.w_memo with w_memo_f set. The next actMemo call writes it back first, so such a change lasts
''' one call. mAnime_Other_setCmb fills the visibility choice list for frmAnime.
''' </summary>
Module frmAnime_10_Other

    '------------------------------------------------------------------------------
    '　その他　定数
    '------------------------------------------------------------------------------

    '表示
    Public Const OTHER_SPECIAL_INVISIBLE As Integer = 0
    Public Const OTHER_SPECIAL_VISIBLE As Integer = 1
    Public Const OTHER_SPECIAL_INVISIBLE_STR As String = "非表示にする"
    Public Const OTHER_SPECIAL_VISIBLE_STR As String = "表示にする"

    '背景透過
    Public Const OTHER_SPECIAL_BACK_CLEAR_OFF As Integer = 0
    Public Const OTHER_SPECIAL_BACK_CLEAR_ON As Integer = 1
    Public Const OTHER_SPECIAL_BACK_CLEAR_OFF_STR As String = "無効にする"
    Public Const OTHER_SPECIAL_BACK_CLEAR_ON_STR As String = "有効にする"

    Public link_Other_Visible As cLink

    Public Sub mAnime_Other_setCmb()
        ' A new list is made on each call; both entries are added with their labels and then
        ' passed to cmbOther_Visible through setComboBox.
        link_Other_Visible = New cLink()
        link_Other_Visible.add(OTHER_SPECIAL_INVISIBLE, OTHER_SPECIAL_INVISIBLE_STR)
        link_Other_Visible.add(OTHER_SPECIAL_VISIBLE, OTHER_SPECIAL_VISIBLE_STR)
        link_Other_Visible.setComboBox(frmAnime.cmbOther_Visible)
    End Sub

    Public Sub actOther(ByRef ani As stAnime)
        If ani.parts_no < 0 Then Exit Sub

        With ani.type_other
            ' Type 0 goes to actVisible and type 1 goes to actMemo; any other value does nothing.
            If .type = OTHER_SPECIAL_INVISIBLE Then       '非表示にする
                actVisible(ani)
            ElseIf .type = OTHER_SPECIAL_VISIBLE Then          '表示にする
                actMemo(ani)
            End If
        End With

    End Sub


    Public Sub actVisible(ByRef ani As stAnime)
        If ani.parts_no < 0 Then Exit Sub

        ' Values other than 0 and 1 leave the visible flag unchanged.
        Select Case ani.type_other.visible
            Case OTHER_SPECIAL_INVISIBLE
                data_ani_draw(ani.parts_no).visible = 0
            Case OTHER_SPECIAL_VISIBLE
                data_ani_draw(ani.parts_no).visible = 1
        End Select

    End Sub

    Public Sub actMemo(ByRef ani As stAnime)
        If ani.parts_no < 0 Then Exit Sub

        With ani.type_other
            ' Puts back the Memo saved by a target-frame branch below before anything else runs,
            ' which undoes the previous one-call change.
            If ani.w_memo_f = True Then
                data_ani_draw(ani.parts_no).Memo = ani.w_memo
                ani.w_memo = ""
                ani.w_memo_f = False
            End If

            ' memoType 0 replaces Memo and 1 appends to it; other values only do the restore
            ' above.
            Select Case .memoType
                Case 0
                    If .memoIsTarget = 0 Then
                        data_ani_draw(ani.parts_no).Memo = .memo
                    Else
                        ' Outside the target frame nothing more happens, so the restored memo
                        ' stays. Example: Memo "A", .memo "B", targetFrame 5: at frame 5 Memo
                        ' becomes "B" and "A" is saved, and the next call puts "A" back.
                        If Not frame = .targetFrame Then
                            Exit Sub
                        End If
                        ani.w_memo = data_ani_draw(ani.parts_no).Memo
                        ani.w_memo_f = True
                        data_ani_draw(ani.parts_no).Memo = .memo
                    End If

                Case 1
                    If .memoIsTarget = 0 Then
                        data_ani_draw(ani.parts_no).Memo += .memo
                    Else
                        ' This is the append form of the same rule: Memo "A" plus "B" gives "AB"
                        ' only for the call at targetFrame.
                        If frame = .targetFrame Then
                            ani.w_memo = data_ani_draw(ani.parts_no).Memo
                            ani.w_memo_f = True
                            data_ani_draw(ani.parts_no).Memo += .memo
                        End If
                    End If

            End Select
        End With

    End Sub

End Module
