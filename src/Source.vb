''' <summary>
''' Record kinds, numbered from Contact at zero to Unknown at six.
''' </summary>
Public Enum Source
    Contact
    Company
    Group
    History
    Opportunity
    Product
    Unknown
End Enum
