''' <summary>
''' Module-level state read and written by the Repoint form: the confirmed offset and the alignment
''' requirement.
''' </summary>
Module Module1

    Public OffsetRepoint, TexteEC As String
    Public NeedAlignement As Boolean
    Public TexteECPos As Integer
End Module
