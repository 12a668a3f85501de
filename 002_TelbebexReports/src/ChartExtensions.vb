Imports System.Drawing
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms.DataVisualization.Charting

Module ChartExtensions
    <Extension()> _
    Public Sub GetClone(ByVal ClonedChart As Chart, ByVal baseChart As Chart)
        ' http://stackoverflow.com/questions/9077270/how-to-copy-a-chart-object-in-asp-net
        Using SerStream As New MemoryStream()
            baseChart.Serializer.Save(SerStream)

            ClonedChart.Serializer.Load(SerStream)
        End Using
    End Sub

    <Extension()> _
    Public Sub SetBackgroundColor(ByVal chart As Chart, ByVal color As Color)

        chart.BackColor = color

        For Each area In chart.ChartAreas
            area.BackColor = color
        Next

        For Each legend In chart.Legends
            legend.BackColor = color
        Next

    End Sub

    ''' <summary>
    ''' Mutates the Bounds of the chart, so that the
    ''' aspect ratio is preserved.
    ''' </summary>
    ''' <param name="chart"></param>
    ''' <param name="pageHeight">The height of the page in pixels</param>
    ''' <param name="pageWidth">The width of the page in pixels</param>
    <Extension()> _
    Public Sub ResizeChart(ByVal chart As Chart, Optional ByVal pageWidth As Integer = 1169, Optional ByVal pageHeight As Integer = 827)
        If (pageWidth / pageHeight > chart.Width / chart.Height) Then
            chart.Width = chart.Width * (pageHeight / chart.Height)
            chart.Height = chart.Height * (pageHeight / chart.Height)
        Else
            chart.Height = chart.Height * (pageWidth / chart.Width)
            chart.Width = chart.Width * (pageWidth / chart.Width)
        End If
    End Sub

End Module
