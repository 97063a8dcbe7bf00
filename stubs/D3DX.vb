' Stand-in for Managed DirectX 1.1 (not the real library): the D3DX helpers (geometry, sprites,
' fonts, lines, meshes, surface loading and saving, shader compiling). Drawing does nothing.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Text.RegularExpressions

Namespace Microsoft.DirectX.Direct3D

    Public NotInheritable Class Geometry
        Public Shared Function DegreeToRadian(degree As Single) As Single
            Return CSng(degree * Math.PI / 180)
        End Function

        Public Shared Function RadianToDegree(radian As Single) As Single
            Return CSng(radian * 180 / Math.PI)
        End Function

        ' Centre is the mean of the vertex positions; the radius reaches the farthest one.
        Public Shared Function ComputeBoundingSphere(pointsFvf As GraphicsStream, numVertices As Integer, vertexFormat As VertexFormats, ByRef center As Vector3) As Single
            Dim stride As Integer = VertexSize(vertexFormat)
            Dim b As Byte() = pointsFvf.ToArray()
            Dim p(numVertices - 1) As Vector3
            center = New Vector3()
            For i As Integer = 0 To numVertices - 1
                p(i) = New Vector3(BitConverter.ToSingle(b, i * stride), BitConverter.ToSingle(b, i * stride + 4), BitConverter.ToSingle(b, i * stride + 8))
                center.Add(p(i))
            Next
            If numVertices > 0 Then center.Multiply(1.0F / numVertices)
            Dim r As Single = 0
            For Each v As Vector3 In p
                r = Math.Max(r, (v - center).Length())
            Next
            Return r
        End Function

        ' Bytes per vertex for a flexible vertex format (texture coordinates taken as two floats).
        Friend Shared Function VertexSize(f As VertexFormats) As Integer
            Dim n As Integer = 0
            If (f And VertexFormats.Position) <> 0 Then n += 12
            If (f And VertexFormats.Normal) <> 0 Then n += 12
            If (f And VertexFormats.Diffuse) <> 0 Then n += 4
            Return n + ((f And VertexFormats.TextureCountMask) >> 8) * 8
        End Function
    End Class

    Public Class Sprite
        Implements IDisposable

        Public ReadOnly Device As Device

        Public Sub New(device As Device)
            Me.Device = device
        End Sub

        Public Sub Begin(flags As SpriteFlags)
        End Sub

        Public Sub [End]()
        End Sub

        Public Sub Draw2D(srcTexture As Texture, srcRectangle As Rectangle, destinationSize As SizeF, rotationCenter As PointF, rotationAngle As Single, position As PointF, color As Color)
        End Sub

        Public Sub Draw2D(srcTexture As Texture, rotationCenter As PointF, rotationAngle As Single, position As PointF, color As Color)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Structure FontDescription
        Public Height As Integer
        Public Width As Integer
        Public FaceName As String
    End Structure

    Public Class Font
        Implements IDisposable

        Public Sub New(device As Device, description As FontDescription)
        End Sub

        ''' <summary>
        ''' Always returns 0 and draws nothing, whereas the D3DX DrawText returns the height of the
        ''' text it drew.
        ''' </summary>
        Public Function DrawText(sprite As Sprite, text As String, x As Integer, y As Integer, color As Color) As Integer
            Return 0
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class Line
        Implements IDisposable

        Public Width As Single = 1
        Public Antialias As Boolean

        Public Sub New(device As Device)
        End Sub

        Public Sub Draw(vertexList As Vector2(), color As Color)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class MeshOptions
        Public Value As MeshFlags
    End Class

    ' Keeps only vertex positions; the vertex buffer holds them at the start of each vertex.
    Public MustInherit Class BaseMesh
        Implements IDisposable

        Protected positions As Vector3()
        Public ReadOnly Options As New MeshOptions()
        Public ReadOnly VertexFormat As VertexFormats

        Protected Sub New(positions As Vector3(), options As MeshFlags, vertexFormat As VertexFormats)
            Me.positions = positions
            Me.Options.Value = options
            Me.VertexFormat = vertexFormat
        End Sub

        Public ReadOnly Property NumberVertices As Integer
            Get
                Return positions.Length
            End Get
        End Property

        Public ReadOnly Property VertexBuffer As VertexBuffer
            Get
                Dim stride As Integer = Geometry.VertexSize(VertexFormat)
                ' Builds a new buffer holding only the positions on every read; the library's
                ' property returns the mesh's own buffer, so writing to that buffer changes the
                ' mesh.
                Dim vb As New VertexBuffer(stride * positions.Length, VertexFormat)
                For i As Integer = 0 To positions.Length - 1
                    Dim g As GraphicsStream = vb.Lock(i * stride, 0, LockFlags.None)
                    g.Write(positions(i))
                Next
                Return vb
            End Get
        End Property

        Public Function Clone(options As MeshFlags, vertexFormat As VertexFormats, device As Device) As Mesh
            ' Ignores device and shares the positions array with this mesh; the library's Clone
            ' makes a separate mesh whose vertices are converted to the new format.
            Return New Mesh(positions, options, vertexFormat)
        End Function

        ''' <summary>
        ''' Leaves the mesh unchanged, whereas the library computes a normal for each vertex.
        ''' </summary>
        Public Sub ComputeNormals()
        End Sub

        Public Sub DrawSubset(attributeID As Integer)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class Mesh
        Inherits BaseMesh

        Private Const ShapeFormat As VertexFormats = VertexFormats.Position Or VertexFormats.Normal

        Friend Sub New(positions As Vector3(), options As MeshFlags, vertexFormat As VertexFormats)
            MyBase.New(positions, options, vertexFormat)
        End Sub

        Private Shared Function Shape(p As IEnumerable(Of Vector3)) As Mesh
            Return New Mesh(p.ToArray(), MeshFlags.Managed, ShapeFormat)
        End Function

        ' Points on circles of radius r around the Z axis at height z.
        Private Shared Function Ring(r As Single, z As Single, n As Integer) As IEnumerable(Of Vector3)
            Return Enumerable.Range(0, n).Select(Function(i) New Vector3(CSng(r * Math.Cos(2 * Math.PI * i / n)), CSng(r * Math.Sin(2 * Math.PI * i / n)), z))
        End Function

        Public Shared Function Box(device As Device, width As Single, height As Single, depth As Single) As Mesh
            ' Gives only the eight corners, with no faces, normals or indices, unlike the D3DX
            ' box.
            Return Shape(From i In Enumerable.Range(0, 8) Select New Vector3(If((i And 1) = 0, -width, width) / 2, If((i And 2) = 0, -height, height) / 2, If((i And 4) = 0, -depth, depth) / 2))
        End Function

        Public Shared Function Sphere(device As Device, radius As Single, slices As Integer, stacks As Integer) As Mesh
            Return Shape(Enumerable.Range(0, stacks + 1).SelectMany(Function(j) Ring(CSng(radius * Math.Sin(Math.PI * j / stacks)), CSng(radius * Math.Cos(Math.PI * j / stacks)), slices)))
        End Function

        ' Along Z, radius1 at -length/2 and radius2 at +length/2.
        Public Shared Function Cylinder(device As Device, radius1 As Single, radius2 As Single, length As Single, slices As Integer, stacks As Integer) As Mesh
            Return Shape(Enumerable.Range(0, stacks + 1).SelectMany(Function(j) Ring(radius1 + (radius2 - radius1) * j / stacks, length * j / stacks - length / 2, slices)))
        End Function

        ' innerRadius is the tube's radius, outerRadius the distance from the centre to the tube's axis.
        Public Shared Function Torus(device As Device, innerRadius As Single, outerRadius As Single, sides As Integer, rings As Integer) As Mesh
            Return Shape(Enumerable.Range(0, sides).SelectMany(Function(j) Ring(CSng(outerRadius + innerRadius * Math.Cos(2 * Math.PI * j / sides)), CSng(innerRadius * Math.Sin(2 * Math.PI * j / sides)), rings)))
        End Function

        ' A regular polygon in the XY plane with sides of the given length, and its centre.
        Public Shared Function Polygon(device As Device, length As Single, sides As Integer) As Mesh
            Return Shape({New Vector3()}.Concat(Ring(CSng(length / (2 * Math.Sin(Math.PI / sides))), 0, sides)))
        End Function

        ' Only the teapot's approximate extent.
        Public Shared Function Teapot(device As Device) As Mesh
            Return Box(device, 3.4F, 1.6F, 2.0F)
        End Function

        Public Shared Function FromFile(filename As String, options As MeshFlags, device As Device, ByRef materials As ExtendedMaterial()) As Mesh
            Return FromText(IO.File.ReadAllText(filename), options, materials)
        End Function

        Public Shared Function FromStream(stream As IO.Stream, options As MeshFlags, device As Device) As Mesh
            Return FromText(New IO.StreamReader(stream).ReadToEnd(), options, Nothing)
        End Function

        ' Reads the first Mesh's vertices and each Material of a text .x file; other files give an
        ' empty mesh.
        Private Shared Function FromText(x As String, options As MeshFlags, ByRef materials As ExtendedMaterial()) As Mesh
            Const Num As String = "-?[0-9.]+(?:[eE][-+]?[0-9]+)?"
            Dim p As New List(Of Vector3)
            Dim m As Match = Regex.Match(x, "\bMesh\b[^{]*\{")
            If m.Success Then
                Dim n As MatchCollection = Regex.Matches(x.Substring(m.Index + m.Length), Num)
                For i As Integer = 0 To CInt(n(0).Value) - 1
                    p.Add(New Vector3(CSng(Val(n(1 + i * 3).Value)), CSng(Val(n(2 + i * 3).Value)), CSng(Val(n(3 + i * 3).Value))))
                Next
            End If
            Dim mats As New List(Of ExtendedMaterial)
            For Each mm As Match In Regex.Matches(x, "\bMaterial\b[^{]*\{(?<b>[^{}]*)(?:\{\s*""(?<t>[^""]*)""[^}]*\})?")
                Dim n As MatchCollection = Regex.Matches(mm.Groups("b").Value, Num)
                Dim c As Func(Of Integer, Integer, Color) = Function(i, a) Color.FromArgb(a, CInt(Val(n(i).Value) * 255), CInt(Val(n(i + 1).Value) * 255), CInt(Val(n(i + 2).Value) * 255))
                Dim e As New ExtendedMaterial
                e.Material3D.Diffuse = c(0, CInt(Val(n(3).Value) * 255))
                e.Material3D.Ambient = e.Material3D.Diffuse
                e.Material3D.SpecularSharpness = CSng(Val(n(4).Value))
                e.Material3D.Specular = c(5, 255)
                e.Material3D.Emissive = c(8, 255)
                If mm.Groups("t").Success Then e.TextureFilename = mm.Groups("t").Value
                mats.Add(e)
            Next
            If mats.Count > 0 Then materials = mats.ToArray()
            Return New Mesh(p.ToArray(), options, VertexFormats.Position Or VertexFormats.Normal)
        End Function
    End Class

    Public NotInheritable Class SurfaceLoader
        Public Shared Sub FromSurface(destSurface As Surface, destRectangle As Rectangle, srcSurface As Surface, srcRectangle As Rectangle, filter As Filter, colorKey As Integer)
            ' Ignores filter and colorKey and always point-samples; the library filters as asked
            ' and, with a non-zero colorKey, makes matching pixels transparent.
            destSurface.CopyFrom(srcSurface, srcRectangle, destRectangle)
        End Sub

        Private Shared Function Codec(f As ImageFileFormat) As ImageFormat
            Select Case f
                Case ImageFileFormat.Jpg : Return ImageFormat.Jpeg
                Case ImageFileFormat.Png : Return ImageFormat.Png
                Case Else : Return ImageFormat.Bmp
            End Select
        End Function

        Public Shared Sub Save(destFile As String, destFormat As ImageFileFormat, srcSurface As Surface)
            srcSurface.Bitmap.Save(destFile, Codec(destFormat))
        End Sub

        Public Shared Function SaveToStream(destFormat As ImageFileFormat, srcSurface As Surface) As GraphicsStream
            Dim g As New GraphicsStream()
            srcSurface.Bitmap.Save(g, Codec(destFormat))
            g.Position = 0
            Return g
        End Function
    End Class

    Public Class EffectCompiler
        Implements IDisposable

        Private ReadOnly source As String

        Private Sub New(source As String)
            Me.source = source
        End Sub

        Public Shared Function FromString(sourceData As String, defines As Object, flags As ShaderFlags) As EffectCompiler
            Return New EffectCompiler(sourceData)
        End Function

        ' Fails when the entry function is not defined in the HLSL text.
        Public Function CompileShader(functionName As String, target As String, flags As ShaderFlags) As GraphicsStream
            If Not Regex.IsMatch(source, "\b" & Regex.Escape(functionName) & "\s*\(") Then
                Throw New InvalidCallException("Entry point '" & functionName & "' not found")
            End If
            ' Returns the target and function name as text rather than compiled shader code, and
            ' reports no error other than a missing entry point, unlike the real compiler.
            Return New GraphicsStream(System.Text.Encoding.ASCII.GetBytes(target & " " & functionName))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public NotInheritable Class ShaderLoader
        Public Shared Function FromString(sourceData As String, defines As Object, flags As ShaderFlags) As GraphicsStream
            ' Returns the source text as bytes without assembling it, unlike the library, which
            ' returns the assembled shader code.
            Return New GraphicsStream(System.Text.Encoding.ASCII.GetBytes(sourceData))
        End Function
    End Class

End Namespace
