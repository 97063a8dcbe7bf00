' Wraps one Direct3D Line object, one pixel wide and not antialiased, for simple 2D overlay
' drawing. drawRectangle draws a rectangle outline as a closed polyline. drawArrayList_2D draws an
' ArrayList of Vector3 points as a connected line, keeping only X and Y. dispose releases the
' line, and a second call does nothing.
Imports Microsoft.DirectX
''' <summary>ラインオーナー</summary>
Public Class DX_LINE

    ''' <summary>
    ''' Created in the constructor and set to Nothing by dispose; both drawing methods assume it is
    ''' still set.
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
        ' Five points, with the last repeating the first, so the polyline closes;
        ' RectangleF(0,0,10,5) gives (0,0),(10,0),(10,5),(0,5),(0,0).
        Dim rectLine(4) As Vector2
        rectLine(0) = New Vector2(rect.Left, rect.Top)
        rectLine(1) = New Vector2(rect.Right, rect.Top)
        rectLine(2) = New Vector2(rect.Right, rect.Bottom)
        rectLine(3) = New Vector2(rect.Left, rect.Bottom)
        rectLine(4) = New Vector2(rect.Left, rect.Top)
        line.Draw(rectLine, c)
    End Sub

    ''' <summary>ArrayList2D描写</summary>
    Public Sub drawArrayList_2D(ByRef arrayList As Collections.ArrayList, ByVal c As System.Drawing.Color)
        Try
            If arrayList Is Nothing Then Exit Sub
            Dim max As Integer = arrayList.Count - 1
            ' A line needs two points, so a list with zero or one item returns here; a Count of 1
            ' gives max 0.
            If 1 > max Then Exit Sub
            Dim vPart(max) As Vector2
            For i As Integer = 0 To max
                ' Each item must be a boxed Vector3; any other type throws, and the Catch below
                ' skips the draw.
                Dim v As Vector3 = CType(arrayList(i), Vector3)
                vPart(i) = New Vector2(v.X, v.Y)
            Next
            line.Draw(vPart, c)
        Catch ex As Exception
            ' Any failure is traced, stops in an attached debugger, and this draw is skipped.
            System.Diagnostics.Trace.WriteLine(ex.ToString())
            If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()
        End Try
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
