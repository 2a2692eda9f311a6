''' <summary>
''' User identities numbered 0 to 3, and amount choices where -1 means none.
''' </summary>
Public Enum UserID As Int32
    UserGanesh = 0
    UserBen = 1
    UserDave = 2
    UserAnand = 3
End Enum

Public Enum AmountOptions As Int32
    None = -1
    FaceAmount = 0
    GrossAmount = 1
End Enum
