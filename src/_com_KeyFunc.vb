''' <summary>
''' Declares the module _com_KeyFunc; this file gives it no members.
''' </summary>
Module _com_KeyFunc

End Module
