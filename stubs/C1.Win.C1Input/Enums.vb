' Stand-in for ComponentOne's C1.Win.C1Input enumerations, with the members this library uses.
Public Enum FormatTypeEnum
    CustomFormat
    [Integer]
    Currency
    Percent
End Enum

Public Enum VisualStyle
    Office2010Black
End Enum
