' Math helpers for a Direct3D program: rotating points about the origin, copying positions in and
' out of a matrix's translation row, triangle side ratios, spherical-to-Cartesian conversion, a
' mesh's bounding radius and random values. Every rotation routine builds a translation matrix
' from the point, multiplies it by a rotation and reads the translation row back through
' Set_MtToVec_Pos. The random helpers share the one Random in rnd, and two functions reuse module
' fields as scratch.
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports EvviLor.stModelX
Module mCalculater

    Public rnd As New Random()
    Public Sub mCal_Matrix_RotX(ByRef vec As Vector3, ByVal RotateY_Rad As Single)
        ' Identity plus Translate puts vec in M41 to M43, and multiplying by a rotation on the
        ' right rotates that row about the origin, e.g. (0,1,0) turned by π/2 about X comes out
        ' near (0,0,1).
        Dim mtMatrix As Matrix = Matrix.Identity
        mtMatrix.Translate(vec)
        mtMatrix.Multiply(Matrix.RotationX(RotateY_Rad))
        Set_MtToVec_Pos(mtMatrix, vec)
    End Sub
    Public Sub mCal_Matrix_RotY(ByRef vec As Vector3, ByVal RotateX_Rad As Single)
        ' The order matters: applying the rotation first and the translation second would leave
        ' the translation row equal to vec, unrotated.
        Dim mtMatrix As Matrix = Matrix.Identity
        mtMatrix.Translate(vec)
        mtMatrix.Multiply(Matrix.RotationY(RotateX_Rad))
        Set_MtToVec_Pos(mtMatrix, vec)
    End Sub
    Public Sub mCal_Matrix_RotZ(ByRef vec As Vector3, ByVal RotateZ_Rad As Single)
        Dim mtMatrix As Matrix = Matrix.Identity
        mtMatrix.Translate(vec)
        mtMatrix.Multiply(Matrix.RotationZ(RotateZ_Rad))
        Set_MtToVec_Pos(mtMatrix, vec)
    End Sub
#Region "XYZ回転"
    'Z軸＝ロール,X軸＝ピッチ,Y軸＝ヨー（ラジアン角）
    Public Sub mCal_Matrix_RotXYZ_Rad(ByRef vec As Vector3, ByVal Angle_Vec_Rad As Vector3)
        Dim mtMatrix As Matrix = Matrix.Identity
        mtMatrix.Translate(vec)
        mtMatrix.Multiply(Matrix.RotationYawPitchRoll(Angle_Vec_Rad.Y, Angle_Vec_Rad.X, Angle_Vec_Rad.Z))
        Set_MtToVec_Pos(mtMatrix, vec)
    End Sub
    'Z軸＝ロール,X軸＝ピッチ,Y軸＝ヨー（度数）
    Public Sub mCal_Matrix_RotXYZ_Deg(ByRef vec As Vector3, ByVal Angle_Vec_Deg As Vector3)
        Dim mtMatrix As Matrix = Matrix.Identity
        mtMatrix.Translate(vec)
        mtMatrix.Multiply(Matrix.RotationYawPitchRoll(Rad(Angle_Vec_Deg.Y), Rad(Angle_Vec_Deg.X), Rad(Angle_Vec_Deg.Z)))
        Set_MtToVec_Pos(mtMatrix, vec)
    End Sub
    '2012/2/9-10 X軸、Y軸の順序を逆にした
    'Z軸＝ロール,X軸＝ピッチ,Y軸＝ヨー（度数）
    Public Sub mCal_Matrix_RotXYZ_Deg2(ByRef vec As Vector3, ByVal Angle_Vec_Deg As Vector3)
        Dim mtMatrix As Matrix = Matrix.Identity
        mtMatrix.Translate(vec)
        ' Unlike mCal_Matrix_RotXYZ_Deg, X is passed as yaw and Y as pitch, so the same input
        ' vector gives a different rotation.
        mtMatrix.Multiply(Matrix.RotationYawPitchRoll(Rad(Angle_Vec_Deg.X), Rad(Angle_Vec_Deg.Y), Rad(Angle_Vec_Deg.Z)))
        Set_MtToVec_Pos(mtMatrix, vec)
    End Sub
