''' <summary>
''' Helpers for placing and showing forms and for setting one property across a form's controls.
''' showForm_Left places a form flush against the left side of its parent and shows it modeless.
''' showForm_Center shows a form modally in the middle of the screen. The other two routines walk a
''' Controls collection.
''' </summary>
Module mControl
    Public Sub showForm_Left(ByRef form As Form, ByRef parent As Form)
        form.StartPosition = FormStartPosition.Manual
        Dim t_point As New Drawing.Point
        ' The form's right edge meets the parent's left edge. For example, a parent at X 100 and a
        ' form 300 wide give -200, which is clamped to 0 below, so the form then overlaps the
        ' parent.
        t_point.X = parent.Location.X - form.Size.Width
        t_point.Y = parent.Location.Y
        If t_point.X < 0 Then t_point.X = 0
        form.Location = t_point
        form.Show()
    End Sub
    Public Sub showForm_Center(ByRef form As Form)
        form.StartPosition = FormStartPosition.CenterScreen
        form.ShowDialog()
    End Sub
    Public Sub mSet_FormEnable(ByRef frm As Form, ByRef Enable As Boolean)
        ' Only direct children are set. Controls inside a container keep their own Enabled value,
        ' though a disabled container still blocks them.
        For Each t As Control In frm.Controls
            t.Enabled = Enable
        Next
    End Sub
    ''' <summary>
    ''' Descends only into GroupBox, TabControl and TabPage, and changes only fields with exactly 3
    ''' decimal places.
    ''' </summary>
    Public Sub mSet_Increment(ByRef inControl As Control, ByVal Value As Single)
        For Each ct As Object In inControl.Controls
            If TypeOf ct Is NumericUpDown Then
                Dim t_ctrl As NumericUpDown = ct
                If t_ctrl.DecimalPlaces = 3 Then
                    t_ctrl.Increment = Value
                End If
            ElseIf TypeOf ct Is GroupBox Then
                ' The recursion passes the same step down, so nested groups and tab pages get the
                ' same increment.
                mSet_Increment(ct, Value)
            ElseIf TypeOf ct Is TabPage OrElse TypeOf ct Is TabControl Then
                mSet_Increment(ct, Value)
            End If
        Next
    End Sub

End Module
