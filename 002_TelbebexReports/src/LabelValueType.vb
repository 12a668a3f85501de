''' <summary>
''' Label keyword strings for chart data points: the percentage share with zero to three decimals,
''' the X value, the Y value, and the axis label.
''' </summary>
Public Module LabelValueType
    Public Property Percent_WithoutDec As String = "#PERCENT{P0}"
    Public Property Percent_WithOneDec As String = "#PERCENT{P1}"
    Public Property Percent_WithTwoDec As String = "#PERCENT{P2}"
    Public Property Percent_WithThreeDec As String = "#PERCENT{P3}"
    Public Property XValue As String = "#VALX"
    Public Property YValue As String = "#VALY"
    Public Property LabelValue As String = "#AXISLABEL"
End Module
