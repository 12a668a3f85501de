''' <summary>
''' Represent the different types of the charts
''' presented in the report form
''' </summary>
Public Enum ChartReportType
    ''' <summary>
    ''' Numeric XML values map by position, so reordering changes their meaning. Column (0) is the
    ''' fallback.
    ''' </summary>
    Column
    Pie
    Line
    Spline
    Bar
End Enum
