''' <summary>
''' Declares the module _com_hitcheck; this file gives it no members.
''' </summary>
Module _com_hitcheck

End Module
