''' <summary>
''' Computes one axis offset for function-driven movement. mFunc_move derives an angle in degrees
''' from the animation step count. It picks the function code and multiplier for the requested axis
''' (FUNC_TYPE_X, Y or Z) from ani.type_move and hands them to one of the mfunc_* helpers, each of
''' which returns a Single already scaled by the multiplier. The helpers read no shared state; only
''' ani.w_count and the type_move settings feed the result.
''' </summary>
Module frmAnime_1_Move_Func

    '------------------------------------------------------------------------------
    '　関数アニメ　定数
    '------------------------------------------------------------------------------
    Public Const MOVE_FUNC_SIN As Integer = 0           'sin
    Public Const MOVE_FUNC_COS As Integer = 1           'cos
    Public Const MOVE_FUNC_SINxSIN As Integer = 2           'sinxsin
    Public Const MOVE_FUNC_SINxCOS As Integer = 3           'sinxcos
    Public Const MOVE_FUNC_COSxCOS As Integer = 4           'cosxcos
    Public Const MOVE_FUNC_F As Integer = 10          'F
    Public Const MOVE_FUNC_F2 As Integer = 11            'F2
    Public Const MOVE_FUNC_SIN_STR As String = "SIN(θ)"             'sin
    Public Const MOVE_FUNC_COS_STR As String = "COS(θ)"             'cos
    Public Const MOVE_FUNC_F_STR As String = "f"                    'f
    Public Const MOVE_FUNC_F2_STR As String = "f×f"                  'f2
    Public Const MOVE_FUNC_SINxCOS_STR As String = "SIN(aθ)×COS(bθ)"
    Public Const MOVE_FUNC_SINxSIN_STR As String = "SIN(aθ)×SIN(bθ)"
    Public Const MOVE_FUNC_COSxCOS_STR As String = "COS(aθ)×COS(bθ)"


    '関数タイプのX
    Public Const FUNC_TYPE_X As Integer = 0
    '関数タイプのY
    Public Const FUNC_TYPE_Y As Integer = 1
    '関数タイプのZ
    Public Const FUNC_TYPE_Z As Integer = 2

    '------------------------------------------------------------------------------
    '　移動アニメ　関数
    '------------------------------------------------------------------------------
    Public Function mFunc_move(ByRef ani As stAnime, ByVal type As Integer) As Single
        Dim move As Single = 0
        Dim theta As Single
        Dim f As Single

        With ani.type_move
            ' The angle is in degrees: with w_count 3, func_n_add 30 and func_n_def 0, theta is
            ' 90, so SIN with mul 10 returns 10 and COS returns about 0.
            theta = (ani.w_count * .func_n_add) + .func_n_def
            ' The linear, square and product functions receive this raw count instead of theta, so
            ' func_n_add and func_n_def have no effect on them.
            f = ani.w_count
            '-----------------------------------------------------------------
            '　★関数に応じたmoveを取得する
            '-----------------------------------------------------------------
            Dim n As Integer
            Dim mul As Single
            ' An axis value other than 0 to 2 leaves n and mul at their default 0, which selects
            ' SIN with a zero multiplier and returns 0.
            If type = FUNC_TYPE_X Then
                n = .func_X
                mul = .func_mul_X
            ElseIf type = FUNC_TYPE_Y Then
                n = .func_Y
                mul = .func_mul_Y
            ElseIf type = FUNC_TYPE_Z Then
                n = .func_Z
                mul = .func_mul_Z
            End If
            ' A function code not listed here leaves move at 0.
            Select Case n
                Case MOVE_FUNC_SIN
                    move = mfunc_sin(theta, mul)
                Case MOVE_FUNC_COS
                    move = mfunc_cos(theta, mul)
                Case MOVE_FUNC_F
                    move = mfunc_f(f, mul)
                Case MOVE_FUNC_F2
                    move = mfunc_f2(f, mul)
                Case MOVE_FUNC_SINxSIN
                    move = mfunc_SINxSIN(f, mul, .func_a, .func_b)
                Case MOVE_FUNC_SINxCOS
                    move = mfunc_SINxCOS(f, mul, .func_a, .func_b)
                Case MOVE_FUNC_COSxCOS
                    move = mfunc_COSxCOS(f, mul, .func_a, .func_b)
            End Select
        End With

        Return move
    End Function

    ''' <summary>
    ''' Straight line in the count: count 4 with mul 0.5 gives 2.
    ''' </summary>
    Public Function mfunc_f(ByVal theta As Single, ByVal mul As Single) As Single
        Return theta * mul
    End Function
    ''' <summary>
    ''' Parabola in the count: count 4 with mul 0.5 gives 8.
    ''' </summary>
    Public Function mfunc_f2(ByVal theta As Single, ByVal mul As Single) As Single
        Return theta * theta * mul
    End Function
    ''' <summary>
    ''' theta is taken in degrees and converted to radians before Math.Sin, and the Double result is
    ''' then multiplied by mul.
    ''' </summary>
    Public Function mfunc_sin(ByVal theta As Single, ByVal mul As Single) As Single
        Return System.Math.Sin(Microsoft.DirectX.Direct3D.Geometry.DegreeToRadian(theta)) * mul
    End Function
    Public Function mfunc_cos(ByVal theta As Single, ByVal mul As Single) As Single
        ' Same as mfunc_sin but with cosine, so theta 0 gives the full mul.
        Return System.Math.Cos(Microsoft.DirectX.Direct3D.Geometry.DegreeToRadian(theta)) * mul
    End Function
    Public Function mfunc_SINxSIN(ByVal theta As Single, ByVal mul As Single, ByVal a As Single, ByVal b As Single) As Single
        ' a and b scale the frequency of each factor: theta 90 with a 1 and b 2 gives sin(90 deg)
        ' times sin(180 deg), about 0.
        Dim t As Single = Microsoft.DirectX.Direct3D.Geometry.DegreeToRadian(theta)
        Return CSng(System.Math.Sin(a * t) * System.Math.Sin(b * t)) * mul
    End Function
    Public Function mfunc_SINxCOS(ByVal theta As Single, ByVal mul As Single, ByVal a As Single, ByVal b As Single) As Single
        ' Example: theta 90 with a 1 and b 2 gives sin(90 deg) times cos(180 deg), which is -1,
        ' and that is then multiplied by mul.
        Dim t As Single = Microsoft.DirectX.Direct3D.Geometry.DegreeToRadian(theta)
        Return CSng(System.Math.Sin(a * t) * System.Math.Cos(b * t)) * mul
    End Function
    Public Function mfunc_COSxCOS(ByVal theta As Single, ByVal mul As Single, ByVal a As Single, ByVal b As Single) As Single
        ' With a and b both 1 this is cos squared, so the factor before mul stays between 0 and 1.
        Dim t As Single = Microsoft.DirectX.Direct3D.Geometry.DegreeToRadian(theta)
        Return CSng(System.Math.Cos(a * t) * System.Math.Cos(b * t)) * mul
    End Function


End Module
