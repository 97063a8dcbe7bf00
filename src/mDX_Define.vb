' Holds program-wide 3D state: the DX_3D and DX_Input instances, angles in radians, unit and
' negative axis vectors, default transforms, and the folder and file-name table. The values are
' set once when the module initialises and are shared by all callers. dispose_mDX_Define releases
' both instances and sets them to Nothing, so a repeated call does nothing.
Option Explicit On
Public Module mDX_Define

    Public DD As DX_3D
    Public DIN As DX_Input

    ''' <summary>
    ''' Each value is Rad applied to the figure in its name; they are public fields, so any code can
    ''' reassign them.
    ''' </summary>
    Public Rad000 As Single = Rad(0)
    Public Rad001 As Single = Rad(1)
    Public Rad0001 As Single = Rad(0.1F)
    Public Rad090 As Single = Rad(90)
    Public Rad180 As Single = Rad(180)
    Public Rad270 As Single = Rad(270)
    Public Rad270less As Single = Rad(270)
    Public Rad360 As Single = Rad(360)
    Public Rad045 As Single = Rad(45)
    Public Rad135 As Single = Rad(135)
    Public Rad225 As Single = Rad(225)
    Public Rad315 As Single = Rad(315)

    Public Vec000 As New Microsoft.DirectX.Vector3(0, 0, 0)
    Public Vec001 As New Microsoft.DirectX.Vector3(0, 0, 1)
    Public Vec010 As New Microsoft.DirectX.Vector3(0, 1, 0)
    Public Vec011 As New Microsoft.DirectX.Vector3(0, 1, 1)
    Public Vec100 As New Microsoft.DirectX.Vector3(1, 0, 0)
    Public Vec101 As New Microsoft.DirectX.Vector3(1, 0, 1)
    Public Vec110 As New Microsoft.DirectX.Vector3(1, 1, 0)
    Public Vec111 As New Microsoft.DirectX.Vector3(1, 1, 1)
    Public VecM000 As New Microsoft.DirectX.Vector3(0, 0, 0)
    Public VecM001 As New Microsoft.DirectX.Vector3(0, 0, -1)
    Public VecM010 As New Microsoft.DirectX.Vector3(0, -1, 0)
    Public VecM011 As New Microsoft.DirectX.Vector3(0, -1, -1)
    Public VecM100 As New Microsoft.DirectX.Vector3(-1, 0, 0)
    Public VecM101 As New Microsoft.DirectX.Vector3(-1, 0, -1)
    Public VecM110 As New Microsoft.DirectX.Vector3(-1, -1, 0)
    Public VecM111 As New Microsoft.DirectX.Vector3(-1, -1, -1)


    ''' <summary>
    ''' Origin position, zero angles and unit scale; DEF2 sets every angle to 1, and DEF3 doubles
    ''' the scale.
    ''' </summary>
    Public D3Tans_DEF As New D3Trans(Vec000, Vec000, Vec111)
    Public D3Tans_DEF2 As New D3Trans(Vec000, Vec111, Vec111)
    Public D3Tans_DEF3 As New D3Trans(New Microsoft.DirectX.Vector3(0, 0, 0), Vec000, New Microsoft.DirectX.Vector3(2, 2, 2))

    ''' <summary>
    ''' The byte argument only selects stPath's folder-filling constructor.
    ''' </summary>
    Public gPath As New stPath(CByte(0))


    ''' <summary>
    ''' DD is released before DIN, and each is skipped if it is already Nothing.
    ''' </summary>
    Public Sub dispose_mDX_Define()
        '---[InputDev]---
        If Not DD Is Nothing Then
            DD.Dispose()
            DD = Nothing
        End If
        If Not DIN Is Nothing Then
            DIN.Dispose()
            DIN = Nothing
        End If
    End Sub
End Module