#End Region
    'vector3→matrix⇒vector3　3次元座標値のみ受け渡し可
    Public Sub Set_VecToMt_Pos(ByRef mt As Matrix, ByRef vec As Vector3)
        mt.M41 = vec.X
        mt.M42 = vec.Y
        mt.M43 = vec.Z
    End Sub
    'matrix⇒vector3　3次元座標値のみ受け渡し可
    Public Sub Set_MtToVec_Pos(ByRef mt As Matrix, ByRef vec As Vector3)
        vec.X = mt.M41
        vec.Y = mt.M42
        vec.Z = mt.M43
    End Sub
    ''' <summary>
    ''' Scratch vector for the overload below; Vector3 is a structure, so Return hands back a copy
    ''' that later calls do not change.
    ''' </summary>
    Private u As Vector3
    Public Function Set_MtToVec_Pos(ByRef mt As Matrix) As Vector3
        u.X = mt.M41
        u.Y = mt.M42
        u.Z = mt.M43
        Return u
    End Function
    Public Function Get_Direction_FromRad(ByVal Rotate As Double, ByVal Cnt As Integer) As Integer
        Dim j As Integer
        Rotate = Geometry.RadianToDegree(Rotate)
        ' Degrees divided by the sector width 360/Cnt, rounded to nearest with ties to even when
        ' stored in j: 60° with Cnt 8 gives 1.33 → 1, and 67.5° gives 1.5 → 2. Negative angles
        ' give negative indices.
        j = Rotate / (360.0F / Cnt)
        Return j
    End Function
    ''' <summary>
    ''' 絶対値を返す
    ''' </summary>
    ''' <param name="Value">対象値</param>
    ''' <returns>Value の絶対値</returns>
    Public Function ABS_SNG(ByVal Value As Single) As Single
        Return If(Value < 0.0F, -Value, Value)
    End Function
    ''' <summary>
    ''' A と B を比較し、大きい値を返す
    ''' </summary>
    ''' <param name="A">比較対象A</param>
    ''' <param name="B">比較対象B</param>
    ''' <returns>A と B で大きい値</returns>
    Public Function CompareB_SNG(ByVal A As Single, ByVal B As Single) As Single
        Return If(A >= B, A, B)
    End Function
    Public Function GetPosition_RD(ByVal WindowSize As Integer, ByVal Value As Integer, ByVal Size As Integer) As Integer
        ' Size / 2 is floating-point division and the total is rounded back to Integer, so 800 -
        ' 100 - 5/2 = 697.5 becomes 698.
        Return WindowSize - Value - (Size / 2)
    End Function
    Public Function GetLength_Vector3(ByVal A As Vector3, ByVal B As Vector3) As Single
        A.Subtract(B)
        Return A.Length
    End Function
    Private aa As Vector3
    ''' <summary>
    ''' Yangle is measured from +Z and Xangle turns within the XY plane: Radius 2, Xangle 0, Yangle
    ''' π/2 gives about (2,0,0).
    ''' </summary>
    Public Function GetPosition_KyokuZahyo(ByVal Radius As Single, ByVal Xangle As Single, ByVal Yangle As Single) As Vector3
        aa.X = (Radius * Math.Sin(Yangle) * Math.Cos(Xangle))
        aa.Y = (Radius * Math.Sin(Yangle) * Math.Sin(Xangle))
        aa.Z = (Radius * Math.Cos(Yangle))
        Return aa
    End Function
    Public Function GetSin(ByVal Height As Single, ByVal Shahen As Single) As Single
        Return Height / Shahen
    End Function
    Public Function GetCos(ByVal Width As Single, ByVal Shahen As Single) As Single
        Return Width / Shahen
    End Function
    Public Function GetTan(ByVal Height As Single, ByVal Width As Single) As Single
        Return Height / Width
    End Function
    Public Function GetWidth(ByVal Sin As Single, ByVal Height As Single) As Single
        Return Sin * Height
    End Function
    Public Function Get_Shahen(ByVal X As Single, ByVal Y As Single) As Single
        Return Math.Sqrt(X ^ 2 + Y ^ 2)
    End Function
    Public Function Get_Teihen(ByVal Shahen As Single, ByVal hen As Single) As Single
        ' Missing side of a right triangle, e.g. 5 and 3 give 4; if hen exceeds Shahen the result
        ' is NaN.
        Return Math.Sqrt(Shahen ^ 2 - hen ^ 2)
    End Function
    'b/System.Math.Sin(A)=a/System.Math.Sin(B)
    'b/CosC=a
    'b*b=a*a+c*c-2*a*c*System.Math.Cos(B)
    Public Function GetHen_FromYogen(ByVal a As Double, ByVal b As Double, ByVal CosC As Double) As Single
        Return Math.Sqrt(a ^ 2 + b ^ 2 - (2 * a * b * CosC))
    End Function
#Region "Mesh半径"
    ''' <summary>
    ''' Locks the whole vertex buffer, lets Direct3D fit a bounding sphere over every vertex in the
    ''' mesh's format, then unlocks. The centre written into vec is thrown away and only the radius
    ''' is kept, scaled by obj.Zoom, so radius 2 with Zoom 1.5 returns 3.
    ''' </summary>
    Public Function GetHankei_Mesh(ByRef obj As stModelX) As Single
        Dim vec As Vector3
        Using vBuf As VertexBuffer = DirectCast(obj.Mesh, BaseMesh).VertexBuffer
            GetHankei_Mesh = Direct3D.Geometry.ComputeBoundingSphere(vBuf.Lock(0, 0, LockFlags.None), DirectCast(obj.Mesh, BaseMesh).NumberVertices, DirectCast(obj.Mesh, BaseMesh).VertexFormat, vec)
            vBuf.Unlock()
        End Using
        Return GetHankei_Mesh * obj.Zoom
    End Function
