''' <summary>
''' Product kinds numbered 1 to 3; value 0 has no name.
''' </summary>
Public Enum eProductType As Int32
    Traditional = 1
    Term = 2
    Annuity = 3
End Enum
