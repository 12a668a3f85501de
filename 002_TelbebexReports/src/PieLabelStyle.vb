''' <summary>
''' Represent the verticasl position of the Pie Labels with chart report
''' </summary>
Public Enum PieLabelStyle
    ''' <summary>
    ''' Disabled is 0, the value an unset field of this type holds.
    ''' </summary>
    Disabled
    Inside
    Outside
    Ellipse
End Enum
