' Builds and advances sprite-sheet animation state held in stAnimation. mInit_Ani resets the
' counters, and mAni_SetPattern fills Ani.Pat with the sequence of sheet cells for a chosen
' pattern. mAni_SetBB_Direction picks the sheet row from the billboard's facing relative to the
' camera. mAni_NextAni_Sub advances Frame by Frame_Add and wraps it by the length of Pat, so
' SetPattern must have filled Pat before it runs. In Pat, -1 is written on the axis a pattern does
' not step through.
Imports Microsoft.DirectX

Public Module mAnimation
    Public Enum eAniStatus_Dir As Integer
        L
        R
        U
        D
        UR
        RD
        DL
        LU
    End Enum

    Public Enum eAniStatus_Act As Integer
        NON
        WALK
        RUN
        ATTACK
        JUMP
    End Enum

    Public Enum eAniPattern As Integer
        None
        Y123123
        X123123
        Y12321
        X12321
        Z
        NR
    End Enum

    Dim wInt As Integer
    Dim wSng As Integer
    Public Sub mInit_Ani(ByRef Ani As stAnimation)
        Ani.Enable = True
        Ani.Num = New Drawing.Point(0, 0)
        Ani.Frame = 0
        ' With a step of 0.1, Frame needs ten calls of mAni_NextAni_Sub to move one whole Pat
        ' entry, so a full cycle takes Pat.Length × 10 calls.
        Ani.Frame_Add = 0.1
    End Sub

    Public Sub mAni_SetBB_Direction(ByRef BB As stModelBillBoard)
        Dim Up As Single                        'カメラ正面角度
        With BB
            ' Subtracts the camera yaw in degrees from the facing and adds half a sector, so each
            ' sector is centred on its angle. Example: DivH 8 gives 45° sectors and a 22.5°
            ' offset; Direction 90 with camera yaw 0 gives Up 112.5.
            Up = .Direction - mCalculater.Deg(DD.Cam.Camera_ToPos.Angle.X) + ((360 / .stTex.DivH) / 2)
            ' Wraps only once in each direction, and an Up of exactly 0 becomes 360.
            If Up >= 360 Then Up -= 360
            If Up <= 0 Then Up += 360
            Dim wInt As Integer
            ' The Single-to-Integer conversion rounds to the nearest value. Example: 112.5 / 45 -
            ' 0.5 = 2.0, which selects row 2.
            wInt = Up / (360 / .stTex.DivH) - 0.5F

            ' Any result at or above DivH falls back to row 0. This can happen when Up is still
            ' 360 or more after the single wrap.
            If wInt >= .stTex.DivH Then .Ani.Num.Y = 0 Else .Ani.Num.Y = wInt
        End With
    End Sub

    Public Sub mAni_SetPattern(ByRef Ani As stAnimation, ByRef Div As Drawing.Size, ByRef P As eAniPattern)
        Ani.Pattern = P
        Ani.Div = Div
        ' Clamps both divisions to at least 1, so the array sizes computed below never go
        ' negative.
        If Ani.Div.Width <= 0 Then Ani.Div.Width = 1
        If Ani.Div.Height <= 0 Then Ani.Div.Height = 1

        Dim L As Integer, P1 As Integer, i2 As Integer, i3 As Integer, cnt As Integer
        Select Case P
            Case eAniPattern.None
                ReDim Ani.Pat(0)
                Ani.Pat(0).X = -1 : Ani.Pat(0).Y = -1
            Case eAniPattern.X12321
                ' Builds a ping-pong sequence. For Width 4, L = 5, so Pat has 6 entries: the first
                ' loop writes 0,1,2,3, leaves i2 at 4 and P1 at 2, and the second loop writes 2,1.
                If Ani.Div.Width = 1 Then L = 0 Else L = Ani.Div.Width * 2 - 2 - 1
                ReDim Ani.Pat(L)
                For i2 = 0 To Ani.Div.Width - 1
                    Ani.Pat(i2).X = i2 : Ani.Pat(i2).Y = -1
                Next
                P1 = i2 - 2
                For i2 = i2 To L
                    Ani.Pat(i2).X = P1 : Ani.Pat(i2).Y = -1
                    P1 = P1 - 1
                Next
            Case eAniPattern.X123123
                ' Both branches give Width - 1, so the sequence is simply 0..Width-1 and then
                ' restarts.
                If Ani.Div.Width = 1 Then L = 0 Else L = Ani.Div.Width - 1
                ReDim Ani.Pat(L)
                For i2 = 0 To L
                    Ani.Pat(i2).X = i2 : Ani.Pat(i2).Y = -1
                Next
            Case eAniPattern.Y12321
                ' Same ping-pong as X12321, on rows. Height 3 gives 0,1,2,1.
                If Ani.Div.Height = 1 Then L = 0 Else L = Ani.Div.Height * 2 - 2 - 1
                ReDim Ani.Pat(L)
                For i2 = 0 To Ani.Div.Height - 1
                    Ani.Pat(i2).X = -1 : Ani.Pat(i2).Y = i2
                Next
                P1 = i2 - 2
                For i2 = i2 To L
                    Ani.Pat(i2).X = -1 : Ani.Pat(i2).Y = P1
                    P1 = P1 - 1
                Next
            Case eAniPattern.Y123123
                If Ani.Div.Height = 1 Then L = 0 Else L = Ani.Div.Height - 1
                ReDim Ani.Pat(L)
                For i2 = 0 To L
                    Ani.Pat(i2).X = -1 : Ani.Pat(i2).Y = i2
                Next
            Case eAniPattern.Z
                ' Row-major walk over every cell. Width 3 and Height 2 give
                ' (0,0),(1,0),(2,0),(0,1),(1,1),(2,1) as (X,Y).
                L = Ani.Div.Width
                P1 = Ani.Div.Height
                cnt = 0
                ReDim Ani.Pat(L * P1 - 1)

                For i2 = 0 To Ani.Div.Height - 1
                    For i3 = 0 To Ani.Div.Width - 1
                        Ani.Pat(cnt).Y = i2
                        Ani.Pat(cnt).X = i3
                        cnt = cnt + 1
                    Next
                Next
            Case eAniPattern.NR
                ' Column-major walk. Width 3 and Height 2 give (0,0),(0,1),(1,0),(1,1),(2,0),(2,1)
                ' as (X,Y).
                L = Ani.Div.Width
                P1 = Ani.Div.Height
                cnt = 0
                ReDim Ani.Pat(L * P1 - 1)

                For i2 = 0 To Ani.Div.Width - 1
                    For i3 = 0 To Ani.Div.Height - 1
                        Ani.Pat(cnt).Y = i3
                        Ani.Pat(cnt).X = i2
                        cnt = cnt + 1
                    Next
                Next
        End Select

    End Sub

    Public Sub mAni_SetDirection(ByRef stDirection As stAniDirection, ByRef eDirection As eAniDirection)
        Select Case (eDirection)
            ' Only DLRU is handled; other values leave stDirection unchanged.
            Case eAniDirection.DLRU
                stDirection.D = 0
                stDirection.L = 1
                stDirection.R = 2
                stDirection.U = 3
        End Select
    End Sub

    Public Sub mAni_NextAni_Sub(ByRef Ani As stAnimation)
        If Ani.Enable Then
            Ani.Frame += Ani.Frame_Add
            wSng = Ani.Pat.Length
            ' Wrapping subtracts instead of resetting, so the fractional overshoot carries over.
            ' With 6 entries, Frame 6.05 becomes 0.05.
            If Ani.Frame > wSng Then Ani.Frame = Ani.Frame - wSng
        End If
    End Sub

End Module
