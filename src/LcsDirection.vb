''' <summary>
''' Names four directions, with None as zero, the default for an unset value.
''' </summary>
Friend Enum LcsDirection
    None = 0
    North = 1
    West = 2
    NorthWest = 3
End Enum
