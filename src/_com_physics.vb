' Imports DirectX and declares module _com_physics with no members here.
Imports Microsoft.DirectX

Module _com_physics

End Module
