' Stand-in for Managed DirectX 1.1 (not the real library): a Direct3D 9 device that needs no GPU.
' Drawing calls draw nothing; surfaces and textures keep a System.Drawing.Bitmap of their size, so
' Clear, surface copies and saving give real pixels.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Namespace Microsoft.DirectX.Direct3D

    Public Class DeviceLostException
        Inherits DirectXException
    End Class

    Public Class InvalidCallException
        Inherits DirectXException

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class OutOfVideoMemoryException
        Inherits DirectXException
    End Class

    Public Class PresentParameters
        Public AutoDepthStencilFormat As DepthFormat
        Public BackBufferCount As Integer
        Public BackBufferFormat As Format
        Public BackBufferWidth As Integer
        Public BackBufferHeight As Integer
        Public EnableAutoDepthStencil As Boolean
        Public FullScreenRefreshRateInHz As Integer
        Public MultiSample As MultiSampleType
        Public MultiSampleQuality As Integer
        Public SwapEffect As SwapEffect
        Public Windowed As Boolean

        Friend Function Copy() As PresentParameters
            Return DirectCast(MemberwiseClone(), PresentParameters)
        End Function
    End Class

    Public Structure Viewport
        Public Width As Integer
        Public Height As Integer
    End Structure

    Public Structure DisplayMode
        Public Width As Integer
        Public Height As Integer
        Public RefreshRate As Integer
        Public Format As Format
    End Structure

    Public Class AdapterInformation
        Public ReadOnly Property SupportedDisplayModes As DisplayMode()
            Get
                ' Gives only one mode, the primary screen's current size at 60 Hz, whatever the
                ' adapter index; the library lists every mode the adapter supports.
                Dim b As Rectangle = Screen.PrimaryScreen.Bounds
                Return {New DisplayMode With {.Width = b.Width, .Height = b.Height, .RefreshRate = 60, .Format = Format.X8R8G8B8}}
            End Get
        End Property
    End Class

    Public NotInheritable Class Manager
        Public Shared ReadOnly Property Adapters(index As Integer) As AdapterInformation
            Get
                Return New AdapterInformation()
            End Get
        End Property
    End Class

    Public Class DeviceCaps
        Public ReadOnly Property SupportsHardwareTransformAndLight As Boolean
            Get
                ' Fixed at True; the library reports what the hardware can do.
                Return True
            End Get
        End Property
    End Class

    ' Fixed capabilities of a Direct3D 9 device with shader model 2.0.
    Public Class Caps
        Public ReadOnly MaxTextureWidth As Integer = 4096
        Public ReadOnly MaxTextureHeight As Integer = 4096
        Public ReadOnly PixelShaderVersion As New Version(2, 0)
        Public ReadOnly VertexShaderVersion As New Version(2, 0)
        Public ReadOnly DeviceCaps As New DeviceCaps()
    End Class

    Public Class Transforms
        Private ReadOnly m As New Dictionary(Of TransformType, Matrix)

        Default Friend Property Item(t As TransformType) As Matrix
            Get
                If m.ContainsKey(t) Then Return m(t)
                Return Matrix.Identity
            End Get
            Set(value As Matrix)
                m(t) = value
            End Set
        End Property

        Public Property View As Matrix
            Get
                Return Item(TransformType.View)
            End Get
            Set(value As Matrix)
                Item(TransformType.View) = value
            End Set
        End Property

        Public Property Projection As Matrix
            Get
                Return Item(TransformType.Projection)
            End Get
            Set(value As Matrix)
                Item(TransformType.Projection) = value
            End Set
        End Property
    End Class

    Public Class RenderStateManager
        Public ZBufferEnable As Boolean
        Public Lighting As Boolean
        Public FillMode As FillMode
        Public CullMode As Cull
        Public NormalizeNormals As Boolean
        Public AlphaBlendEnable As Boolean
    End Class

    Public Class Light
        Public Type As LightType
        Public Diffuse As Color
        Public Ambient As Color
        Public Specular As Color
        Public Enabled As Boolean
        Public Position As Vector3
        Public Direction As Vector3
        Public Range As Single
        Public Attenuation0 As Single

        Public Property XPosition As Single
            Get
                Return Position.X
            End Get
            Set(value As Single)
                Position.X = value
            End Set
        End Property

        Public Property YPosition As Single
            Get
                Return Position.Y
            End Get
            Set(value As Single)
                Position.Y = value
            End Set
        End Property

        Public Property ZPosition As Single
            Get
                Return Position.Z
            End Get
            Set(value As Single)
                Position.Z = value
            End Set
        End Property

        Public Property XDirection As Single
            Get
                Return Direction.X
            End Get
            Set(value As Single)
                Direction.X = value
            End Set
        End Property

        Public Property YDirection As Single
            Get
                Return Direction.Y
            End Get
            Set(value As Single)
                Direction.Y = value
            End Set
        End Property

        Public Property ZDirection As Single
            Get
                Return Direction.Z
            End Get
            Set(value As Single)
                Direction.Z = value
            End Set
        End Property

        ''' <summary>
        ''' Does nothing; in Managed DirectX, Update is what sends the light's settings to the
        ''' device.
        ''' </summary>
        Public Sub Update()
        End Sub
    End Class

    ' Eight lights, as Direct3D 9 hardware reports.
    Public Class LightsCollection
        Private ReadOnly l As Light() = Enumerable.Range(0, 8).Select(Function(i) New Light()).ToArray()

        Default Public ReadOnly Property Item(index As Integer) As Light
            Get
                Return l(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return l.Length
            End Get
        End Property
    End Class

    Public Structure Material
        Public Diffuse As Color
        Public Ambient As Color
        Public Specular As Color
        Public Emissive As Color
        Public SpecularSharpness As Single
    End Structure

    Public Structure ExtendedMaterial
        Public Material3D As Material
        Public TextureFilename As String
    End Structure

    Public Class Device
        Implements IDisposable

        Public Event DeviceLost As EventHandler
        Public Event DeviceReset As EventHandler

        Private ReadOnly window As IntPtr
        Private pp As PresentParameters
        Private backBuffer As Surface
        Private target As Surface
        Public ReadOnly Transform As New Transforms()
        Public ReadOnly RenderState As New RenderStateManager()
        Public ReadOnly Lights As New LightsCollection()
        Public ReadOnly DeviceCaps As New Caps()
        Public SoftwareVertexProcessing As Boolean
        Public VertexFormat As VertexFormats
        Public Material As Material
        Public PixelShader As PixelShader
        Private isDisposed As Boolean

        Public Sub New(adapter As Integer, deviceType As DeviceType, renderWindow As IntPtr, behaviorFlags As CreateFlags, presentationParameters As PresentParameters)
            window = renderWindow
            Reset(presentationParameters)
        End Sub

        ' A zero back-buffer size takes the window's client size, as in windowed Direct3D 9.
        Public Sub Reset(presentationParameters As PresentParameters)
            pp = presentationParameters.Copy()
            Dim c As Control = Control.FromHandle(window)
            ' A handle that is not a Windows Forms control gives a 1x1 back buffer here, whereas
            ' Direct3D takes the window's client size.
            If pp.BackBufferWidth = 0 Then pp.BackBufferWidth = If(c Is Nothing, 1, Math.Max(1, c.ClientSize.Width))
            If pp.BackBufferHeight = 0 Then pp.BackBufferHeight = If(c Is Nothing, 1, Math.Max(1, c.ClientSize.Height))
            If pp.BackBufferFormat = Format.Unknown Then pp.BackBufferFormat = Format.X8R8G8B8
            ' A new back buffer is made and becomes the render target, as after a Direct3D 9
            ' Reset; its earlier pixels and any surface set by SetRenderTarget are dropped.
            backBuffer = New Surface(pp.BackBufferWidth, pp.BackBufferHeight, pp.BackBufferFormat)
            target = backBuffer
        End Sub

        Public ReadOnly Property PresentationParameters As PresentParameters
            Get
                Return pp.Copy()
            End Get
        End Property

        Public ReadOnly Property Viewport As Viewport
            Get
                Return New Viewport With {.Width = target.Bitmap.Width, .Height = target.Bitmap.Height}
            End Get
        End Property

        Public ReadOnly Property Disposed As Boolean
            Get
                Return isDisposed
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            isDisposed = True
        End Sub

        Public Function CheckCooperativeLevel(ByRef result As Integer) As Boolean
            ' Always reports success, so the device is never lost here and code for lost devices
            ' never runs, unlike Direct3D 9, which reports a lost device.
            result = ResultCode.Success
            Return True
        End Function

        ' As in Direct3D 9, a scene cannot begin while another is open.
        Private inScene As Boolean

        Public Sub BeginScene()
            If inScene Then Throw New InvalidCallException("BeginScene")
            inScene = True
        End Sub

        Public Sub EndScene()
            If Not inScene Then Throw New InvalidCallException("EndScene")
            inScene = False
        End Sub

        ''' <summary>
        ''' Shows nothing in the window, whereas Direct3D 9 puts the back buffer on screen.
        ''' </summary>
        Public Sub Present()
        End Sub

        Public Sub Present(overrideWindow As Control)
        End Sub

        Public Sub Present(overrideWindow As IntPtr)
        End Sub

        Public Sub Clear(flags As ClearFlags, color As Color, zdepth As Single, stencil As Integer)
            ' Only ClearFlags.Target has an effect, and it fills the whole render target; there is
            ' no depth or stencil buffer to clear, unlike Direct3D 9.
            If (flags And ClearFlags.Target) <> 0 Then target.Fill(color)
        End Sub

        Public Function GetBackBuffer(swapChain As Integer, backBuffer As Integer, type As BackBufferType) As Surface
            ' Ignores both indices and returns the current back buffer, which Reset replaces.
            Return Me.backBuffer
        End Function

        Public Function GetRenderTarget(index As Integer) As Surface
            Return target
        End Function

        Public Sub SetRenderTarget(index As Integer, renderTarget As Surface)
            target = renderTarget
        End Sub

        Public Sub GetRenderTargetData(renderTarget As Surface, destSurface As Surface)
            ' Copies with clipping and no checks, whereas Direct3D 9 fails unless both surfaces
            ' match in size and format.
            destSurface.CopyFrom(renderTarget, Point.Empty)
        End Sub

        Public Sub UpdateSurface(sourceSurface As Surface, destSurface As Surface, destPoint As Point)
            ' Copies the whole source without checking pools; Direct3D 9 needs a system-memory
            ' source and a default-pool destination.
            destSurface.CopyFrom(sourceSurface, destPoint)
        End Sub

        Public Function CreateOffscreenPlainSurface(width As Integer, height As Integer, format As Format, pool As Pool) As Surface
            Return New Surface(width, height, format)
        End Function

        Public Function GetTransform(state As TransformType) As Matrix
            Return Transform(state)
        End Function

        Public Sub SetTransform(state As TransformType, matrix As Matrix)
            Transform(state) = matrix
        End Sub

        ''' <summary>
        ''' Values are dropped and the RenderState fields never see them, unlike the library, where
        ''' both reach the same device state.
        ''' </summary>
        Public Sub SetRenderState(state As RenderStates, value As Boolean)
        End Sub

        Public Sub SetRenderState(state As RenderStates, value As Integer)
        End Sub

        Public Sub SetSamplerState(sampler As Integer, state As SamplerStageStates, value As Integer)
        End Sub

        Public Sub SetTextureStageState(stage As Integer, state As TextureStageStates, value As Integer)
        End Sub

        Public Sub SetTexture(stage As Integer, texture As Texture)
        End Sub

        Public Sub SetStreamSource(streamNumber As Integer, streamData As VertexBuffer, offsetInBytes As Integer)
        End Sub

        Public Sub DrawPrimitives(primitiveType As PrimitiveType, startVertex As Integer, primitiveCount As Integer)
        End Sub

        Public Sub SetPixelShaderConstant(startRegister As Integer, constantData As Vector4)
        End Sub
    End Class

    Public Class Surface
        Implements IDisposable

        Friend ReadOnly Bitmap As Bitmap
        Private ReadOnly format As Format

        Friend Sub New(width As Integer, height As Integer, format As Format)
            Bitmap = New Bitmap(width, height, PixelFormat.Format32bppArgb)
            Me.format = format
        End Sub

        Friend Sub New(image As Image)
            Bitmap = New Bitmap(image.Width, image.Height, PixelFormat.Format32bppArgb)
            Using g As Graphics = Graphics.FromImage(Bitmap)
                g.DrawImageUnscaled(image, 0, 0)
            End Using
        End Sub

        ' A format without alpha (X8R8G8B8) stores the colour opaque.
        Friend Sub Fill(c As Color)
            If format = Format.X8R8G8B8 Then c = Color.FromArgb(255, c)
            Using g As Graphics = Graphics.FromImage(Bitmap)
                g.Clear(c)
            End Using
        End Sub

        Friend Function GetPixels() As Integer()
            Dim px(Bitmap.Width * Bitmap.Height - 1) As Integer
            Dim d As BitmapData = Bitmap.LockBits(New Rectangle(Point.Empty, Bitmap.Size), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
            Marshal.Copy(d.Scan0, px, 0, px.Length)
            Bitmap.UnlockBits(d)
            Return px
        End Function

        Friend Sub SetPixels(px As Integer())
            Dim d As BitmapData = Bitmap.LockBits(New Rectangle(Point.Empty, Bitmap.Size), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)
            Marshal.Copy(px, 0, d.Scan0, px.Length)
            Bitmap.UnlockBits(d)
        End Sub

        ' Copies the whole of src with its top-left at p, clipped to this surface.
        Friend Sub CopyFrom(src As Surface, p As Point)
            CopyFrom(src, New Rectangle(Point.Empty, src.Bitmap.Size), New Rectangle(p, src.Bitmap.Size))
        End Sub

        ' Point filtering: each destination pixel takes the source pixel under its centre.
        Friend Sub CopyFrom(src As Surface, srcRect As Rectangle, destRect As Rectangle)
            Dim s As Integer() = src.GetPixels(), d As Integer() = GetPixels()
            Dim sw As Integer = src.Bitmap.Width, sh As Integer = src.Bitmap.Height
            Dim dw As Integer = Bitmap.Width, dh As Integer = Bitmap.Height
            For y As Integer = Math.Max(0, destRect.Top) To Math.Min(dh, destRect.Bottom) - 1
                Dim sy As Integer = srcRect.Y + CInt(Math.Floor((y - destRect.Y + 0.5) * srcRect.Height / destRect.Height))
                If sy < 0 OrElse sy >= sh Then Continue For
                For x As Integer = Math.Max(0, destRect.Left) To Math.Min(dw, destRect.Right) - 1
                    Dim sx As Integer = srcRect.X + CInt(Math.Floor((x - destRect.X + 0.5) * srcRect.Width / destRect.Width))
                    If sx >= 0 AndAlso sx < sw Then d(y * dw + x) = s(sy * sw + sx)
                Next
            Next
            SetPixels(d)
        End Sub

        Public Sub ReleaseGraphics()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Structure SurfaceDescription
        Public Width As Integer
        Public Height As Integer
    End Structure

    Public Class Texture
        Implements IDisposable

        Private ReadOnly surface As Surface

        Public Sub New(device As Device, width As Integer, height As Integer, numLevels As Integer, usage As Usage, format As Format, pool As Pool)
            surface = New Surface(width, height, format)
        End Sub

        Private Sub New(image As Image)
            surface = New Surface(image)
        End Sub

        Public Shared Function FromBitmap(device As Device, image As Bitmap, usage As Usage, pool As Pool) As Texture
            Return New Texture(image)
        End Function

        Public Function GetSurfaceLevel(level As Integer) As Surface
            ' Any level gives the one surface, while a real texture with several mip levels has a
            ' smaller surface for each level.
            Return surface
        End Function

        Public Function GetLevelDescription(level As Integer) As SurfaceDescription
            Return New SurfaceDescription With {.Width = surface.Bitmap.Width, .Height = surface.Bitmap.Height}
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Structure VertexBufferDescription
        Public VertexFormat As VertexFormats
    End Structure

    Public Class VertexBuffer
        Implements IDisposable

        Friend ReadOnly Data As Byte()
        Public ReadOnly Description As VertexBufferDescription

        Public Sub New(typeVertexType As Type, numVerts As Integer, device As Device, usage As Usage, vertexFormat As VertexFormats, pool As Pool)
            Me.New(numVerts * Marshal.SizeOf(typeVertexType), vertexFormat)
        End Sub

        Friend Sub New(size As Integer, vertexFormat As VertexFormats)
            ReDim Data(size - 1)
            Description.VertexFormat = vertexFormat
        End Sub

        ''' <summary>
        ''' sizeToLock and flags are ignored, and the stream is built over Data and set to
        ''' offsetToLock; Direct3D locks only sizeToLock bytes, or all of them when it is 0.
        ''' </summary>
        Public Function Lock(offsetToLock As Integer, sizeToLock As Integer, flags As LockFlags) As GraphicsStream
            Dim g As New GraphicsStream(Data)
            g.Position = offsetToLock
            Return g
        End Function

        Public Sub Unlock()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class CustomVertex
        <StructLayout(LayoutKind.Sequential)>
        Public Structure PositionColored
            Public X As Single, Y As Single, Z As Single
            Public Color As Integer
            Public Const Format As VertexFormats = VertexFormats.Position Or VertexFormats.Diffuse

            Public Sub New(pos As Vector3, c As Integer)
                X = pos.X : Y = pos.Y : Z = pos.Z : Color = c
            End Sub

            Public Sub New(x As Single, y As Single, z As Single, c As Integer)
                Me.X = x : Me.Y = y : Me.Z = z : Color = c
            End Sub
        End Structure

        <StructLayout(LayoutKind.Sequential)>
        Public Structure PositionTextured
            Public X As Single, Y As Single, Z As Single
            Public Tu As Single, Tv As Single
            Public Const Format As VertexFormats = VertexFormats.Position Or VertexFormats.Texture1

            Public Sub New(pos As Vector3, u As Single, v As Single)
                X = pos.X : Y = pos.Y : Z = pos.Z : Tu = u : Tv = v
            End Sub
        End Structure

        <StructLayout(LayoutKind.Sequential)>
        Public Structure PositionColoredTextured
            Public X As Single, Y As Single, Z As Single
            Public Color As Integer
            Public Tu As Single, Tv As Single
            Public Const Format As VertexFormats = VertexFormats.Position Or VertexFormats.Diffuse Or VertexFormats.Texture1

            Public Sub New(pos As Vector3, c As Integer, u As Single, v As Single)
                X = pos.X : Y = pos.Y : Z = pos.Z : Color = c : Tu = u : Tv = v
            End Sub
        End Structure

        <StructLayout(LayoutKind.Sequential)>
        Public Structure PositionNormalTextured
            Public X As Single, Y As Single, Z As Single
            Public Nx As Single, Ny As Single, Nz As Single
            Public Tu As Single, Tv As Single
            Public Const Format As VertexFormats = VertexFormats.Position Or VertexFormats.Normal Or VertexFormats.Texture1

            Public Sub New(pos As Vector3, nor As Vector3, u As Single, v As Single)
                X = pos.X : Y = pos.Y : Z = pos.Z : Nx = nor.X : Ny = nor.Y : Nz = nor.Z : Tu = u : Tv = v
            End Sub
        End Structure
    End Class

    Public Class PixelShader
        Implements IDisposable

        Public Sub New(device As Device, functionStream As GraphicsStream)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace

' Enumerations, numbered as in Direct3D 9 and D3DX.
Namespace Microsoft.DirectX.Direct3D

    Public Enum DeviceType
        Hardware = 1
    End Enum

    <Flags> Public Enum CreateFlags
        SoftwareVertexProcessing = &H20
        MixedVertexProcessing = &H80
    End Enum

    <Flags> Public Enum ClearFlags
        Target = 1
        ZBuffer = 2
        Stencil = 4
    End Enum

    <Flags> Public Enum VertexFormats
        Position = &H2
        Normal = &H10
        Diffuse = &H40
        Texture1 = &H100
        TextureCountMask = &HF00
    End Enum

    Public Enum ResultCode
        Success = 0
        DeviceLost = &H88760868
        DeviceNotReset = &H88760869
    End Enum

    Public Enum Format
        Unknown = 0
        A8R8G8B8 = 21
        X8R8G8B8 = 22
    End Enum

    Public Enum DepthFormat
        D24S8 = 75
    End Enum

    Public Enum MultiSampleType
        None = 0
    End Enum

    Public Enum SwapEffect
        Discard = 1
    End Enum

    Public Enum Pool
        [Default] = 0
        Managed = 1
        SystemMemory = 2
    End Enum

    <Flags> Public Enum Usage
        None = 0
        RenderTarget = 1
    End Enum

    <Flags> Public Enum LockFlags
        None = 0
    End Enum

    Public Enum BackBufferType
        Mono = 0
    End Enum

    Public Enum TransformType
        View = 2
        Projection = 3
        World = 256
    End Enum

    Public Enum PrimitiveType
        LineList = 2
        TriangleStrip = 5
    End Enum

    Public Enum FillMode
        WireFrame = 2
        Solid = 3
    End Enum

    Public Enum Cull
        None = 1
    End Enum

    Public Enum Compare
        Greater = 5
    End Enum

    Public Enum Blend
        Zero = 1
        One = 2
        SourceAlpha = 5
        InvSourceAlpha = 6
        DestinationAlpha = 7
    End Enum

    Public Enum BlendOperation
        Add = 1
        RevSubtract = 3
        Max = 5
    End Enum

    Public Enum RenderStates
        ZEnable = 7
        AlphaTestEnable = 15
        SourceBlend = 19
        DestinationBlend = 20
        CullMode = 22
        ReferenceAlpha = 24
        AlphaFunction = 25
        AlphaBlendEnable = 27
        SpecularEnable = 29
        ColorVertex = 141
        BlendOperation = 171
        SeparateAlphaBlendEnabled = 206
        AlphaSourceBlend = 207
        AlphaDestinationBlend = 208
        AlphaBlendOperation = 209
    End Enum

    Public Enum SamplerStageStates
        MagFilter = 5
        MinFilter = 6
        MipFilter = 7
    End Enum

    Public Enum TextureFilter
        None = 0
        Point = 1
        Linear = 2
    End Enum

    Public Enum TextureStageStates
        AlphaOperation = 4
    End Enum

    Public Enum TextureOperation
        Modulate = 4
    End Enum

    Public Enum LightType
        Point = 1
        Directional = 3
    End Enum

    <Flags> Public Enum MeshFlags
        Managed = &H220
    End Enum

    <Flags> Public Enum ShaderFlags
        None = 0
    End Enum

    <Flags> Public Enum SpriteFlags
        None = 0
        AlphaBlend = 16
    End Enum

    Public Enum ImageFileFormat
        Bmp = 0
        Jpg = 1
        Png = 3
    End Enum

    <Flags> Public Enum Filter
        Point = 2
    End Enum

End Namespace
