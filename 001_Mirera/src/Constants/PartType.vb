Namespace Constants

    ''' <summary>
    ''' Explicit values start at 1, so no member matches the default zero.
    ''' </summary>
    Public Enum PartType
        Unit = 1
        SqFoot = 2
        LinFoot = 3
        CuYard = 4
        Dollar = 5
        Hour = 6
    End Enum

End Namespace
