' Wraps a one-pixel, non-antialiased Direct3D Line and draws rectangle outlines with it; dispose
' releases the line.
Imports Microsoft.DirectX
''' <summary>ラインオーナー</summary>
Public Class DX_POINT


    ''' <summary>
    ''' Created in the constructor and cleared by dispose.
    ''' </summary>
    Private line As Direct3D.Line

    ''' <summary>初期化</summary>
    Public Sub New(ByRef dev As Direct3D.Device)
        line = New Direct3D.Line(dev)
        line.Width = 1
        line.Antialias = False
    End Sub

    ''' <summary>四角形描写</summary>
    Public Sub drawRectangle(ByVal rect As Drawing.RectangleF, ByVal c As Color)
        ' The fifth point repeats the first so the outline closes.
        Dim rectLine(4) As Vector2
        rectLine(0) = New Vector2(rect.Left, rect.Top)
        rectLine(1) = New Vector2(rect.Right, rect.Top)
        rectLine(2) = New Vector2(rect.Right, rect.Bottom)
        rectLine(3) = New Vector2(rect.Left, rect.Bottom)
        rectLine(4) = New Vector2(rect.Left, rect.Top)
        line.Draw(rectLine, c)
    End Sub

    ''' <summary>開放</summary>
    Public Sub dispose()
        ' Clearing the field makes a repeated dispose a no-op.
        If Not Me.line Is Nothing Then
            line.Dispose()
            Me.line = Nothing
        End If
    End Sub


End Class
