' Imports DirectX and other namespaces and declares module mouse with no members here.
Imports Microsoft.VisualBasic.TextFieldParser
Imports Microsoft.DirectX.Direct3D
Imports System.Drawing.Imaging
Imports Microsoft.DirectX
Imports Microsoft.VisualBasic.ApplicationServices

Module mouse

End Module
