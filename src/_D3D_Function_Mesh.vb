''' <summary>
''' Declares the module _D3D_Function_Mesh; this file gives it no members.
''' </summary>
Module _D3D_Function_Mesh

End Module
