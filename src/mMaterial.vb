''' <summary>
''' Builds and edits the Direct3D material held in an ExtendedMaterial, such as one loaded with a
''' mesh. Material and ExtendedMaterial are structures, so every routine works the same way: it
''' copies Material3D out, changes fields on the copy and assigns the copy back. The caller's
''' ExtendedMaterial changes only because it is passed ByRef. The two full setters rebuild the whole
''' material, while each single-field setter keeps every other field as it was.
''' </summary>
Public Module mMaterial


    '================================================================

    ''' <summary>
    ''' マテリアル(色)を設定する
    ''' </summary>
    ''' <param name="exMatel">exMaterial</param>
    ''' <param name="c">色</param>
    ''' <param name="brightness">明るさ 0(無効)～255</param>
    ''' <remarks></remarks>
    Public Sub mSet_ExtendedMaterial(ByRef exMatel As Microsoft.DirectX.Direct3D.ExtendedMaterial, ByVal c As Color, ByVal brightness As Integer)
        ' Starts from a default, all-zero Material, so fields not set below, such as
        ' SpecularSharpness, drop back to 0 and any earlier value is lost.
        Dim mate As Microsoft.DirectX.Direct3D.Material
        mate.Diffuse = c
        ' Ambient is the diffuse color scaled by brightness/255, with alpha forced to 255: for c =
        ' (200,100,50) and brightness 128 the channels become 100, 50 and 25 after CInt rounding.
        ' Brightness 0 gives black, and a value above 255 can push a channel past 255, which makes
        ' Color.FromArgb throw.
        mate.Ambient = Color.FromArgb(255, CInt(c.R * brightness / 255), CInt(c.G * brightness / 255), CInt(c.B * brightness / 255))
        mate.Specular = Color.White
        mate.Emissive = Color.Black
        exMatel.Material3D = mate
    End Sub

    ''' <summary>
    ''' マテリアル(色)を設定する
    ''' </summary>
    ''' <param name="exMatel">exMaterial</param>
    ''' <param name="c">色</param>
    ''' <param name="brightness">明るさ 0(無効)～255</param>
    ''' <remarks></remarks>
    Public Sub mSet_ExtendedMaterial(ByRef exMatel As Microsoft.DirectX.Direct3D.ExtendedMaterial, ByVal c As Color, ByVal emissive As Color, ByVal brightness As Integer)
        ' Same as the overload above, except that the emissive color comes from the caller instead
        ' of black.
        Dim mate As Microsoft.DirectX.Direct3D.Material
        mate.Diffuse = c
        mate.Ambient = Color.FromArgb(255, CInt(c.R * brightness / 255), CInt(c.G * brightness / 255), CInt(c.B * brightness / 255))
        mate.Specular = Color.White
        mate.Emissive = emissive
        exMatel.Material3D = mate
    End Sub

    '================================================================

    ''' <summary>
    ''' マテリアル設定。乱反射の色を指定する
    ''' </summary>
    ''' <param name="exMatel">exMaterial</param>
    ''' <param name="diffuse">乱反射</param>
    ''' <remarks></remarks>
    Public Sub mSet_ExtendedMaterial_Diffuse(ByRef exMatel As Microsoft.DirectX.Direct3D.ExtendedMaterial, ByVal diffuse As Color)
        Dim mate As Microsoft.DirectX.Direct3D.Material
        mate = exMatel.Material3D
        mate.Diffuse = diffuse
        exMatel.Material3D = mate
    End Sub

    ''' <summary>
    ''' マテリアル設定。環境色を指定する
    ''' </summary>
    ''' <param name="exMatel">exMaterial</param>
    ''' <remarks></remarks>
    Public Sub mSet_ExtendedMaterial_Ambient(ByRef exMatel As Microsoft.DirectX.Direct3D.ExtendedMaterial, ByVal ambient As Color)
        Dim mate As Microsoft.DirectX.Direct3D.Material
        mate = exMatel.Material3D
        mate.Ambient = ambient
        exMatel.Material3D = mate
    End Sub

    ''' <summary>
    ''' マテリアル設定。明るさを指定する。
    ''' </summary>
    ''' <param name="exMatel">exMaterial</param>
    ''' <param name="brightness">明るさ 0(無効)～255</param>
    ''' <remarks></remarks>
    Public Sub mSet_ExtendedMaterial_Brightness(ByRef exMatel As Microsoft.DirectX.Direct3D.ExtendedMaterial, ByVal brightness As Integer)
        Dim mate As Microsoft.DirectX.Direct3D.Material
        mate = exMatel.Material3D
        ' Scales the Diffuse already stored in the material, not a passed color, so set the
        ' diffuse first; the same 0–255 rule and rounding as in mSet_ExtendedMaterial apply.
        mate.Ambient = Color.FromArgb(255, CInt(mate.Diffuse.R * brightness / 255), CInt(mate.Diffuse.G * brightness / 255), CInt(mate.Diffuse.B * brightness / 255))
        exMatel.Material3D = mate
    End Sub

    ''' <summary>
    ''' マテリアル設定。自己照明を指定する
    ''' </summary>
    ''' <param name="exMatel">exMaterial</param>
    ''' <param name="Emissive">自己照明</param>
    ''' <remarks></remarks>
    Public Sub mSet_ExtendedMaterial_Emissive(ByRef exMatel As Microsoft.DirectX.Direct3D.ExtendedMaterial, ByVal Emissive As Color)
        Dim mate As Microsoft.DirectX.Direct3D.Material
        mate = exMatel.Material3D
        mate.Emissive = Emissive
        exMatel.Material3D = mate
    End Sub


    ''' <summary>
    ''' マテリアル設定。 Specular
    ''' </summary>
    ''' <param name="exMatel">exMatel</param>
    ''' <param name="Specular"></param>
    ''' <remarks></remarks>
    Public Sub mSet_ExtendedMaterial_Specular(ByRef exMatel As Microsoft.DirectX.Direct3D.ExtendedMaterial, ByVal Specular As Integer)
        Dim mate As Microsoft.DirectX.Direct3D.Material
        mate = exMatel.Material3D
        ' One grey level feeds all three channels at full alpha; a value outside 0–255 makes
        ' Color.FromArgb throw.
        mate.Specular = Color.FromArgb(255, Specular, Specular, Specular)
        exMatel.Material3D = mate
    End Sub


    Public Sub mSet_ExtendedMaterial_SpecularSharpness(ByRef exMatel As Microsoft.DirectX.Direct3D.ExtendedMaterial, ByVal Sharpness As Single)
        Dim mate As Microsoft.DirectX.Direct3D.Material
        mate = exMatel.Material3D
        mate.SpecularSharpness = Sharpness
        exMatel.Material3D = mate
    End Sub
End Module
