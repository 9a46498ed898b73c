''' <summary>
''' Sets whether a match must cover the whole cell or only part.
''' </summary>
Public Enum XlLookAt
    xlWhole = 1
    xlPart = 2
End Enum
