' Reads rotation angles and the translation out of a Direct3D Matrix, and writes the translation
' back. The angle functions invert a single cosine or sine cell with Acos or Asin. This recovers
' the angle only when the matrix holds one plain rotation about one axis; once rotations are
' combined or scaled, those cells mix several terms. The position routines use the fourth row,
' M41–M43, where Direct3D's row-vector matrices keep the translation.
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Public Module mMatrix
#Region "[ その他 ]"
    ''' <summary>
    ''' mtを参照
    ''' </summary>
    ''' <param name="mt">行列</param>
    ''' <returns>mtに設定されているX軸周りの角度cos(rad)</returns>
    ''' <remarks>createRotationZ,,,,でset_rad後に使用可能</remarks>
    Public Function Get_MT_CosX_Rad(ByRef mt As Matrix) As Single
        ' For a rotation about X, M22 holds cos(angle). Acos returns 0 to π, so the sign is lost:
        ' a rotation of -60° (M22 = 0.5) reads back as about 1.047 rad, the same as +60°. A cell
        ' outside -1 to 1 gives NaN.
        Return CSng(System.Math.Acos(mt.M22))
    End Function

    ''' <summary>
    ''' mtを参照
    ''' </summary>
    ''' <param name="mt">行列</param>
    ''' <returns>mtに設定されているY軸周りの角度cos(rad)</returns>
    ''' <remarks>createRotationZ,,,,でset_rad後に使用可能</remarks>
    Public Function Get_MT_CosY_Rad(ByRef mt As Matrix) As Single
        ' M11 equals cos(angle) both for a pure Y rotation and for a pure Z rotation.
        Return CSng(System.Math.Acos(mt.M11))
    End Function

    ''' <summary>
    ''' mtを参照
    ''' </summary>
    ''' <param name="mt">行列</param>
    ''' <returns>mtに設定されているZ軸周りの角度cos(rad)</returns>
    ''' <remarks>createRotationZ,,,,でset_rad後に使用可能</remarks>
    Public Function Get_MT_CosZ_Rad(ByRef mt As Matrix) As Single
        Return CSng(System.Math.Acos(mt.M11))
    End Function

    ''' <summary>
    ''' mtを参照
    ''' </summary>
    ''' <param name="mt">行列</param>
    ''' <returns>mtに設定されているX軸周りの角度sin(rad)</returns>
    ''' <remarks>createRotationZ,,,,でset_rad後に使用可能</remarks>
    Public Function Get_MT_SinX_Rad(ByRef mt As Matrix) As Single
        ' For a rotation about X, M23 holds sin(angle). Asin returns -π/2 to π/2, so angles past
        ' 90° fold back: 120° (sin ≈ 0.866) reads as 60°.
        Return CSng(System.Math.Asin(mt.M23))
    End Function
    ''' <summary>
    ''' mtを参照
    ''' </summary>
    ''' <param name="mt">行列</param>
    ''' <returns>mtに設定されているY軸周りの角度sin(rad)</returns>
    ''' <remarks>createRotationZ,,,,でset_rad後に使用可能</remarks>
    Public Function Get_MT_SinY_Rad(ByRef mt As Matrix) As Single
        ' M31 holds sin(angle) for a pure Y rotation.
        Return CSng(System.Math.Asin(mt.M31))
    End Function
    ''' <summary>
    ''' mtを参照
    ''' </summary>
    ''' <param name="mt">行列</param>
    ''' <returns>mtに設定されているZ軸周りの角度sin(rad)</returns>
    ''' <remarks>createRotationZ,,,,でset_rad後に使用可能</remarks>
    Public Function Get_MT_SinZ_Rad(ByRef mt As Matrix) As Single
        ' M12 holds sin(angle) for a pure Z rotation.
        Return CSng(System.Math.Asin(mt.M12))
    End Function

    ''' <summary>
    ''' mtを参照
    ''' </summary>
    ''' <param name="mt">行列</param>
    ''' <returns>mtに設定されているX軸周りの角度cos(deg)</returns>
    ''' <remarks>createRotationZ,,,,でset_rad後に使用可能</remarks>
    Public Function Get_MT_CosX_Deg(ByRef mt As Matrix) As Single
        ' Uses the same cell and range as Get_MT_CosX_Rad, converted to degrees with
        ' Geometry.RadianToDegree: M22 = 0.5 gives 60.
        Return Geometry.RadianToDegree(CSng(System.Math.Acos(mt.M22)))
    End Function

    ''' <summary>
    ''' mtを参照
    ''' </summary>
    ''' <param name="mt">行列</param>
    ''' <returns>mtに設定されているY軸周りの角度cos(deg)</returns>
    ''' <remarks>createRotationZ,,,,でset_rad後に使用可能</remarks>
    Public Function Get_MT_CosY_Deg(ByRef mt As Matrix) As Single
        Return Geometry.RadianToDegree(CSng(System.Math.Acos(mt.M11)))
    End Function

    ''' <summary>
    ''' mtを参照
    ''' </summary>
    ''' <param name="mt">行列</param>
    ''' <returns>mtに設定されているZ軸周りの角度cos(deg)</returns>
    ''' <remarks>createRotationZ,,,,でset_rad後に使用可能</remarks>
    Public Function Get_MT_CosZ_Deg(ByRef mt As Matrix) As Single
        Return Geometry.RadianToDegree(CSng(System.Math.Acos(mt.M11)))
    End Function

    ''' <summary>
    ''' mtを参照
    ''' </summary>
    ''' <param name="mt">行列</param>
    ''' <returns>mtに設定されているX軸周りの角度sin(deg)</returns>
    ''' <remarks>createRotationZ,,,,でset_rad後に使用可能</remarks>
    Public Function Get_MT_SinX_Deg(ByRef mt As Matrix) As Single
        Return Geometry.RadianToDegree(CSng(System.Math.Acos(mt.M23)))
    End Function
    ''' <summary>
    ''' mtを参照
    ''' </summary>
    ''' <param name="mt">行列</param>
    ''' <returns>mtに設定されているY軸周りの角度sin(deg)</returns>
    ''' <remarks>createRotationZ,,,,でset_rad後に使用可能</remarks>
    Public Function Get_MT_SinY_Deg(ByRef mt As Matrix) As Single
        Return Geometry.RadianToDegree(CSng(System.Math.Acos(mt.M31)))
    End Function
    ''' <summary>
    ''' mtを参照
    ''' </summary>
    ''' <param name="mt">行列</param>
    ''' <returns>mtに設定されているZ軸周りの角度sin(deg)</returns>
    ''' <remarks>createRotationZ,,,,でset_rad後に使用可能</remarks>
    Public Function Get_MT_SInZ_Deg(ByRef mt As Matrix) As Single
        Return Geometry.RadianToDegree(CSng(System.Math.Acos(mt.M12)))
    End Function
#End Region

#Region "座標"

    Public Function mMatrix_Get_X(ByRef mt As Matrix) As Single
        ' M41, M42 and M43 form the translation row, so these getters read the position without
        ' touching the rotation part.
        Return mt.M41
    End Function
    Public Function mMatrix_Get_Y(ByRef mt As Matrix) As Single
        Return mt.M42
    End Function
    Public Function mMatrix_Get_Z(ByRef mt As Matrix) As Single
        Return mt.M43
    End Function
    Public Function mMatrix_Get_Position(ByRef mt As Matrix) As Vector3
        Return New Vector3(mt.M41, mt.M42, mt.M43)
    End Function

    Public Sub mMatrix_Set_Position(ByRef mt As Matrix, ByRef pos As Vector3)
        ' Overwrites only the translation row, leaving rotation and scale in the upper 3×3
        ' unchanged. Because mt is ByRef, the caller's matrix is modified in place.
        mt.M41 = pos.X
        mt.M42 = pos.Y
        mt.M43 = pos.Z
    End Sub
#End Region
End Module
