''' <summary>
''' Declares a module with no members, so it adds no behaviour.
''' </summary>
Module audio

End Module
