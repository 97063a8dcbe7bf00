' Declares two plain structures for Direct3D display data: a mode record with number, size,
' refresh rate and format, and a width-height pair.
Option Strict On
Option Explicit On


Imports Microsoft.DirectX.Direct3D
Imports Microsoft.DirectX
Imports System.Drawing.Text

#Region "構造体"

Public Structure D3D_Cap
    Dim Number As Integer
    Dim Width As Integer
    Dim Height As Integer
    Dim RefreshRate As Integer
    Dim Format As Long
End Structure

Public Structure DX_DisplaySupport
    Dim Width As Integer
    Dim Height As Integer
End Structure


#End Region

#Region "Enum"


#End Region
