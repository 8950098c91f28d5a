''' <summary>
''' Kinds of content a value can be typed as; Auto, first, is the default.
''' </summary>
Public Enum TxiTypes
    Auto
    Text
    Number
    Image
    Dates
    Time
    Special
End Enum
