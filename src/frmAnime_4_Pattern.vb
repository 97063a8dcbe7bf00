''' <summary>
''' Steps the image division (DivNo) of the draw entry data_ani_draw(ani.parts_no) for pattern
''' animation. actPattern ignores an animation whose state is 2, which both routines here set to
''' mark it finished. mPattern_Play starts at play_startNo on the first step, waits play_wait calls
''' between advances, and at the last division (getDivMax) applies play_action: stop, hide or loop.
''' mPattern_No jumps straight to pattern_No, capped at the last division, and finishes at once.
''' mAnime_Pattern_setCmb fills the two end-action choice lists.
''' </summary>
Module frmAnime_4_Pattern

    '------------------------------------------------------------------------------
    '　パターンアニメ　定数
    '------------------------------------------------------------------------------
    Public Const PATTERN_TYPE_PLAY As Integer = 0             'パターンの種類（指定の秒数からループする）
    Public Const PATTERN_TYPE_STOP As Integer = 1               'パターンの種類（指定の秒数、循環していく）
    Public Const PATTERN_TYPE_NO As Integer = 2               'パターンの種類（指定の秒数、循環していく）

    '再生パターンの終了後の状態
    Public Const PATTERN_PLAY_ACTION_VISIBLE As Integer = 0             '再生パターンの終了後の状態（停止）
    Public Const PATTERN_PLAY_ACTION_INVISIBLE As Integer = 1             '再生パターンの終了後の状態（非表示）
    Public Const PATTERN_PLAY_ACTION_LOOP As Integer = 2             '再生パターンの終了後の状態（ループ）
    Public Const PATTERN_PLAY_ACTION_VISIBLE_STR As String = "停止"                 '再生パターンの終了後の状態（停止）
    Public Const PATTERN_PLAY_ACTION_INVISIBLE_STR As String = "非表示にする"       '再生パターンの終了後の状態（非表示）
    Public Const PATTERN_PLAY_ACTION_LOOP_STR As String = "ループする"              '再生パターンの終了後の状態（ループ）

    '停止パターンの終了後の状態
    Public Const PATTERN_STOP_ACTION_VISIBLE As Integer = 0             '停止パターンの終了後の状態（停止）
    Public Const PATTERN_STOP_ACTION_INVISIBLE As Integer = 1           '停止パターンの終了後の状態（非表示）
    Public Const PATTERN_STOP_ACTION_VISIBLE_STR As String = "停止"        '停止パターンの終了後の状態（停止）
    Public Const PATTERN_STOP_ACTION_INVISIBLE_STR As String = "非表示にする"  '停止パターンの終了後の状態（非表示）


    '------------------------------------------------------------------------------
    '　パターンアニメ　変数
    '------------------------------------------------------------------------------
    Public link_Pattern_Play_Action As cLink
    Public link_Pattern_Stop_Action As cLink

    Public Sub mAnime_Pattern_setCmb()
        ' Both lists are made anew on each call and bound to their own combo boxes once filled.
        link_Pattern_Play_Action = New cLink()
        link_Pattern_Play_Action.add(PATTERN_PLAY_ACTION_VISIBLE, PATTERN_PLAY_ACTION_VISIBLE_STR)
        link_Pattern_Play_Action.add(PATTERN_PLAY_ACTION_INVISIBLE, PATTERN_PLAY_ACTION_INVISIBLE_STR)
        link_Pattern_Play_Action.add(PATTERN_PLAY_ACTION_LOOP, PATTERN_PLAY_ACTION_LOOP_STR)
        link_Pattern_Stop_Action = New cLink()
        link_Pattern_Stop_Action.add(PATTERN_STOP_ACTION_VISIBLE, PATTERN_STOP_ACTION_VISIBLE_STR)
        link_Pattern_Stop_Action.add(PATTERN_STOP_ACTION_INVISIBLE, PATTERN_STOP_ACTION_INVISIBLE_STR)
        link_Pattern_Play_Action.setComboBox(frmAnime.cmbPattern_Play_Action)
        link_Pattern_Stop_Action.setComboBox(frmAnime.cmbPattern_Stop_Action)
    End Sub
    Public Sub actPattern(ByRef ani As stAnime)
        If ani.parts_no < 0 Then Exit Sub
        ' State 2 is the finished marker written below, so a stopped or hidden pattern is not
        ' touched again.
        If ani.state = 2 Then Exit Sub

        With ani.type_pattern
            If .type = PATTERN_TYPE_PLAY Then                   '再生パターンの種類（指定の秒数からループする）
                mPattern_Play(ani)

            ElseIf .type = PATTERN_TYPE_STOP Then               '停止パターンの種類（指定の秒数、循環していく）

            ElseIf .type = PATTERN_TYPE_NO Then               '停止パターンの種類（指定の秒数、循環していく）
                mPattern_No(ani)
            End If
        End With

    End Sub
    Public Sub mPattern_Play(ByRef ani As stAnime)
        With data_ani_draw(ani.parts_no)
            Dim maxCount As Integer = .getDivMax

            ' With no divisions (getDivMax 0 or less), the first division is forced on every call
            ' and no state changes.
            If maxCount <= 0 Then
                '分割されてない場合
                .DivNo = 0
                Exit Sub
            End If

            ' On the first step it jumps to play_startNo and resets the wait counter kept in
            ' w_simple_int.
            If ani.w_count = 1 Then
                .DivNo = ani.type_pattern.play_startNo
                ani.w_simple_int = 0

            Else
                ' There is one advance per play_wait + 1 calls: with play_wait 2, the two calls
                ' after a step only count up (0 to 1, then 1 to 2), and the third resets the
                ' counter and advances.
                If ani.w_simple_int < ani.type_pattern.play_wait Then
                    ani.w_simple_int += 1   'ウェイト
                    Exit Sub
                Else
                    ani.w_simple_int = 0    'ウェイト消化
                End If

                ' maxCount is the last index shown; the end action runs on the next advance after
                ' it is reached.
                If .DivNo < maxCount Then
                    .DivNo += 1
                Else
                    If ani.type_pattern.play_action = PATTERN_PLAY_ACTION_INVISIBLE Then
                        .visible = 0
                        ani.state = 2
                    ElseIf ani.type_pattern.play_action = PATTERN_PLAY_ACTION_VISIBLE Then
                        ' Stop keeps the last division on screen and only marks the animation
                        ' finished.
                        ani.state = 2
                    ElseIf ani.type_pattern.play_action = PATTERN_PLAY_ACTION_LOOP Then
                        ' Loop does not set state, so stepping carries on from play_startNo with
                        ' the same wait rule.
                        .DivNo = ani.type_pattern.play_startNo
                    End If
                End If
            End If

        End With

    End Sub
    Public Sub mPattern_No(ByRef ani As stAnime)
        With data_ani_draw(ani.parts_no)
            Dim maxCount As Integer = .getDivMax

            ' Only the upper bound is checked; a larger pattern_No shows the last division.
            If ani.type_pattern.pattern_No < maxCount Then
                .DivNo = ani.type_pattern.pattern_No
            Else
                .DivNo = maxCount
            End If
        End With

        ' The animation is marked finished so actPattern applies this setting only once.
        ani.state = 2

    End Sub
End Module
