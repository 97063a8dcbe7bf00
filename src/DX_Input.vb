''' <summary>
''' Reads the keyboard and one game controller through DirectInput and turns their state into calls
''' of bound delegates. The constructor opens both devices, acquires them and sizes the joystick
''' table from the button count. On each call, Set_KeybordEv snapshots the keyboard and runs the K2E
''' bindings whose modifiers match and whose wanted state KeyStateUpdate reaches. Set_JoyEv polls
''' the controller, fires J2E handlers for held buttons and publishes the stick direction and
''' angles. Set_K2E and Set_J2E create bindings, and Dispose releases both devices.
''' </summary>
Public Class DX_Input
    ''' <summary>
    ''' Upper index of K2E and of the loops in Set_KeybordEv and Init_K2E. K2E is sized from it when
    ''' the instance is created, so changing it later does not resize the table.
    ''' </summary>
    Public Key_Count As Byte = 237
    Public Joy_Count As Byte = 0
    '****************************
    '****** KEY TO EVENT ********
    '****************************

    Public K2E(Key_Count) As stKeyToEvent


    '****************************
    '****** JOY TO EVENT ********
    '****************************
    Public J2E() As stJoyToEvent
    ''' <summary>
    ''' Latest controller snapshot, refreshed through GetkeyJ; its X/Y and Z/Rz axes feed the stick
    ''' outputs.
    ''' </summary>
    Public JoySt As Microsoft.DirectX.DirectInput.JoystickState
    ''' <summary>
    ''' Stays Nothing when no controller was opened, and Set_JoyEv relies on that to skip all
    ''' joystick work.
    ''' </summary>
    Public JoyBtn() As Byte
    Public JoyAnalogR As Single
    Public JoyAnalogL As Single
    Public dev As New Microsoft.DirectX.DirectInput.Device(Microsoft.DirectX.DirectInput.SystemGuid.Keyboard)
    Public joydev As Microsoft.DirectX.DirectInput.Device

    Public Con_Def As Short = 1000
    Public DeadZone As Short = 200
    ''' <summary>
    ''' Computed once at construction, so later changes to Con_Def or DeadZone do not update it.
    ''' </summary>
    Public UnDeadZone As Short = Con_Def - DeadZone
    ''' <summary>
    ''' One flag per eKEYS value, 256 entries, set by Key_ON and Key_OFF and separate from the K2E
    ''' states.
    ''' </summary>
    Public KeyState(255) As eKeyState
    Public K As Microsoft.DirectX.DirectInput.KeyboardState

    Public Enable As Boolean

    Public InputDevice As stInputDevice

    Sub New()
        Dim i As Integer = 0


        ' Each attached controller replaces the previous one, which is disposed first. Only the
        ' last device enumerated stays open, and InputDevice describes that device along with its
        ' zero-based position in the list.
        For Each instan As Microsoft.DirectX.DirectInput.DeviceInstance In Microsoft.DirectX.DirectInput.Manager.GetDevices( _
        Microsoft.DirectX.DirectInput.DeviceClass.GameControl, _
        Microsoft.DirectX.DirectInput.EnumDevicesFlags.AttachedOnly)

            InputDevice.Number = i
            InputDevice.InstanceName = instan.InstanceName
            InputDevice.ProductName = instan.ProductName

            If Not joydev Is Nothing Then
                joydev.Dispose()
            End If
            joydev = New Microsoft.DirectX.DirectInput.Device(instan.InstanceGuid)
            joydev.SetDataFormat(Microsoft.DirectX.DirectInput.DeviceDataFormat.Joystick)
            ' Axis readings come back in the range -Con_Def to Con_Def, and readings inside the
            ' dead zone come back as the centre, 0.
            joydev.Properties.SetRange(Microsoft.DirectX.DirectInput.ParameterHow.ByDevice, 0, _
            New Microsoft.DirectX.DirectInput.InputRange(-Con_Def, Con_Def))
            joydev.Properties.SetDeadZone(Microsoft.DirectX.DirectInput.ParameterHow.ByDevice, 0, DeadZone)
            i += 1
        Next
        dev.SetDataFormat(Microsoft.DirectX.DirectInput.DeviceDataFormat.Keyboard)
        DinBegin()
        DinBeginJ()
        ' Comes after DinBeginJ because it reads buttons from the acquired controller to set
        ' Joy_Count.
        Set_Joy_Count()

        ' Gives J2E Joy_Count + 1 slots, one per button, or a single slot when no controller was
        ' found.
        ReDim J2E(Joy_Count)
        Enable = True
    End Sub
    Public Sub Set_Joy_Count()
        If Not joydev Is Nothing Then
            GetkeyJ(JoySt)
            Joy_Count = JoyBtn.Length - 1
        End If
    End Sub
    Public Sub DinBegin()
        If Not dev Is Nothing Then
            dev.Acquire()
        End If
    End Sub
    Public Sub DinEnd()
        If Not dev Is Nothing Then
            dev.Unacquire()
        End If
    End Sub
    Public Sub DinBeginJ()
        If Not joydev Is Nothing Then
            joydev.Acquire()
        End If
    End Sub
    Public Sub DinEndJ()
        If Not joydev Is Nothing Then
            joydev.Unacquire()
        End If
    End Sub
    Public Sub Getkey()
        If Not dev Is Nothing Then
            K = dev.GetCurrentKeyboardState()
        End If
    End Sub

    ''' <summary>
    ''' Fills the caller's state and refreshes JoyBtn from it; with no controller open, both keep
    ''' their previous values.
    ''' </summary>
    Public Sub GetkeyJ(ByRef inKey As Microsoft.DirectX.DirectInput.JoystickState)

        If Not joydev Is Nothing Then
            inKey = joydev.CurrentJoystickState
            JoyBtn = inKey.GetButtons()
        End If
    End Sub
    ''' <summary>
    ''' Each device is unacquired before it is disposed, and the references are cleared so the
    ''' guarded methods skip their device calls afterwards.
    ''' </summary>
    Public Sub Dispose()
        If Not dev Is Nothing Then
            dev.Unacquire()
            dev.Dispose()
            dev = Nothing
        End If
        If Not joydev Is Nothing Then
            joydev.Unacquire()
            joydev.Dispose()
            joydev = Nothing
        End If
        K = Nothing
    End Sub
    ''' <summary>
    ''' The eKEYS value is used directly as the index and must lie in 0..255.
    ''' </summary>
    Public Sub Key_ON(ByVal SetKey As eKEYS)
        KeyState(SetKey) = eKeyState.Down
    End Sub
    Public Sub Key_OFF(ByVal SetKey As eKEYS)
        KeyState(SetKey) = eKeyState.None
    End Sub
    Public Sub KeyALL_OFF()
        Dim maxKey As Byte = KeyState.Length - 1
        For i As Integer = 0 To maxKey
            KeyState(i) = eKeyState.None
        Next i
    End Sub
    ''' <summary>
    ''' Reads the keyboard once, then checks each bound key. Shift, Ctrl and Alt must each match the
    ''' binding exactly, with either side counting, so a binding without Shift stays silent while
    ''' Shift is held. StateNow only advances while the modifiers match, so it keeps its last value
    ''' while they differ.
    ''' </summary>
    Public Sub Set_KeybordEv()
        If Not dev Is Nothing Then
            Dim i As Integer
            K = dev.GetCurrentKeyboardState()
            With Me
                For i = 0 To Key_Count
                    If Not K2E(i).Ev Is Nothing Then
                        Dim tmp_Sht As Boolean = K.Item(Microsoft.DirectX.DirectInput.Key.LeftShift) _
                              Or K.Item(Microsoft.DirectX.DirectInput.Key.RightShift)
                        If .K2E(i).Shift = tmp_Sht Then
                            Dim tmp_Ctl As Boolean = K.Item(Microsoft.DirectX.DirectInput.Key.LeftControl) Or K.Item(Microsoft.DirectX.DirectInput.Key.RightControl)
                            If .K2E(i).Ctrl = tmp_Ctl Then
                                Dim tmp_LAlt As Boolean = K.Item(Microsoft.DirectX.DirectInput.Key.LeftAlt) Or K.Item(Microsoft.DirectX.DirectInput.Key.RightAlt)
                                If .K2E(i).Alt = tmp_LAlt Then


                                    If .K2E(i).Shift = tmp_Sht And .K2E(i).Ctrl = tmp_Ctl And .K2E(i).Alt = tmp_LAlt Then
                                        KeyStateUpdate(K2E(i).StateNow, K.Item(i))

                                        ' Down fires once on the first polled frame of a press,
                                        ' Press on each later held frame, Pull on the release
                                        ' frame, and KeyON on every held frame.
                                        If K2E(i).StateNow = K2E(i).State Then
                                            K2E(i).Ev()
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                Next i
            End With
        End If
    End Sub
    ''' <summary>
    ''' Two separate cycles: None, Down, Press, Pull and back to None for edge bindings, and KeyON
    ''' alternating with KeyOFF for level bindings. No transition crosses between the cycles, which
    ''' is why Set_K2E starts StateNow in the cycle of the wanted state. A press during Pull goes
    ''' straight back to Down.
    ''' </summary>
    Public Sub KeyStateUpdate(ByRef State As eKeyState, ByRef Pushed As Boolean)
        Select Case State
            Case eKeyState.None
                If Pushed = True Then
                    State = eKeyState.Down
                End If
            Case eKeyState.Down
                If Pushed = True Then
                    State = eKeyState.Press
                Else
                    State = eKeyState.Pull
                End If
            Case eKeyState.Press
                If Pushed = False Then
                    State = eKeyState.Pull
                End If
            Case eKeyState.Pull
                If Pushed = True Then
                    State = eKeyState.Down
                Else
                    State = eKeyState.None
                End If

            Case eKeyState.KeyON 'KeyADD
                If Pushed = True Then
                    State = eKeyState.KeyON
                Else
                    State = eKeyState.KeyOFF
                End If

            Case eKeyState.KeyOFF 'KeyADD
                If Pushed = True Then
                    State = eKeyState.KeyON
                Else
                    State = eKeyState.KeyOFF
                End If


        End Select
    End Sub
    ''' <summary>
    ''' A button handler runs on every poll while its byte is nonzero; J2E State and StateNow are
    ''' not consulted here. The left stick's X/Y feed both the digital direction and JoyAnalogL, and
    ''' Z/Rz give JoyAnalogR, written through DIN.
    ''' </summary>
    Public Sub Set_JoyEv()
        Dim i As Integer
        GetkeyJ(JoySt)
        If Not JoyBtn Is Nothing Then
            With Me
                For i = 0 To JoyBtn.Length - 1
                    If JoyBtn(i) Then
                        If Not .J2E(i).Ev Is Nothing Then
                            .J2E(i).Ev()
                        End If
                    End If
                Next i
            End With
            mKeyEvent.AnalogL_Digital = Set_MoveDir_Digital(JoySt.X, JoySt.Y)

            DIN.JoyAnalogL = GetAnalogAngle(JoySt.X, JoySt.Y)
            DIN.JoyAnalogR = GetAnalogAngle(JoySt.Z, JoySt.Rz)
        End If
    End Sub

    ''' <summary>
    ''' Adds one horizontal and one vertical value to NON according to sign, so x = 300 and y = -500
    ''' give NON + RIGHT + UP. An axis reading 0, as it does inside the dead zone, adds nothing.
    ''' </summary>
    Private Function Set_MoveDir_Digital(ByVal x As Integer, ByVal y As Integer) As mKeyEvent.eKeyDir
        Set_MoveDir_Digital = mKeyEvent.eKeyDir.NON
        Select Case x
            Case Is > 0 : Set_MoveDir_Digital += mKeyEvent.eKeyDir.RIGHT
            Case Is < 0 : Set_MoveDir_Digital += mKeyEvent.eKeyDir.LEFT
        End Select
        Select Case y
            Case Is > 0 : Set_MoveDir_Digital += mKeyEvent.eKeyDir.DOWN
            Case Is < 0 : Set_MoveDir_Digital += mKeyEvent.eKeyDir.UP
        End Select
    End Function

    ''' <summary>
    ''' Atan2 takes y first and returns -pi to pi; after Deg, a negative result is raised by 360. A
    ''' centred stick (0, 0) gives Atan2 of 0, the same as full deflection along +x.
    ''' </summary>
    Public Function GetAnalogAngle(ByVal x As Single, ByVal y As Single) As Single
        GetAnalogAngle = Deg(CSng(Math.Atan2(y, x)))
        If GetAnalogAngle < 0 Then GetAnalogAngle += 360
    End Function
    ''' <summary>
    ''' Replaces the whole binding for a key and resets StateNow so the binding starts as released:
    ''' KeyOFF for level states, None for edge states.
    ''' </summary>
    Public Sub Set_K2E(ByRef Num As Microsoft.DirectX.DirectInput.Key, _
                       ByRef Ev As DIN_Delegade, _
                       Optional ByRef State As eKeyState = eKeyState.KeyON, _
                       Optional ByRef Ctrl As Boolean = False, _
                       Optional ByRef Shift As Boolean = False, _
                       Optional ByRef Alt As Boolean = False)


        With K2E(Num)
            .Ev = Ev
            .Ctrl = Ctrl
            .Shift = Shift
            .Alt = Alt
            .State = State
            If State = eKeyState.KeyON Or State = eKeyState.KeyOFF Then
                .StateNow = eKeyState.KeyOFF
            Else
                .StateNow = eKeyState.None
            End If
        End With
    End Sub
    Public Sub Set_J2E(ByRef Num As Byte, _
               ByRef Ev As DIN_Delegade, _
               Optional ByRef State As eKeyState = eKeyState.KeyON)


        ' The call does nothing when no controller is open or Num is past the end of J2E.
        If Not joydev Is Nothing AndAlso J2E.Length - 1 >= Num Then
            With J2E(Num)
                .Ev = Ev
                .State = State
                If State = eKeyState.KeyON Or State = eKeyState.KeyOFF Then
                    .StateNow = eKeyState.KeyOFF
                Else
                    .StateNow = eKeyState.None
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Returns the bound delegate as Object, or Nothing when the key is unbound.
    ''' </summary>
    Public Function Get_K2E(ByRef Num As Microsoft.DirectX.DirectInput.Key) As Object
        Get_K2E = K2E(Num).Ev
    End Function


    Public Function Get_J2E(ByRef Num As Microsoft.DirectX.DirectInput.Key) As Object
        Get_J2E = J2E(Num).Ev
    End Function

    ''' <summary>
    ''' Clears every keyboard binding through DIN, with a Byte counter running from 0 to Key_Count.
    ''' </summary>
    Public Sub Init_K2E()
        For i As Byte = 0 To Key_Count
            DIN.Set_K2E(i, Nothing, eKeyState.KeyON, False, False, False)
        Next i
    End Sub
    ''' <summary>
    ''' Goes through Set_J2E, so nothing is cleared when no controller is open.
    ''' </summary>
    Public Sub Init_J2E()
        For i As Byte = 0 To Joy_Count
            DIN.Set_J2E(i, Nothing, eKeyState.KeyON)
        Next i
    End Sub

End Class
