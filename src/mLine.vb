' Builds and draws unlit, coloured line geometry on the Direct3D device held by DD: an axis gizmo
' in xyzbuf, per-slot segments in the Line array, and a ground grid that lives in slot 0 of that
' same array. Each create routine allocates a managed vertex buffer, fills it through a locked
' stream and unlocks it. Each draw routine turns lighting off, clears texture stage 0, sets the
' PositionColored format and issues LineList draws. Buffers must be created before they are drawn,
' the ground grid and mLine_createLine(0, ...) overwrite the same slot, and mLine_Dispose releases
' both kinds of buffer.
Option Explicit On
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Module mLine
    ''' <summary>
    ''' Total number of grid lines: half run along X and half along Z, with two vertices each.
    ''' </summary>
    Const GROUND_COUNT = 40

    Structure stLine
        Dim Linebuf As VertexBuffer
        Dim Trans As D3Trans
        ''' <summary>
        ''' Because stLine is a structure, this clears Linebuf only in the storage it is called on;
        ''' mLine_Dispose calls it on the array elements directly, so the array's own values are
        ''' cleared.
        ''' </summary>
        Sub dispose()
            If Me.Linebuf IsNot Nothing Then Me.Linebuf.Dispose() : Me.Linebuf = Nothing
        End Sub
    End Structure

    ''' <summary>
    ''' Declared with a single element, so index 0 is the only slot unless the array is resized.
    ''' </summary>
    Public Line(0) As stLine
    Public xyzbuf As VertexBuffer

    Sub mLine_Dispose()
        If xyzbuf IsNot Nothing Then xyzbuf.Dispose() : xyzbuf = Nothing
        For i = 0 To Line.Length - 1
            Line(i).dispose()
        Next
    End Sub

    ''' <summary>
    ''' Six vertices form three segments centred on the origin, each spanning -Size to +Size on its
    ''' axis: red along X, green along Y and blue along Z. The xyzbuf reference is simply replaced.
    ''' </summary>
    Sub mLine_create_xyzbuf(Size As Vector3)

        xyzbuf = New VertexBuffer(GetType(CustomVertex.PositionColored), _
                                 6, _
                                 DD.dev, _
                                 0, _
                                 CustomVertex.PositionColored.Format, _
                                 Pool.Managed)
        Using stm As GraphicsStream = xyzbuf.Lock(0, 0, 0)
            stm.Write(New CustomVertex.PositionColored(-Size.X, 0, 0, Color.Red.ToArgb))
            stm.Write(New CustomVertex.PositionColored(Size.X, 0, 0, Color.Red.ToArgb))

            stm.Write(New CustomVertex.PositionColored(0, -Size.Y, 0, Color.Green.ToArgb))
            stm.Write(New CustomVertex.PositionColored(0, Size.Y, 0, Color.Green.ToArgb))

            stm.Write(New CustomVertex.PositionColored(0, 0, -Size.Z, Color.Blue.ToArgb))
            stm.Write(New CustomVertex.PositionColored(0, 0, Size.Z, Color.Blue.ToArgb))
            xyzbuf.Unlock()
        End Using
    End Sub
    ''' <summary>
    ''' Same layout as mLine_create_xyzbuf, but each segment starts at the origin, giving half-axes
    ''' towards +X, +Y and -Z.
    ''' </summary>
    Sub mLine_create_xyzbuf2(Size As Vector3)
        xyzbuf = New VertexBuffer(GetType(CustomVertex.PositionColored), _
                                 6, _
                                 DD.dev, _
                                 0, _
                                 CustomVertex.PositionColored.Format, _
                                 Pool.Managed)
        Using stm As GraphicsStream = xyzbuf.Lock(0, 0, 0)
            stm.Write(New CustomVertex.PositionColored(0, 0, 0, Color.Red.ToArgb))
            stm.Write(New CustomVertex.PositionColored(Size.X, 0, 0, Color.Red.ToArgb))

            stm.Write(New CustomVertex.PositionColored(0, 0, 0, Color.Green.ToArgb))
            stm.Write(New CustomVertex.PositionColored(0, Size.Y, 0, Color.Green.ToArgb))

            stm.Write(New CustomVertex.PositionColored(0, 0, 0, Color.Blue.ToArgb))
            stm.Write(New CustomVertex.PositionColored(0, 0, -Size.Z, Color.Blue.ToArgb))
            xyzbuf.Unlock()
        End Using
    End Sub
    Sub mLine_DrawXYZ(pos As Vector3)
        ' Drawing is skipped until one of the two create routines has filled xyzbuf.
        If xyzbuf Is Nothing Then Exit Sub
        With DD.dev
            DD.SetTrans(New D3Trans(pos, Vec000, Vec111))
            ' Lighting stays off after this call, so anything drawn next inherits that state
            ' unless it sets lighting itself.
            .RenderState.Lighting = False
            .SetTexture(0, Nothing)
            .VertexFormat = CustomVertex.PositionColored.Format

            .SetStreamSource(0, xyzbuf, 0)
            ' Three primitives use all six vertices, one segment per axis.
            .DrawPrimitives(PrimitiveType.LineList, 0, 3)
        End With
    End Sub

    Sub mLine_createLine(Num As Integer, A As Vector3, B As Vector3, c As Color)
        ' An out-of-range slot breaks into the debugger with Stop rather than failing at the array
        ' access.
        If Line.Length <= Num Then Stop
        Line(Num).Linebuf = New VertexBuffer(GetType(CustomVertex.PositionColored), _
                                     2, _
                                     DD.dev, _
                                     0, _
                                     CustomVertex.PositionColored.Format, _
                                     Pool.Managed)
        Using stm As GraphicsStream = Line(Num).Linebuf.Lock(0, 0, 0)
            stm.Write(New CustomVertex.PositionColored(A, c.ToArgb))
            stm.Write(New CustomVertex.PositionColored(B, c.ToArgb))
            Line(Num).Linebuf.Unlock()
        End Using
        ' Only Scale is set here; the slot's Pos and Angle keep whatever they held, and
        ' mLine_DrawLine uses the whole Trans as the world transform.
        Line(Num).Trans.Scale = Vec111
    End Sub
    Sub mLine_DrawLine()

        With DD.dev
            .RenderState.Lighting = False
            .SetTexture(0, Nothing)
            .VertexFormat = CustomVertex.PositionColored.Format

            For i = 0 To Line.Length - 1
                If Line(i).Linebuf IsNot Nothing Then
                    DD.SetTrans(Line(i).Trans)
                    .SetStreamSource(0, Line(i).Linebuf, 0)
                    ' One primitive per slot, so only the first two vertices of a slot's buffer
                    ' are drawn; if slot 0 holds the 80-vertex ground grid, just its first line
                    ' appears here.
                    .DrawPrimitives(PrimitiveType.LineList, 0, 1)
                End If
            Next
        End With
    End Sub
    Sub mLine_Create_Ground()

        ' Black with alpha 128, about half opacity.
        Dim c As Color = Color.FromArgb(128, Color.Black)

        Line(0).Linebuf = New VertexBuffer(GetType(CustomVertex.PositionColored), _
                                     2 * GROUND_COUNT, _
                                     DD.dev, _
                                     0, _
                                     CustomVertex.PositionColored.Format, _
                                     Pool.Managed)

        Using stm As GraphicsStream = Line(0).Linebuf.Lock(0, 0, 0)
            ' ll = CInt(40 / 2) - 1 = 19, so this loop writes 20 lines parallel to X. CInt(19 / 2)
            ' rounds 9.5 to 10 (banker's rounding), so z runs from -10 to 9 in steps of 1.
            Dim ll As Integer = CInt(GROUND_COUNT / 2) - 1
            For i = 0 To ll
                Dim y As Single = 1.0# * (i - CInt(ll / 2))
                Dim A As Vector3 = New Vector3(-10, 0, y)
                Dim B As Vector3 = New Vector3(10, 0, y)
                stm.Write(New CustomVertex.PositionColored(A, c.ToArgb))
                stm.Write(New CustomVertex.PositionColored(B, c.ToArgb))
            Next
            ' Indices 20 to 39 give x = i - 19 - 10 - 1 = i - 30, that is -10 to 9, for 20 lines
            ' parallel to Z spanning z from -10 to 10.
            For i = (ll + 1) To (GROUND_COUNT - 1)
                Dim x As Single = 1.0# * (i - ll - CInt(ll / 2) - 1)
                Dim A As Vector3 = New Vector3(x, 0, -10)
                Dim B As Vector3 = New Vector3(x, 0, 10)
                stm.Write(New CustomVertex.PositionColored(A, c.ToArgb))
                stm.Write(New CustomVertex.PositionColored(B, c.ToArgb))
            Next

            Line(0).Linebuf.Unlock()
        End Using
    End Sub
    Sub mLine_DrawGround()
        ' The routine also returns when _data.XZ_Line is zero. Line(0).Linebuf itself is not
        ' checked, so mLine_Create_Ground must have run first.
        If Line Is Nothing OrElse _
            _data.XZ_Line = 0 Then Exit Sub

        With DD.dev
            DD.SetTrans(New D3Trans(Vec000, Vec000, Vec111))
            .RenderState.Lighting = False
            .SetTexture(0, Nothing)
            .VertexFormat = CustomVertex.PositionColored.Format
            .SetStreamSource(0, Line(0).Linebuf, 0)
            ' GROUND_COUNT line primitives consume all 2 * GROUND_COUNT vertices written by
            ' mLine_Create_Ground.
            .DrawPrimitives(PrimitiveType.LineList, 0, GROUND_COUNT)
        End With

    End Sub
End Module
