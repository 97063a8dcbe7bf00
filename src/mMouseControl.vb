' Turns mouse events on the editing surface into hit-testing, cursor feedback and drag state for a
' part. com_MouseDown maps the click into screen coordinates and chooses between a whole-part drag
' and an edge resize through getMouseState. It then copies the starting mouse point, part
' position, angles, zoom and camera and light values into the module-level *_S fields.
' com_MouseMove only updates the cursor while no part is captured (moving_id < 0). While a part is
' captured, it stores the current point in moving_E and dispatches by button and modifier flag to
' the mMC_* routines, which compute from those starting values. com_MouseUp ends the capture.
Imports Microsoft.DirectX

Module mMouseControl
    ''' <summary>
    ''' Bit flags: L, R, U and D can be Or-combined for corners (L Or U = 5), while Drag (16) stands
    ''' alone and means moving the whole part.
    ''' </summary>
    Public Enum eMouseState As Integer
        None = 0
        L = 1
        R = 2
        U = 4
        D = 8
        Drag = 16
    End Enum
    ''' <summary>
    ''' Per-edge results of getMouseState_sub: ST_OUT is beyond that edge's 5 px band, ST_CENTER is
    ''' within the band, and ST_IN is inside the rectangle past the band.
    ''' </summary>
    Private Const ST_OUT As Integer = -1
    Private Const ST_CENTER As Integer = 0
    Private Const ST_IN As Integer = 1
    Public ctrl As Boolean = False
    Public alt As Boolean = False
    Public shift As Boolean = False
    Public moving As Boolean = False
    ''' <summary>
    ''' Index of the captured part; -1 means nothing is captured, so com_MouseMove only updates the
    ''' cursor.
    ''' </summary>
    Public moving_id As Integer = -1
    ''' <summary>
    ''' Press point and latest point in screen coordinates; the mMC_* routines use moving_E minus
    ''' moving_S as the total drag delta.
    ''' </summary>
    Public moving_S As PointF
    Public moving_E As PointF
    ''' <summary>
    ''' Starting values recorded at press, so each move computes from the start instead of adding up
    ''' per-event steps.
    ''' </summary>
    Public moving_DEF As Vector3
    Public zooming_S As PointF
    Public parts_angle_S As Vector3
    Public light_angle_S As Vector3
    Public camera_angle_S As Vector3
    Public camera_R_S As Single
    Public parts_zoom_S As Vector3
    Public mouseState As eMouseState
    Public Sub com_MouseDown(ByRef d As _data.stData _
                           , ByVal id As Integer _
                           , ByVal count As Integer _
                           , ByRef e As MouseEventArgs)
        moving = True
        Dim sz As Size = d.getZoomSize
        Dim x As Single, y As Single
        ' x, y become the part's top-left corner: DrawType 0 stores X, Y as the corner, DrawType 1
        ' as the center, so half the zoomed size is subtracted; any other DrawType leaves both at
        ' 0.
        If d.DrawType = 0 Then
            x = d.X
            y = d.Y
        ElseIf d.DrawType = 1 Then
            x = d.X - sz.Width / 2
            y = d.Y - sz.Height / 2
        End If
        Dim p As Point
        p = e.Location
        ' With display zoom on, the click is rescaled into screen coordinates, e.g. screenW 640
        ' shown 320 wide turns a click at X 100 into 200; p is an integer Point, so the result is
        ' rounded.
        If frmMain.chkZoomEnable.Checked Then
            p.X = _data.screenW * (e.Location.X / frmMain.numZoomW.Value)
            p.Y = _data.screenH * (e.Location.Y / frmMain.numZoomH.Value)
        End If
        '複数選択 or ctrl or shift
        If count >= 2 Or ctrl Or alt Or shift _
        Or d.PartsType = TYPE_3D Then
            mouseState = eMouseState.Drag
        Else
            mouseState = getMouseState(New System.Drawing.Rectangle( _
            x, y, sz.Width, sz.Height), p.X, p.Y)
        End If
        Select Case mouseState
            Case eMouseState.None
            Case eMouseState.Drag
                ' Every start value is recorded here because which drag routine runs is decided
                ' only on move, by button and modifier.
                moving_S = p
                moving_DEF = New Vector3(d.X, d.Y, d.Z)
                moving_id = id
                light_angle_S = New Microsoft.DirectX.Vector3(_data.light_AngleX, _data.light_AngleY, 0)
                camera_angle_S = New Microsoft.DirectX.Vector3(_data.camera_AngleX, _data.camera_AngleY, 0)
                camera_R_S = _data.camera_R
                parts_angle_S = New Microsoft.DirectX.Vector3(d.AngleX, d.AngleY, d.AngleZ)
                parts_zoom_S = New Microsoft.DirectX.Vector3(d.ZoomX, d.ZoomY, 0)
            Case Else
                ' Edge hits capture only picture or text parts with count 1; other part types get
                ' moving_id -1, so later moves change nothing. zooming_S keeps the start zoom that
                ' mMC_Parts_ReSize measures from.
                If d.PartsType = TYPE_PICTURE _
                Or d.PartsType = TYPE_TEXT Then
                    If count = 1 Then
                        moving_S = p
                        moving_DEF = New Vector3(d.X, d.Y, d.Z)
                        moving_id = id
                        zooming_S.X = d.ZoomX
                        zooming_S.Y = d.ZoomY
                    End If
                Else
                    moving_id = -1
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Sets a flag for each edge whose 5 px band holds the point, returns None if the point is
    ''' outside any edge, and returns Drag if it is inside all four. Example with Left 100 and Right
    ''' 200: x 103 is CENTER for the left edge and IN for the right, so with y well inside the
    ''' result is L.
    ''' </summary>
    Public Function getMouseState(ByVal rect As Rectangle _
                                , ByVal x As Integer _
                                , ByVal y As Integer) As eMouseState
        Dim mL As Integer = getMouseState_sub(rect.Left, x, -10)
        Dim mR As Integer = getMouseState_sub(rect.Right, x, +10)
        Dim mU As Integer = getMouseState_sub(rect.Top, y, -10)
        Dim mD As Integer = getMouseState_sub(rect.Bottom, y, +10)

        getMouseState = eMouseState.None
        If mL = ST_CENTER Then getMouseState = getMouseState Or eMouseState.L
        If mR = ST_CENTER Then getMouseState = getMouseState Or eMouseState.R
        If mU = ST_CENTER Then getMouseState = getMouseState Or eMouseState.U
        If mD = ST_CENTER Then getMouseState = getMouseState Or eMouseState.D

        '一つでも外ならNone
        If mL = ST_OUT Or mR = ST_OUT Or mU = ST_OUT Or mD = ST_OUT Then
            getMouseState = eMouseState.None
        End If
        '中央なら移動
        If mL = ST_IN And mR = ST_IN And mU = ST_IN And mD = ST_IN Then
            getMouseState = eMouseState.Drag
        End If
    End Function
    ''' <summary>
    ''' size is -10 for left/top edges and +10 for right/bottom edges, halved to ±5; its sign says
    ''' which side of val counts as inside.
    ''' </summary>
    Private Function getMouseState_sub(ByVal val As Integer, ByVal cursor As Integer, ByVal size As Integer) As Integer
        Dim ret As Integer
        size = size / 2
        ' Left/top edge: inside means cursor > val + 5, the band is val - 5 to val + 5, and
        ' anything lower is out.
        If size < 0 Then
            If val - size < cursor Then
                ret = ST_IN
            Else
                If val + size <= cursor And val - size >= cursor Then
                    ret = ST_CENTER
                Else
                    ret = ST_OUT
                End If
            End If
        Else
            ' Right/bottom edge: inside means cursor < val - 5, the band is the same ±5, and
            ' anything beyond it is out.
            If val - size > cursor Then
                ret = ST_IN
            Else
                If val + size >= cursor And val - size <= cursor Then
                    ret = ST_CENTER
                Else
                    ret = ST_OUT
                End If
            End If
        End If
        Return ret
    End Function
    ''' <summary>
    ''' Resets the cursor and hover state when the pointer leaves; moving_id and the moving flag are
    ''' left as they are.
    ''' </summary>
    Public Sub com_MouseLeave(ByRef control As Form)

        control.Cursor = Cursors.Default
        mouseState = eMouseState.None
    End Sub
    Public Sub com_MouseMove(ByRef d As _data.stData _
                           , ByVal id As Integer _
                           , ByVal count As Integer _
                           , ByRef e As MouseEventArgs _
                           , ByRef control As Form)

        Dim x As Single, y As Single
        Dim sz As Size = d.getZoomSize
        If d.DrawType = 0 Then
            x = d.X
            y = d.Y
        End If
        If d.DrawType = 1 Then
            x = d.X - sz.Width / 2
            y = d.Y - sz.Height / 2
        End If
        'mouseXY
        Dim p As PointF = e.Location
        If frmMain.chkZoomEnable.Checked Then
            p.X = _data.screenW * (e.Location.X / frmMain.numZoomW.Value)
            p.Y = _data.screenH * (e.Location.Y / frmMain.numZoomH.Value)
        End If

        If moving_id < 0 Then
            '移動中ではない
            '複数選択 or ctrl or shift
            If count >= 2 Or ctrl Or alt Or shift _
            Or _data.data(id).PartsType = TYPE_3D Then

                ' Modifiers, multi-selection or a 3D part force Drag, so the cursor is always
                ' SizeAll in this branch.
                mouseState = eMouseState.Drag
                Select Case mouseState
                    Case eMouseState.None
                        control.Cursor = Cursors.Default
                    Case eMouseState.Drag
                        control.Cursor = Cursors.SizeAll
                End Select
            Else
                mouseState = getMouseState(New System.Drawing.Rectangle( _
                 x, y, sz.Width, sz.Height), p.X, p.Y)
                ' Corners get diagonal cursors: L+U and R+D share SizeNWSE, while R+U and L+D
                ' share SizeNESW. A combination with no Case, such as L Or R on a part narrower
                ' than 10 px, keeps the current cursor.
                Select Case mouseState
                    Case eMouseState.None
                        control.Cursor = Cursors.Default
                    Case eMouseState.L
                        control.Cursor = Cursors.SizeWE
                    Case eMouseState.R
                        control.Cursor = Cursors.SizeWE
                    Case eMouseState.U
                        control.Cursor = Cursors.SizeNS
                    Case eMouseState.D
                        control.Cursor = Cursors.SizeNS
                    Case eMouseState.L Or eMouseState.U
                        control.Cursor = Cursors.SizeNWSE
                    Case eMouseState.R Or eMouseState.U
                        control.Cursor = Cursors.SizeNESW
                    Case eMouseState.L Or eMouseState.D
                        control.Cursor = Cursors.SizeNESW
                    Case eMouseState.R Or eMouseState.D
                        control.Cursor = Cursors.SizeNWSE
                    Case eMouseState.Drag
                        control.Cursor = Cursors.SizeAll
                End Select

            End If
        Else
            '移動中
            '動く
            moving_E = p
            Select Case e.Button
                'Left
                Case Windows.Forms.MouseButtons.Left
                    ' Left drag in Drag state: shift turns the camera, no modifier moves the part
                    ' in X/Y, and alt does nothing. Any edge state resizes the part instead.
                    If mouseState = eMouseState.Drag Then
                        If alt Then
                        ElseIf shift Then
                            ' Camera and part moves run only when the event comes from frmMain
                            ' itself; Exit Select ends handling for other forms.
                            If control.Handle <> frmMain.Handle Then Exit Select
                            mMC_Camera_Angle()
                        Else
                            If control.Handle <> frmMain.Handle Then Exit Select
                            mMC_Parts_Pos(d)
                        End If
                    Else
                        mMC_Parts_ReSize(d, sz.Width, sz.Height)
                    End If
                ' Right drag: shift changes the camera distance, otherwise the part rotates.
                ' Middle drag below does the same with shift, otherwise it moves the part in Z.
                Case Windows.Forms.MouseButtons.Right
                    If alt Then
                    ElseIf shift Then
                        If control.Handle <> frmMain.Handle Then Exit Select
                        mMC_Camera_R()
                    Else
                        If control.Handle <> frmMain.Handle Then Exit Select
                        mMC_Parts_Angle(d)
                    End If
                Case Windows.Forms.MouseButtons.Middle
                    If alt Then
                    ElseIf shift Then
                        If control.Handle <> frmMain.Handle Then Exit Select
                        mMC_Camera_R()
                    Else
                        If control.Handle <> frmMain.Handle Then Exit Select
                        mMC_Parts_PosZ(d)
                    End If
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Resetting moving_id sends the next com_MouseMove back to hover-only cursor feedback.
    ''' </summary>
    Public Sub com_MouseUp()

        moving = False
        If moving_id >= 0 Then
            moving_id = -1
        End If
    End Sub
End Module
