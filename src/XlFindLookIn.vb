''' <summary>
''' Picks what a search looks in (cell values, formulas or comments), using Excel's own numbering.
''' </summary>
Public Enum XlFindLookIn
    xlValues = -4163
    xlFormulas = -4123
    xlComments = -4144
End Enum
