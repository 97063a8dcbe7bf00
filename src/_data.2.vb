' Declares value types for 2D points and point lists. Each point carries a position, angle and
' colour, and a list pairs its points with coloured vertices, a vertex buffer, a transform, a line
' or sector type, and display and animation settings.
Option Strict On
Option Explicit On


Public Structure stPointF
    Dim X As Single
    Dim Y As Single
End Structure
''' <summary>点情報</summary>
Public Structure stPointList_Sub
    Dim Pos As Microsoft.DirectX.Vector3
    Dim Angle As Microsoft.DirectX.Vector3
    Dim Color As Color
End Structure
Public Structure stPointList
    Dim Point() As stPointList_Sub
    Dim Ver() As Microsoft.DirectX.Direct3D.CustomVertex.PositionColored
    Dim vbuf As Microsoft.DirectX.Direct3D.VertexBuffer

    Dim Trans As D3Trans '変換される

    Dim DrawLine As Integer
    Dim AniSpeed As Integer
    Dim State As stPlayMode
    Dim Anime As Boolean
    Dim Type As ePointType
    Dim Name As String
    Dim VisibleWire As Boolean
    Dim VisiblePoint As Boolean
End Structure
Public Enum ePointType
    Line
    Sector
End Enum
