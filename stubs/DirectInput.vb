' Stand-in for Managed DirectX 1.1 (not the real library): DirectInput with no game controller
' attached and a keyboard that reports no key down.
Namespace Microsoft.DirectX.DirectInput

    Public Enum DeviceClass
        GameControl = 4
    End Enum

    Public Enum EnumDevicesFlags
        AttachedOnly = 1
    End Enum

    Public Enum ParameterHow
        ByDevice = 0
        ById = 2
    End Enum

    Public Enum DeviceDataFormat
        Keyboard
        Mouse
        Joystick
    End Enum

    ' DirectInput keyboard scan codes.
    Public Enum Key
        LeftControl = &H1D
        LeftShift = &H2A
        RightShift = &H36
        LeftAlt = &H38
        RightControl = &H9D
        RightAlt = &HB8
    End Enum

    Public NotInheritable Class SystemGuid
        Public Shared ReadOnly Keyboard As New Guid("6F1D2B61-D5A0-11CF-BFC7-444553540000")
    End Class

    Public Structure DeviceInstance
        Public InstanceGuid As Guid
        Public InstanceName As String
        Public ProductName As String
    End Structure

    Public NotInheritable Class Manager
        Public Shared Function GetDevices(deviceClass As DeviceClass, flags As EnumDevicesFlags) As List(Of DeviceInstance)
            Return New List(Of DeviceInstance)
        End Function
    End Class

    Public Structure InputRange
        Public Sub New(min As Integer, max As Integer)
        End Sub
    End Structure

    Public Class DeviceProperties
        ''' <summary>
        ''' The range and dead zone are discarded in this stub, whereas Managed DirectX applies them
        ''' to the device, so later axis readings are scaled to the range and values near the centre
        ''' read as centre.
        ''' </summary>
        Public Sub SetRange(how As ParameterHow, obj As Integer, range As InputRange)
        End Sub

        Public Sub SetDeadZone(how As ParameterHow, obj As Integer, value As Integer)
        End Sub
    End Class

    Public Structure JoystickState
        Public X As Integer
        Public Y As Integer
        Public Z As Integer
        Public Rz As Integer

        Public Function GetButtons() As Byte()
            Return New Byte(127) {}
        End Function
    End Structure

    Public Class KeyboardState
        Default Public ReadOnly Property Item(key As Key) As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    Public Class Device
        Implements IDisposable

        Public ReadOnly Properties As New DeviceProperties()

        Public Sub New(deviceGuid As Guid)
        End Sub

        Public Sub SetDataFormat(format As DeviceDataFormat)
        End Sub

        Public Sub Acquire()
        End Sub

        Public Sub Unacquire()
        End Sub

        Public Function GetCurrentKeyboardState() As KeyboardState
            Return New KeyboardState()
        End Function

        Public ReadOnly Property CurrentJoystickState As JoystickState
            Get
                Return New JoystickState()
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
