' Enumerates six control behaviours: two expression setters and four value setters, numbered 0 to
' 5.
Namespace UsersReports
Public Enum ControlBehavior
    SetExpresion1 = 0
    SetExpresion2 = 1
    SetValue1 = 2
    SetValue2 = 3
    SetValue3 = 4
    SetValue4 = 5
End Enum
End Namespace
