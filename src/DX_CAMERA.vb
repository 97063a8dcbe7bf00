''' <summary>
''' Holds the state of two camera modes and turns it into Direct3D view and projection matrices.
''' CamConv picks a mode by Camera_Cap.Type. CamConvFront looks from Camera_Normal.Position along
''' angles given in degrees and uses Speed_ZoomIN as its field of view. CamConvPos orbits
''' Camera_ToPos.Position_look at Camera_ToPos.Radius. Input handlers ramp the speed fields up or
''' down once per call, and the Ang_ helpers step the orbit angles of DD.Cam rather than of this
''' instance. CamConvPos has to run before getPosition_2D or getPosition_3D, because it refreshes
''' ScreenValue, which both conversions divide or multiply by.
''' </summary>
Public Class DX_CAMERA

    Public Enum eCAMERA_TYPE As Integer
        Front
        ToPos
    End Enum
    Public Enum eCAMERA_ZOOM As Integer
        ZOOM_IN
        ZOOM_OUT
    End Enum
    ''' <summary>
    ''' The speeds come in opposing pairs: Xp/Xm, Yp/Ym and ZoomIN/ZoomOUT. Input code grows one
    ''' speed of a pair only after the other has drained to zero or below, or for ZoomIN to one
    ''' Speed_ZoomADD step or below.
    ''' </summary>
    Structure stCAMERA_Normal
        ''' <summary>
        ''' Eye point for CamConvFront; the look point is placed one unit away from it along Angle.
        ''' </summary>
        Dim Position As Microsoft.DirectX.Vector3
        Dim Position2 As Microsoft.DirectX.Vector3
        Dim Angle As Microsoft.DirectX.Vector2
        Dim Radius As Single
        'Angle Up Down Left Right
        Dim Speed_AngleXp As Single
        Dim Speed_AngleXm As Single
        Dim Speed_AngleX_MAX As Single
        Dim Speed_AngleXadd As Single
        'Angle Left Right
        Dim Speed_AngleYp As Single
        Dim Speed_AngleYm As Single
        Dim Speed_AngleY_MAX As Single
        Dim Speed_AngleYadd As Single
        'ZOOM IN OUT
        Dim Speed_ZoomIN As Single
        Dim Speed_ZoomOUT As Single
        Dim Speed_ZoomMAX As Single
        Dim Speed_ZoomADD As Single
        'Push flags
        Dim Push_Zoom As Boolean
        Dim Push_AngleX As Boolean
        Dim Push_AngleY As Boolean
    End Structure

    ''' <summary>
    ''' Value ramps by Add toward MAX while moving and back to 0 when idle; Direction is the heading
    ''' sorted into sectors by Check_Direction and turned by AddDirection.
    ''' </summary>
    Structure stMoveSpeed
        Dim Value As Single
        Dim Add As Single
        Dim MAX As Single
        Dim Direction As Single
        Dim AddDirection As Single
    End Structure
    Structure stCAMERA_ToPos
        Dim Position_look As Microsoft.DirectX.Vector3
        Dim Position_Hosei As Microsoft.DirectX.Vector3
        Dim Angle As Microsoft.DirectX.Vector3
        Dim Radius As Single
        Dim Move As stMoveSpeed
        Dim View As Microsoft.DirectX.Matrix
        Dim View_Rot180 As Microsoft.DirectX.Matrix
        Dim Projection As Microsoft.DirectX.Matrix
        ''' <summary>
        ''' Pixels per view-space unit at depth 1, written by Init_ScreenValue and used by
        ''' getPosition_2D and getPosition_3D.
        ''' </summary>
        Dim ScreenValue As stPointF
    End Structure

    Structure stCAMERAl_Cap
        Dim AspectRatio As Single
        Dim NearPlane As Single
        Dim FarPlane As Single
        Dim FieldOfView As Single
        ''' <summary>
        ''' Chooses which builder CamConv calls.
        ''' </summary>
        Dim Type As eCAMERA_TYPE
    End Structure

    ''' <summary>
    ''' Starting orbit pitch, copied into Camera_ToPos.Angle.Y by Camera_Init.
    ''' </summary>
    Public CAM_DEF_Y As Single = Rad(200.0F)
    Public Camera_Normal As stCAMERA_Normal
    Public Camera_ToPos As stCAMERA_ToPos
    Public Camera_Cap As stCAMERAl_Cap
    Public Camera_Target As Integer

    ''' <summary>
    ''' Ang_Add_X wraps Angle.X using the X pair, while Ang_Add_Y clamps Angle.Y to the Y pair.
    ''' </summary>
    Public ANG_MAX_X As Single = Rad(360)
    Public ANG_MIN_X As Single = Rad(0)
    Public ANG_MAX_Y As Single = Rad(260)
    Public ANG_MIN_Y As Single = Rad(190)
    Public Radius_MIN As Single = 1
    Public Radius_MAX As Single = 20

    ''' <summary>
    ''' Sectors of Move.Direction, tested in order by Check_Direction; a shared bound goes to the
    ''' earlier sector, so exactly 45 reads as UP.
    ''' </summary>
    Private Const UP_S As Single = -45
    Private Const UP_E As Single = 45
    Private Const RIGHT_S As Single = 45
    Private Const RIGHT_E As Single = 135
    Private Const DOWN_S As Single = 135
    Private Const DOWN_E As Single = 225
    Private Const LEFT_S As Single = 225
    Private Const LEFT_E As Single = 315


    Public Enum eCompare : More : MoreThen : Less : LessThen : Equal : NotEqual : End Enum
    Public Enum eCAMERA_Direction : UP : RIGHT : DOWN : LEFT : End Enum
    Structure stCAMERA_Direction
        Dim Direction As eCAMERA_Direction
        Dim Compare As eCompare
    End Structure



    '##############################################
    Private Vec2_Zero As New Microsoft.DirectX.Vector2(0, 0)
    Private Vec3_Zero As New Microsoft.DirectX.Vector3(0, 0, 0)
    ''' <summary>
    ''' Reset templates filled once in Camera_Init. Assigning a structure copies it, so edits to the
    ''' live camera leave these values intact.
    ''' </summary>
    Private Camera_Zero As stCAMERA_Normal
    Private Camera_ToPos_Zero As stCAMERA_ToPos
    Private CameraUpVector As New Microsoft.DirectX.Vector3(0, 1, 0)
    '##############################################

    Sub New(ByVal Width As Integer, ByVal Height As Integer)
        ' Camera_Init replaces Camera_Normal and Camera_ToPos wholesale; Set_Camera_Cap only fills
        ' Camera_Cap, so it does not depend on the other two calls.
        Camera_Init()
        Camera_Push_INIT()
        Set_Camera_Cap(Width, Height)
    End Sub
    Public Sub Set_Camera_Cap(ByVal Width As Integer, ByVal Height As Integer)
        With Camera_Cap
            ' This is a Single division: a Height of 0 gives infinity (NaN when Width is also 0)
            ' instead of an exception, and that value reaches PerspectiveFovLH.
            .AspectRatio = CSng(Width) / CSng(Height)
            .NearPlane = 0.1F
            .FarPlane = 10000
            .FieldOfView = 0.7853982F
            ' Orbit mode is the default; CamConv only uses CamConvFront after Type is set to
            ' Front.
            .Type = eCAMERA_TYPE.ToPos
        End With
    End Sub
    Sub Camera_Init()
        With Camera_ToPos_Zero
            .Angle = Vec3_Zero
            .Angle.Y = CAM_DEF_Y
            .Position_look = Vec3_Zero
            .Radius = 5.0F
            ' AddDirection is left at 0, so the turning steps in CameraMove_Angle_ToPos do not
            ' change Direction until it is given a value.
            With .Move

                .Value = 0
                .Add = 0.001F
                .MAX = 0.05F
                .Direction = 0
            End With
        End With
        '**************************************************
        With Camera_Zero
            .Angle = New Microsoft.DirectX.Vector2(0, 0)
            .Position = Vec3_Zero
            .Position = New Microsoft.DirectX.Vector3(0, 0, 0)
            .Position2 = Vec3_Zero
            .Radius = 0.0F
            .Speed_AngleXm = 0.1F
            .Speed_AngleXp = 0.1F
            .Speed_AngleX_MAX = 1.0F
            .Speed_AngleXadd = 0.05F
            .Speed_AngleYm = 0.1F
            .Speed_AngleYp = 0.1F
            .Speed_AngleY_MAX = 1.0F
            .Speed_AngleYadd = 0.05F

            ' Starts equal to Camera_Cap.FieldOfView, so both modes open with the same view angle.
            .Speed_ZoomIN = 0.7853982F
            .Speed_ZoomOUT = 0.0F
            .Speed_ZoomMAX = 1.0F
            .Speed_ZoomADD = 0.02F
        End With
        '**************************************************
        Camera_Push_INIT()
        ' Structure assignment copies the templates into the live camera.
        Camera_Normal = Camera_Zero
        Camera_ToPos = Camera_ToPos_Zero
    End Sub
    Sub Camera_Push_INIT()
        With Camera_Normal
            .Push_AngleX = False
            .Push_AngleY = False
            .Push_Zoom = False
        End With
    End Sub
    Public Sub CamConv(ByRef dev As Microsoft.DirectX.Direct3D.Device)

        ' A Type outside these two cases leaves the device transforms unchanged.
        Select Case Camera_Cap.Type
            Case eCAMERA_TYPE.Front
                CamConvFront(dev)
            Case eCAMERA_TYPE.ToPos
                CamConvPos(dev)
        End Select
    End Sub
    Public Sub CamConvFront(ByRef dev As Microsoft.DirectX.Direct3D.Device)
        Dim Ret_look As Microsoft.DirectX.Vector3
        Dim Angel_x As Double = Microsoft.DirectX.Direct3D.Geometry.DegreeToRadian(Camera_Normal.Angle.X) + Rad(180)
        Dim Angel_y As Double = Microsoft.DirectX.Direct3D.Geometry.DegreeToRadian(Camera_Normal.Angle.Y)


        ' The look point is Position plus the unit direction (cos x cos y, sin y, sin x cos y).
        ' Both angles are converted from degrees, and x also gets the Rad(180) offset.
        Ret_look.X = CSng(Math.Cos(Angel_x) * Math.Cos(Angel_y) + Camera_Normal.Position.X)
        Ret_look.Y = CSng(Math.Sin(Angel_y) + Camera_Normal.Position.Y)
        Ret_look.Z = CSng(Math.Sin(Angel_x) * Math.Cos(Angel_y) + Camera_Normal.Position.Z)


        ' Also kept in Camera_ToPos.View, so that field holds the view of whichever mode ran last.
        Camera_ToPos.View = Microsoft.DirectX.Matrix.LookAtLH(Camera_Normal.Position, Ret_look, CameraUpVector)
        dev.Transform.View = Camera_ToPos.View
        With Camera_Cap

            ' CameraMove_Zoom only lowers Speed_ZoomIN while it is above Speed_ZoomADD, which
            ' keeps this field of view positive.
            Camera_ToPos.Projection = Microsoft.DirectX.Matrix.PerspectiveFovLH(Camera_Normal.Speed_ZoomIN, .AspectRatio, .NearPlane, .FarPlane)
            dev.Transform.Projection = Camera_ToPos.Projection
        End With
    End Sub
    Public Sub CamConvPos(ByRef dev As Microsoft.DirectX.Direct3D.Device)

        Dim PosB As Microsoft.DirectX.Vector3
        Dim Ret_look As Microsoft.DirectX.Vector3
        Dim Cam_Pos As New Microsoft.DirectX.Matrix
        Dim Radius As Double
        Dim Angle_x As Double
        Dim Angle_y As Double

        Radius = Camera_ToPos.Radius
        Angle_x = Camera_ToPos.Angle.X
        ' The Rad090 offset is added to the stored pitch, so Angle.Y differs from the rotation
        ' that is actually applied.
        Angle_y = Camera_ToPos.Angle.Y + Rad090
        Ret_look = Camera_ToPos.Position_look

        Cam_Pos = Microsoft.DirectX.Matrix.Identity

        ' Builds a translation of Radius along Z, then applies RotationX by pitch and RotationY by
        ' heading. With row vectors this rotates the point (0, 0, Radius) about X first and then
        ' about Y, and M41..M43 end up holding it. With both angles 0 and Radius 5, the eye sits
        ' at the look point plus (0, 0, 5).
        Cam_Pos.M43 = Radius
        Cam_Pos.Multiply(Microsoft.DirectX.Matrix.RotationX(Angle_y))
        Cam_Pos.Multiply(Microsoft.DirectX.Matrix.RotationY(Angle_x))

        PosB.X = Cam_Pos.M41 + Ret_look.X
        PosB.Y = Cam_Pos.M42 + Ret_look.Y
        PosB.Z = Cam_Pos.M43 + Ret_look.Z

        ' Roll tilts the up vector within the XY plane: Roll 0 gives (0, 1, 0), and the vector
        ' stays unit length for any roll.
        Dim Roll As Single = Camera_ToPos.Angle.Z
        Dim Z1 As Single = Math.Sin(Roll)
        Dim Z2 As Single = Math.Cos(Roll)

        Camera_ToPos.View = Microsoft.DirectX.Matrix.LookAtLH(PosB, Ret_look, New Microsoft.DirectX.Vector3(Z1, Z2, 0))
        dev.Transform.View = Camera_ToPos.View
        With Camera_Cap

            Camera_ToPos.Projection = Microsoft.DirectX.Matrix.PerspectiveFovLH(.FieldOfView, .AspectRatio, .NearPlane, .FarPlane)
            dev.Transform.Projection = Camera_ToPos.Projection
            ' Comes after the projection update so that the screen conversions use the current
            ' field of view and aspect ratio.
            Init_ScreenValue(Camera_ToPos.Projection)
        End With

    End Sub
    ''' <summary>
    ''' KEY is a bit mask. With no key, all four speeds drop by 0.1 and are floored at 0. A pressed
    ''' direction first brakes the opposing speed by 0.1 per call, which can take it below 0. Only
    ''' once that speed is at or below 0 does its own speed grow by the add step while under the
    ''' maximum, so it can end one step above it. From the initial values, RIGHT drains Xm from 0.1
    ''' to 0 on the first call, then raises Xp by 0.05 per call.
    ''' </summary>
    Public Sub KeyMove_Camera_Digital(ByVal KEY As eKEYS)
        With Camera_Normal
            If KEY = 0 Then
                .Speed_AngleXm -= 0.1F
                .Speed_AngleYp -= 0.1F
                .Speed_AngleXp -= 0.1F
                .Speed_AngleYm -= 0.1F
                If .Speed_AngleXm < 0 Then .Speed_AngleXm = 0
                If .Speed_AngleYp < 0 Then .Speed_AngleYp = 0
                If .Speed_AngleXp < 0 Then .Speed_AngleXp = 0
                If .Speed_AngleYm < 0 Then .Speed_AngleYm = 0
            End If

            '********L E F T***********
            If KEY And eKEYS.LEFT Then
                If .Speed_AngleXp <= 0 Then

                    If .Speed_AngleX_MAX > .Speed_AngleXm Then
                        .Speed_AngleXm += .Speed_AngleXadd
                    End If
                Else
                    .Speed_AngleXp -= 0.1F
                End If
            End If

            '********U P***********
            If KEY And eKEYS.UP Then
                If .Speed_AngleYp <= 0 Then
                    If .Speed_AngleY_MAX > .Speed_AngleYm Then
                        .Speed_AngleYm += .Speed_AngleYadd
                    End If
                Else
                    .Speed_AngleYp -= 0.1F
                End If
            End If
            '********R I G H T***********
            If KEY And eKEYS.RIGHT Then
                If .Speed_AngleXm <= 0 Then

                    If .Speed_AngleX_MAX > .Speed_AngleXp Then
                        .Speed_AngleXp += .Speed_AngleXadd
                    End If
                Else
                    .Speed_AngleXm -= 0.1F
                End If
            End If

            ' DOWN
            If KEY And eKEYS.DOWN Then
                If .Speed_AngleYm <= 0 Then
                    If .Speed_AngleY_MAX > .Speed_AngleYp Then
                        .Speed_AngleYp += .Speed_AngleYadd
                    End If
                Else
                    .Speed_AngleYm -= 0.1F
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Same pairing rule with Speed_ZoomADD as the step in both directions. From 0.7853982,
    ''' ZOOM_OUT takes 39 calls to drain ZoomIN to about 0.0054; the 40th call starts raising
    ''' ZoomOUT.
    ''' </summary>
    Public Sub CameraMove_Zoom(ByVal zoom As eCAMERA_ZOOM)

        With Camera_Normal
            If zoom = eCAMERA_ZOOM.ZOOM_IN Then

                If .Speed_ZoomOUT <= 0 Then
                    If .Speed_ZoomIN < .Speed_ZoomMAX Then
                        .Speed_ZoomIN += .Speed_ZoomADD
                    End If
                Else
                    .Speed_ZoomOUT -= .Speed_ZoomADD
                End If

            Else
                If .Speed_ZoomIN <= .Speed_ZoomADD Then
                    If .Speed_ZoomOUT < .Speed_ZoomMAX Then
                        .Speed_ZoomOUT += .Speed_ZoomADD
                    End If
                Else
                    .Speed_ZoomIN -= .Speed_ZoomADD
                End If
            End If
        End With

    End Sub
    ''' <summary>
    ''' Idle calls decay Move.Value by Move.Add down to 0. Otherwise only the LEFT bit is handled,
    ''' and only while Move.Direction lies in the LEFT sector. In that case Value grows by Add and
    ''' is clamped exactly at MAX, and Direction is stepped by AddDirection.
    ''' </summary>
    Public Sub CameraMove_Angle_ToPos(ByVal KEY As eKEYS)

        With Camera_ToPos
            If KEY = 0 Then
                .Move.Value -= .Move.Add
                If .Move.Value < 0 Then
                    .Move.Value = 0
                End If
            Else
                Dim Direction As stCAMERA_Direction = Check_Direction(.Move.Direction)

                '********L E F T***********
                If KEY And eKEYS.LEFT Then
                    If Direction.Direction = eCAMERA_Direction.LEFT Then
                        .Move.Value += .Move.Add
                        If .Move.Value > .Move.MAX Then .Move.Value = .Move.MAX
                        ' Check_Direction leaves Compare at its default, eCompare.More, so this
                        ' call takes the subtraction branch.
                        If Direction.Compare = eCompare.Less Then
                            .Move.Direction += .Move.AddDirection
                        ElseIf Direction.Compare = eCompare.More Then
                            .Move.Direction -= .Move.AddDirection
                        End If
                    End If
                End If

            End If

        End With
    End Sub

    ''' <summary>
    ''' Sorts a heading into a sector: -45 to 45 is UP, then up to 135 is RIGHT, then up to 225 is
    ''' DOWN, and everything else is LEFT, including values past 315 or below -45. For example, 330
    ''' and -60 both read as LEFT, and the initial 0 reads as UP.
    ''' </summary>
    Public Function Check_Direction(ByVal Direction As Single) As stCAMERA_Direction

        If Direction >= UP_S And Direction <= UP_E Then
            Check_Direction.Direction = eCAMERA_Direction.UP
        ElseIf Direction >= RIGHT_S And Direction <= RIGHT_E Then
            Check_Direction.Direction = eCAMERA_Direction.RIGHT
        ElseIf Direction >= DOWN_S And Direction <= DOWN_E Then
            Check_Direction.Direction = eCAMERA_Direction.DOWN
        Else
            Check_Direction.Direction = eCAMERA_Direction.LEFT
        End If
    End Function

    ''' <summary>
    ''' Moves the point into view space with the device's current view matrix. It then divides by
    ''' view depth and scales by ScreenValue around the viewport centre; Y is subtracted because
    ''' screen rows grow downward. With an 800-wide viewport, ScreenValue.X of 700 and a view point
    ''' (1, 0, 5), X is 400 + 700 / 5 = 540. A depth of 0 yields infinity or NaN. The returned Z is
    ''' always 0.
    ''' </summary>
    Public Function getPosition_2D(ByRef Pos_3D As Microsoft.DirectX.Vector3) As Microsoft.DirectX.Vector3

        Dim Matrix As Microsoft.DirectX.Matrix = DD.dev.GetTransform(Microsoft.DirectX.Direct3D.TransformType.View)
        getPosition_2D = Microsoft.DirectX.Vector3.TransformCoordinate(Pos_3D, Matrix)
        With DD
            getPosition_2D.X = (.dev.Viewport.Width * 0.5F) + ((getPosition_2D.X * .Cam.Camera_ToPos.ScreenValue.X) / getPosition_2D.Z)
            getPosition_2D.Y = (.dev.Viewport.Height * 0.5F) - ((getPosition_2D.Y * .Cam.Camera_ToPos.ScreenValue.Y) / getPosition_2D.Z)
            getPosition_2D.Z = 0
        End With
    End Function
    ''' <summary>
    ''' Reverses getPosition_2D, taking Pos_2D.Z as view-space depth. A depth at or below 0 becomes
    ''' 0, which collapses the result onto the eye position. The inverted view matrix carries the
    ''' view-space point back to world space.
    ''' </summary>
    Public Function getPosition_3D(ByVal Pos_2D As Microsoft.DirectX.Vector3) As Microsoft.DirectX.Vector3

        If Pos_2D.Z <= 0 Then
            Pos_2D.Z = 0
        End If

        With DD
            Dim PosX As Single = (Pos_2D.X - (.dev.Viewport.Width * 0.5F)) * Pos_2D.Z / (.Cam.Camera_ToPos.ScreenValue.X)
            Dim PosY As Single = ((.dev.Viewport.Height * 0.5F) - Pos_2D.Y) * Pos_2D.Z / (.Cam.Camera_ToPos.ScreenValue.Y)
            Dim Matrix As Microsoft.DirectX.Matrix = Microsoft.DirectX.Matrix.Invert(DD.dev.GetTransform(Microsoft.DirectX.Direct3D.TransformType.View))
            getPosition_3D = Microsoft.DirectX.Vector3.TransformCoordinate(New Microsoft.DirectX.Vector3(PosX, PosY, Pos_2D.Z), Matrix)
        End With
    End Function
    ''' <summary>
    ''' Transforming (1, 1, 1) by a PerspectiveFovLH matrix leaves the x and y scale terms in X and
    ''' Y, because the other entries of those columns are 0. Multiplying by half the viewport gives
    ''' pixels per unit at depth 1. The results are written into DD.Cam.
    ''' </summary>
    Sub Init_ScreenValue(ByRef Projection As Microsoft.DirectX.Matrix)
        Dim tmp As Microsoft.DirectX.Vector4 = Microsoft.DirectX.Vector3.Transform(New Microsoft.DirectX.Vector3(1, 1, 1), Projection)
        With DD.Cam.Camera_ToPos

            .ScreenValue.X = tmp.X * DD.dev.Viewport.Width / 2.0F
            .ScreenValue.Y = tmp.Y * DD.dev.Viewport.Height / 2.0F
        End With
    End Sub

    ''' <summary>
    ''' Steps only while below the limit and does not clamp, so the final step can pass ANG_MAX_Y by
    ''' up to one speed. Ang_Add_Y clamps instead.
    ''' </summary>
    Sub Ang_Add_Y_Speed()
        If DD.Cam.Camera_ToPos.Angle.Y < ANG_MAX_Y Then
            DD.Cam.Camera_ToPos.Angle.Y += DD.Cam.Camera_Normal.Speed_AngleYp
        End If
    End Sub

    Sub Ang_Sub_Y_Speed()
        If DD.Cam.Camera_ToPos.Angle.Y > ANG_MIN_Y Then
            DD.Cam.Camera_ToPos.Angle.Y -= DD.Cam.Camera_Normal.Speed_AngleYm
        End If
    End Sub

    Sub Ang_Add_Y(ByVal val As Single)

        With DD.Cam.Camera_ToPos.Angle
            .Y += val
            If .Y > ANG_MAX_Y Then .Y = ANG_MAX_Y
            If .Y < ANG_MIN_Y Then .Y = ANG_MIN_Y
        End With
    End Sub

    ''' <summary>
    ''' Wraps by one ANG_MAX_X period in either direction, so X ending 0.2 past ANG_MAX_X comes back
    ''' as 0.2. Only one correction is made per call, so a val larger than one period can leave X
    ''' out of range.
    ''' </summary>
    Sub Ang_Add_X(ByVal val As Single)
        With DD.Cam.Camera_ToPos.Angle
            .X += val

            If .X > ANG_MAX_X Then .X -= ANG_MAX_X
            If .X < ANG_MIN_X Then .X += ANG_MAX_X
        End With
    End Sub

    ''' <summary>
    ''' No bound is applied here, and Radius_MIN and Radius_MAX are not consulted. A negative radius
    ''' puts the eye on the opposite side of the look point.
    ''' </summary>
    Sub AddRadius(ByVal val As Single)

        DD.Cam.Camera_ToPos.Radius += val
    End Sub
End Class
