''' <summary>
''' Holds one shared Long that any project code can read or change unqualified.
''' </summary>
Module GlobalStuff
    Public TotalFileSize As Long
End Module
