''' <summary>
''' Four clear scopes, numbered 0 to 3 in declaration order.
''' </summary>
Public Enum DataClearRange
    None
    CurrentOnly
    TargetOnly
    All
End Enum
