' Builds a Direct3D font from a face name and height, draws strings at screen coordinates in a
' given colour, and releases the font in Dispose.
Imports Microsoft.DirectX
Public Class DX_TEXT
    Public MyFont As Direct3D.Font
    Public Sub New(ByRef dev As Direct3D.Device, ByVal font As String, ByVal size As Integer)
        'フォント情報
        Dim NewEx As New Direct3D.FontDescription
        NewEx.Height = size
        ' A width of 0 lets Direct3D choose the character width to match the height.
        NewEx.Width = 0
        NewEx.FaceName = font
        '作成

        MyFont = New Direct3D.Font(dev, NewEx)
    End Sub
    Public Sub drawText(ByRef str As String, ByVal x As Integer, ByVal y As Integer, ByVal c As System.Drawing.Color)
        MyFont.DrawText(Nothing, str, x, y, c)
    End Sub

    Public Sub Dispose()
        If Not Me.MyFont Is Nothing Then
            Me.MyFont.Dispose()
            Me.MyFont = Nothing
        End If
    End Sub
End Class
