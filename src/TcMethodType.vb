''' <summary>
''' Chooses the User, FAA or TR55 Tc method; NONE is 0.
''' </summary>
Public Enum TcMethodType
    [NONE]
    StormApp_User
    StormApp_FAA
    StormApp_TR55
End Enum
