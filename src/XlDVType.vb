''' <summary>
''' Keep these numbers as written; they match Excel's own validation type constants.
''' </summary>
Public Enum XlDVType
    xlValidateDecimal = 2
    xlValidateList = 3
    xlValidateDate = 4
    xlValidateTextLength = 6
End Enum