#End Region
#Region "Radian/Degree変換"
    Public Function Rad(ByVal Degree As Single) As Single
        Return Geometry.DegreeToRadian(Degree)
    End Function
    Public Function Deg(ByVal Radian As Single) As Single
        Return Geometry.RadianToDegree(Radian)
    End Function
#End Region
#Region "YPR変換"
    Public Function Get_YPR(ByRef vec As Vector3) As stYPR
        Return Get_YPR_SUB(vec)
    End Function
    Public Function Get_YPR(ByRef X As Single, ByRef Y As Single, ByRef Z As Single) As stYPR
        Return Get_YPR_SUB(New Vector3(X, Y, Z))
    End Function
    Private Function Get_YPR_SUB(ByRef vec As Vector3) As stYPR
        Return New stYPR(vec.Y, vec.X, vec.Z)
    End Function
#End Region
#Region "ランダム値"
    Public Sub Random_Vector3(ByRef Target As Vector3, ByVal Range As Single)
        Target.X = CSng(rnd.NextDouble()) * Range
        Target.Y = CSng(rnd.NextDouble()) * Range
        Target.Z = CSng(rnd.NextDouble()) * Range
    End Sub
    Public Sub Random_Vector3(ByRef Target As Vector3, ByVal RangeFrom As Single, ByVal RangeTo As Single)
        ' Maps NextDouble's [0, 1) onto [RangeFrom, RangeTo): with 2 and 6, a draw of 0.25 gives
        ' 0.25 * 4 + 2 = 3.
        Target.X = CSng(rnd.NextDouble()) * (RangeTo - RangeFrom) + RangeFrom
        Target.Y = CSng(rnd.NextDouble()) * (RangeTo - RangeFrom) + RangeFrom
        Target.Z = CSng(rnd.NextDouble()) * (RangeTo - RangeFrom) + RangeFrom
    End Sub
    Public Sub Random_Single(ByRef Target As Single, ByRef Range As Single)
        Target = CSng(rnd.NextDouble()) * Range
    End Sub
    Public Sub Random_Single(ByRef Target As Single, ByVal RangeFrom As Single, ByVal RangeTo As Single)
        Target = CSng(rnd.NextDouble()) * (RangeTo - RangeFrom) + RangeFrom
    End Sub
    Public Sub Random_Double(ByRef Target As Double, ByRef Range As Double)
        Target = rnd.NextDouble() * Range
    End Sub
    Public Sub Random_Double(ByRef Target As Double, ByVal RangeFrom As Single, ByVal RangeTo As Single)
        Target = rnd.NextDouble() * (RangeTo - RangeFrom) + RangeFrom
    End Sub
    Public Sub Random_Integer(ByRef Target As Integer, ByRef Range As Integer)
        Target = rnd.Next(Range)
    End Sub
    Public Sub Random_Integer(ByRef Target As Integer, ByVal RangeFrom As Single, ByVal RangeTo As Single)
        ' The Single difference is rounded to Integer for Next and RangeFrom is added back, so 2
        ' and 5 give Next(3) + 2, which is 2 to 4, with RangeTo excluded.
        Target = rnd.Next(RangeTo - RangeFrom) + RangeFrom
    End Sub
#End Region
    'ポリゴン(三角)の法線を求める
    Public Function CalcNormal(ByVal A As Vector3, ByVal B As Vector3, ByVal C As Vector3) As Vector3
        Dim v0, v1 As Vector3
        v0 = A - B
        v1 = B - C
        Return Vector3.Cross(v0, v1)
    End Function
    Public Function CalcNormal_Normalize(ByVal A As Vector3, ByVal B As Vector3, ByVal C As Vector3) As Vector3
        Dim v0, v1 As Vector3
        v0 = A - B
        v1 = B - C
        Dim ans As Vector3
        ans = Vector3.Cross(v0, v1)
        ans.Normalize()
        Return ans
    End Function
End Module
