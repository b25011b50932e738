' Telnet command bytes (IAC, WILL, WONT, DO, DONT) and the suppress-go-ahead option code.
Namespace MinimalisticTelnet
Friend Enum Verbs
    WILL = 251
    WONT = 252
    [DO] = 253
    DONT = 254
    IAC = 255
End Enum

Friend Enum Options
    SGA = 3
End Enum
End Namespace
