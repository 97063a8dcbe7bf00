Module mAction

    ''' <summary>
    ''' Inertia.Y falls 0.0098 per call and stops once it passes -G_MAX. The cap can be passed by one
    ''' step, e.g. -0.098 becomes -0.1078.
    ''' </summary>
    Dim G As Single = 9.8 / 1000
    Dim G_MAX As Single = 0.1
    Dim JIMEN As Single = 0

    Public Sub ActList()
        actGravity()
        actInertia()
    End Sub
    Public Sub actGravity()
        '重力移動
        For i As Integer = 0 To ModelBB.Length - 1
            With ModelBB(i)
                If .Gravity Then
                    If .Inertia.Y >= -G_MAX Then
                        .Inertia.Y -= G
                    End If
                End If
            End With
        Next
    End Sub

    Public Sub actInertia()
        '慣性起動
        For i As Integer = 0 To ModelBB.Length - 1
            With ModelBB(i)
                .Trans.Pos.Add(.Inertia)
                actInertia_Check(.Trans, .SizeF)
            End With
        Next
    End Sub
    Private Sub actInertia_Check(ByRef Trans As D3Trans, ByVal Size As SizeF)
        ' After each move a model's Y is never below ground plus its height.
        If Trans.Pos.Y <= JIMEN + Size.Height Then Trans.Pos.Y = JIMEN + Size.Height
    End Sub
End Module
