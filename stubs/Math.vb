' Stand-in for Managed DirectX 1.1 (not the real library): vectors and matrices with Direct3D 9's
' left-handed, row-vector conventions (a point is a row vector multiplied on the left: v * M).
Imports System.Runtime.InteropServices

Namespace Microsoft.DirectX

    <StructLayout(LayoutKind.Sequential)>
    Public Structure Vector2
        Public X As Single
        Public Y As Single

        Public Sub New(x As Single, y As Single)
            Me.X = x : Me.Y = y
        End Sub

        Public Function Length() As Single
            Return CSng(Math.Sqrt(X * X + Y * Y))
        End Function
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Public Structure Vector3
        Public X As Single
        Public Y As Single
        Public Z As Single

        Public Sub New(x As Single, y As Single, z As Single)
            Me.X = x : Me.Y = y : Me.Z = z
        End Sub

        Public Sub Add(v As Vector3)
            X += v.X : Y += v.Y : Z += v.Z
        End Sub

        Public Shared Function Add(a As Vector3, b As Vector3) As Vector3
            Return New Vector3(a.X + b.X, a.Y + b.Y, a.Z + b.Z)
        End Function

        Public Sub Subtract(v As Vector3)
            X -= v.X : Y -= v.Y : Z -= v.Z
        End Sub

        Public Sub Multiply(s As Single)
            X *= s : Y *= s : Z *= s
        End Sub

        Public Function Length() As Single
            Return CSng(Math.Sqrt(X * X + Y * Y + Z * Z))
        End Function

        Public Sub Normalize()
            Dim l As Single = Length()
            If l <> 0 Then Multiply(1 / l)
        End Sub

        Friend Shared Function Normalize(v As Vector3) As Vector3
            v.Normalize()
            Return v
        End Function

        Public Shared Function Cross(a As Vector3, b As Vector3) As Vector3
            Return New Vector3(a.Y * b.Z - a.Z * b.Y, a.Z * b.X - a.X * b.Z, a.X * b.Y - a.Y * b.X)
        End Function

        Friend Shared Function Dot(a As Vector3, b As Vector3) As Single
            Return a.X * b.X + a.Y * b.Y + a.Z * b.Z
        End Function

        ' (x, y, z, 1) * m
        Public Shared Function Transform(v As Vector3, m As Matrix) As Vector4
            Return New Vector4(v.X * m.M11 + v.Y * m.M21 + v.Z * m.M31 + m.M41,
                               v.X * m.M12 + v.Y * m.M22 + v.Z * m.M32 + m.M42,
                               v.X * m.M13 + v.Y * m.M23 + v.Z * m.M33 + m.M43,
                               v.X * m.M14 + v.Y * m.M24 + v.Z * m.M34 + m.M44)
        End Function

        ' (x, y, z, 1) * m, divided by the resulting w
        Public Shared Function TransformCoordinate(v As Vector3, m As Matrix) As Vector3
            Dim r As Vector4 = Transform(v, m)
            Return New Vector3(r.X / r.W, r.Y / r.W, r.Z / r.W)
        End Function

        Public Shared Operator -(a As Vector3, b As Vector3) As Vector3
            Return New Vector3(a.X - b.X, a.Y - b.Y, a.Z - b.Z)
        End Operator

        Public Shared Operator *(v As Vector3, s As Single) As Vector3
            Return New Vector3(v.X * s, v.Y * s, v.Z * s)
        End Operator
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Public Structure Vector4
        Public X As Single
        Public Y As Single
        Public Z As Single
        Public W As Single

        Public Sub New(x As Single, y As Single, z As Single, w As Single)
            Me.X = x : Me.Y = y : Me.Z = z : Me.W = w
        End Sub
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Public Structure Matrix
        Public M11 As Single, M12 As Single, M13 As Single, M14 As Single
        Public M21 As Single, M22 As Single, M23 As Single, M24 As Single
        Public M31 As Single, M32 As Single, M33 As Single, M34 As Single
        Public M41 As Single, M42 As Single, M43 As Single, M44 As Single

        Private Sub New(n As Numerics.Matrix4x4)
            Assign(n)
        End Sub

        Private Sub Assign(n As Numerics.Matrix4x4)
            M11 = n.M11 : M12 = n.M12 : M13 = n.M13 : M14 = n.M14
            M21 = n.M21 : M22 = n.M22 : M23 = n.M23 : M24 = n.M24
            M31 = n.M31 : M32 = n.M32 : M33 = n.M33 : M34 = n.M34
            M41 = n.M41 : M42 = n.M42 : M43 = n.M43 : M44 = n.M44
        End Sub

        Private Function ToNumerics() As Numerics.Matrix4x4
            Return New Numerics.Matrix4x4(M11, M12, M13, M14, M21, M22, M23, M24,
                                          M31, M32, M33, M34, M41, M42, M43, M44)
        End Function

        Public Shared ReadOnly Property Identity As Matrix
            Get
                Return New Matrix(Numerics.Matrix4x4.Identity)
            End Get
        End Property

        ' Leaves the matrix unchanged when it has no inverse.
        Public Sub Invert()
            Dim r As Numerics.Matrix4x4
            If Numerics.Matrix4x4.Invert(ToNumerics(), r) Then Assign(r)
        End Sub

        Public Shared Function Invert(source As Matrix) As Matrix
            source.Invert()
            Return source
        End Function

        Public Sub Multiply(m As Matrix)
            Assign(ToNumerics() * m.ToNumerics())
        End Sub

        Public Shared Operator *(a As Matrix, b As Matrix) As Matrix
            Return New Matrix(a.ToNumerics() * b.ToNumerics())
        End Operator

        ' Replaces this matrix with a translation.
        Public Sub Translate(x As Single, y As Single, z As Single)
            Assign(Translation(x, y, z).ToNumerics())
        End Sub

        Public Sub Translate(v As Vector3)
            Translate(v.X, v.Y, v.Z)
        End Sub

        Private Shared Function Translation(x As Single, y As Single, z As Single) As Matrix
            Dim m As Matrix = Identity
            m.M41 = x : m.M42 = y : m.M43 = z
            Return m
        End Function

        Public Shared Function Translation(v As Vector3) As Matrix
            Return Translation(v.X, v.Y, v.Z)
        End Function

        Public Shared Function Scaling(x As Single, y As Single, z As Single) As Matrix
            Dim m As Matrix = Identity
            m.M11 = x : m.M22 = y : m.M33 = z
            Return m
        End Function

        Public Shared Function Scaling(v As Vector3) As Matrix
            Return Scaling(v.X, v.Y, v.Z)
        End Function

        Public Shared Function RotationX(a As Single) As Matrix
            Dim m As Matrix = Identity
            Dim c As Single = CSng(Math.Cos(a)), s As Single = CSng(Math.Sin(a))
            m.M22 = c : m.M23 = s : m.M32 = -s : m.M33 = c
            Return m
        End Function

        Public Shared Function RotationY(a As Single) As Matrix
            Dim m As Matrix = Identity
            Dim c As Single = CSng(Math.Cos(a)), s As Single = CSng(Math.Sin(a))
            m.M11 = c : m.M13 = -s : m.M31 = s : m.M33 = c
            Return m
        End Function

        Public Shared Function RotationZ(a As Single) As Matrix
            Dim m As Matrix = Identity
            Dim c As Single = CSng(Math.Cos(a)), s As Single = CSng(Math.Sin(a))
            m.M11 = c : m.M12 = s : m.M21 = -s : m.M22 = c
            Return m
        End Function

        ' Roll about Z, then pitch about X, then yaw about Y.
        Public Shared Function RotationYawPitchRoll(yaw As Single, pitch As Single, roll As Single) As Matrix
            Return RotationZ(roll) * RotationX(pitch) * RotationY(yaw)
        End Function

        Public Shared Function LookAtLH(eye As Vector3, at As Vector3, up As Vector3) As Matrix
            Dim zA As Vector3 = Vector3.Normalize(at - eye)
            Dim xA As Vector3 = Vector3.Normalize(Vector3.Cross(up, zA))
            Dim yA As Vector3 = Vector3.Cross(zA, xA)
            Dim m As Matrix = Identity
            m.M11 = xA.X : m.M12 = yA.X : m.M13 = zA.X
            m.M21 = xA.Y : m.M22 = yA.Y : m.M23 = zA.Y
            m.M31 = xA.Z : m.M32 = yA.Z : m.M33 = zA.Z
            m.M41 = -Vector3.Dot(xA, eye) : m.M42 = -Vector3.Dot(yA, eye) : m.M43 = -Vector3.Dot(zA, eye)
            Return m
        End Function

        Public Shared Function PerspectiveFovLH(fovY As Single, aspect As Single, zn As Single, zf As Single) As Matrix
            Dim yS As Single = CSng(1 / Math.Tan(fovY / 2))
            Dim m As Matrix
            m.M11 = yS / aspect
            m.M22 = yS
            m.M33 = zf / (zf - zn)
            m.M34 = 1
            m.M43 = -zn * zf / (zf - zn)
            Return m
        End Function
    End Structure

    Public Class DirectXException
        Inherits Exception

        Public Sub New(Optional message As String = Nothing)
            MyBase.New(message)
        End Sub
    End Class

    ' The locked contents of a buffer or an image in memory.
    Public Class GraphicsStream
        Inherits IO.MemoryStream

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Writes here go into the given managed array and cannot grow it, whereas the Managed
        ''' DirectX GraphicsStream reads and writes the locked native memory itself.
        ''' </summary>
        Public Sub New(buffer As Byte())
            MyBase.New(buffer, True)
        End Sub

        ' Writes each element's bytes in its structure layout.
        Public Overloads Sub Write(data As Array)
            For Each o As Object In data
                Write(o)
            Next
        End Sub

        Public Overloads Sub Write(value As Object)
            Dim n As Integer = Marshal.SizeOf(value)
            Dim b(n - 1) As Byte
            Dim p As IntPtr = Marshal.AllocHGlobal(n)
            Try
                Marshal.StructureToPtr(value, p, False)
                Marshal.Copy(p, b, 0, n)
            Finally
                Marshal.FreeHGlobal(p)
            End Try
            Write(b, 0, n)
        End Sub
    End Class

End Namespace
