Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports Microsoft.DirectX.DirectInput
Imports Microsoft.Win32
Imports System.Drawing.Imaging

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' {{{ Windows Form デザイナで生成されたコード 
#Region " Windows フォーム デザイナで生成されたコード "

#End Region

End Class
