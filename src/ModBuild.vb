''' <summary>
''' Declares an empty module that contributes no members, state or behavior.
''' </summary>
Module ModBuild

End Module
