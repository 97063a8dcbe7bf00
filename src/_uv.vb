''' <summary>
''' Declares the module _uv; this file gives it no members.
''' </summary>
Module _uv

End Module
