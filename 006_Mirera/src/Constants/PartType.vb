Namespace Constants
    ''' <summary>
    ''' Numbering starts at 1, so the default value 0 matches no member.
    ''' </summary>
    Public Enum PartType As Integer
        Unit = 1
        SqFoot = 2
        LinFoot = 3
        CuYard = 4
        Dollar = 5
        Hour = 6
    End Enum
End Namespace
