' Structures describing a map: placed objects with a number, transform and flag, and a map holding
' models, objects, a string and X/Y values.
#Region "構造体"
Public Structure MAPOBJ
    Dim number As Integer
    Dim trans As D3Trans
    Dim flag As Integer
End Structure
Public Structure MAPDAT
    Dim Model() As stModelX
    Dim Dat() As MAPOBJ
    Dim MapStr As String
    Dim X As Integer
    Dim Y As Integer
End Structure
#End Region
