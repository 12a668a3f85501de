' Stand-in for the Microsoft Chart Controls (System.Windows.Forms.DataVisualization.Charting): Mono ships that
' assembly only as a skeleton whose members throw NotImplementedException (BeginInit, Series.Add, Points.AddY,
' DataBindXY, SaveImage, Serializer...). This is a plain working chart with the members the program uses: a control
' that draws its titles, legend and series (column, bar, line, spline, pie, doughnut) with GDI+, the colour palettes,
' the label keywords (#VALX, #VALY, #PERCENT{P2}, #AXISLABEL), custom properties (PieLabelStyle, DoughnutRadius,
' PointWidth), a serializer that saves and loads a chart (used to clone one) and SaveImage. 3D styles are kept but
' drawn flat.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml
Imports SDColor = System.Drawing.Color

Namespace System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' This stub has only six chart types, numbered 0 to 5, while the library's enum has many more
    ''' (Point, Area, StepLine, StackedColumn, Radar and others). Its integer values therefore
    ''' differ from the library's, where Line is not the first member.
    ''' </summary>
    Public Enum SeriesChartType
        Line
        Spline
        Bar
        Column
        Pie
        Doughnut
    End Enum

    Public Enum ChartColorPalette
        None
        Bright
        Grayscale
        Excel
        Light
        Pastel
        EarthTones
        SemiTransparent
        Berry
        Chocolate
        Fire
        SeaGreen
        BrightPastel
    End Enum

    ''' <summary>
    ''' This stub has only NotSet and Solid; the library also has Dash, DashDot, DashDotDot and Dot.
    ''' </summary>
    Public Enum ChartDashStyle
        NotSet
        Solid
    End Enum

    Public Enum Docking
        Top
        Right
        Bottom
        Left
    End Enum

    ''' <summary>
    ''' This stub has only Jpeg and Png; the library can also save Bmp, Gif, Tiff and Emf images.
    ''' </summary>
    Public Enum ChartImageFormat
        Jpeg
        Png
    End Enum

    ''' <summary>An element of a chart; a change asks the chart that holds it to draw again.</summary>
    Public MustInherit Class ChartElement
        Friend Owner As Chart

        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub
    End Class

    Public MustInherit Class ChartNamedElement
        Inherits ChartElement
        Public Property Name As String = ""
    End Class

    ''' <summary>Elements of one kind; an element added without a name gets Prefix and the next free number.</summary>
    Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Inherits Collection(Of T)

        Private ReadOnly m_chart As Chart
        Private ReadOnly m_prefix As String

        Friend Sub New(chart As Chart, prefix As String)
            m_chart = chart
            m_prefix = prefix
        End Sub

        Public Overloads Function IndexOf(name As String) As Integer
            For i = 0 To Count - 1
                If Items(i).Name = name Then Return i
            Next
            Return -1
        End Function

        Public Function FindByName(name As String) As T
            Dim i = IndexOf(name)
            Return If(i < 0, Nothing, Items(i))
        End Function

        Public Function NextUniqueName() As String
            Dim n = 1
            While IndexOf(m_prefix & n) >= 0
                n += 1
            End While
            Return m_prefix & n
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            If String.IsNullOrEmpty(item.Name) Then
                item.Name = NextUniqueName()
            ElseIf IndexOf(item.Name) >= 0 Then
                Throw New ArgumentException(String.Format(CultureInfo.InvariantCulture,
                    "A chart element with the name '{0}' already exists in the '{1}'.", item.Name, Me.GetType().Name))
            End If
            item.Owner = m_chart
            MyBase.InsertItem(index, item)
            If m_chart IsNot Nothing Then m_chart.Invalidate()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As T)
            item.Owner = m_chart
            MyBase.SetItem(index, item)
            If m_chart IsNot Nothing Then m_chart.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            If m_chart IsNot Nothing Then m_chart.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If m_chart IsNot Nothing Then m_chart.Invalidate()
        End Sub
    End Class

    Public Class ChartAreaCollection
        Inherits ChartNamedElementCollection(Of ChartArea)
        Friend Sub New(chart As Chart)
            MyBase.New(chart, "ChartArea")
        End Sub
    End Class

    Public Class LegendCollection
        Inherits ChartNamedElementCollection(Of Legend)
        Friend Sub New(chart As Chart)
            MyBase.New(chart, "Legend")
        End Sub
    End Class

    Public Class TitleCollection
        Inherits ChartNamedElementCollection(Of Title)
        Friend Sub New(chart As Chart)
            MyBase.New(chart, "Title")
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits ChartNamedElementCollection(Of Series)
        Friend Sub New(chart As Chart)
            MyBase.New(chart, "Series")
        End Sub

        Public Overloads Function Add(name As String) As Series
            Dim s As New Series(name)
            Add(s)
            Return s
        End Function
    End Class

    ''' <summary>A position in percent of the element that holds it; Auto until one of its values is set.</summary>
    Public Class ElementPosition
        Private m_x, m_y, m_width, m_height As Single
        Public Property Auto As Boolean = True

        Public Property X As Single
            Get
                Return m_x
            End Get
            Set(value As Single)
                m_x = value : Auto = False
            End Set
        End Property

        Public Property Y As Single
            Get
                Return m_y
            End Get
            Set(value As Single)
                m_y = value : Auto = False
            End Set
        End Property

        Public Property Width As Single
            Get
                Return m_width
            End Get
            Set(value As Single)
                m_width = value : Auto = False
            End Set
        End Property

        Public Property Height As Single
            Get
                Return m_height
            End Get
            Set(value As Single)
                m_height = value : Auto = False
            End Set
        End Property

        Friend Function Apply(r As Rectangle) As Rectangle
            If Auto OrElse m_width <= 0 OrElse m_height <= 0 Then Return r
            Return New Rectangle(r.X + CInt(r.Width * m_x / 100), r.Y + CInt(r.Height * m_y / 100),
                                 CInt(r.Width * m_width / 100), CInt(r.Height * m_height / 100))
        End Function
    End Class

    Public Class ChartArea3DStyle
        ''' <summary>
        ''' Enable3D and Inclination are kept and saved by the serializer but never read when
        ''' drawing, so a 3D area is drawn flat here, where the library draws it in perspective.
        ''' </summary>
        Public Property Enable3D As Boolean
        Public Property Inclination As Integer = 30
    End Class

    Public Class LabelStyle
        Public Property Enabled As Boolean = True
        Public Property Font As Font = New Font(FontFamily.GenericSansSerif, 8.0F)
    End Class

    Public Class Axis
        Public Property Title As String = ""
        Public Property TitleFont As Font = New Font(FontFamily.GenericSansSerif, 8.0F)
        Public Property Interval As Double
        Public Property LabelStyle As New LabelStyle
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public Property BackColor As SDColor = SDColor.Empty
        Public Property AxisX As New Axis
        Public Property AxisY As New Axis
        Public Property Area3DStyle As New ChartArea3DStyle
        Public Property InnerPlotPosition As New ElementPosition
    End Class

    Public Class Legend
        Inherits ChartNamedElement

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public Property BackColor As SDColor = SDColor.Empty
        Public Property Docking As Docking = Charting.Docking.Right
        Public Property Font As Font = New Font(FontFamily.GenericSansSerif, 8.0F)
    End Class

    Public Class Title
        Inherits ChartNamedElement

        Public Sub New()
        End Sub

        Public Sub New(text As String)
            Me.Text = text
        End Sub

        Public Property Text As String = ""
        Public Property Font As Font = New Font(FontFamily.GenericSansSerif, 8.0F)
    End Class

    Public Class DataPoint
        Public Sub New(xValue As Double, yValue As Double)
            Me.XValue = xValue
            YValues = New Double() {yValue}
        End Sub

        Public Sub New(xValue As Double, yValues As Double())
            Me.XValue = xValue
            Me.YValues = yValues
        End Sub

        Public Property XValue As Double
        Public Property YValues As Double() = New Double() {0}
        Public Property AxisLabel As String = ""
        Public Property Color As SDColor = SDColor.Empty

        Friend ReadOnly Property Y As Double
            Get
                If YValues Is Nothing OrElse YValues.Length = 0 Then Return 0
                Return YValues(0)
            End Get
        End Property
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Private ReadOnly m_series As Series

        Friend Sub New(series As Series)
            m_series = series
        End Sub

        Public Overloads Function Add(ParamArray y As Double()) As DataPoint
            Dim p As New DataPoint(0, y)
            Add(p)
            Return p
        End Function

        Public Function AddY(yValue As Double) As Integer
            Add(New DataPoint(0, yValue))
            Return Count - 1
        End Function

        ''' <summary>Replaces the points: one per x value, its y from each y list (only the first is drawn). A text x
        ''' value becomes the point's axis label.</summary>
        Public Sub DataBindXY(xValue As IEnumerable, ParamArray yValues As IEnumerable())
            Dim xs As New List(Of Object)
            For Each x In xValue
                xs.Add(x)
            Next
            Dim ys As New List(Of Object)
            ' Only the first y list is read here, so each point gets a single y value and any
            ' further lists are ignored. The library fills each point's YValues from all the lists
            ' given.
            If yValues IsNot Nothing AndAlso yValues.Length > 0 Then
                For Each y In yValues(0)
                    ys.Add(y)
                Next
            End If
            Clear()
            For i = 0 To Math.Min(xs.Count, ys.Count) - 1
                Add(MakePoint(xs(i), ys(i)))
            Next
        End Sub

        Private Function MakePoint(x As Object, y As Object) As DataPoint
            Dim p As New DataPoint(0, If(y Is Nothing OrElse IsDBNull(y), 0.0, Convert.ToDouble(y, CultureInfo.CurrentCulture)))
            If TypeOf x Is String Then
                p.AxisLabel = CStr(x)
            ElseIf x IsNot Nothing AndAlso Not IsDBNull(x) AndAlso TypeOf x Is IConvertible AndAlso Not TypeOf x Is DateTime Then
                p.XValue = Convert.ToDouble(x, CultureInfo.CurrentCulture)
            ElseIf TypeOf x Is DateTime Then
                p.XValue = CDate(x).ToOADate()
            End If
            Return p
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As DataPoint)
            MyBase.InsertItem(index, item)
            m_series.Changed()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As DataPoint)
            MyBase.SetItem(index, item)
            m_series.Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            m_series.Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            m_series.Changed()
        End Sub
    End Class

    Public Class Series
        Inherits ChartNamedElement

        Friend ReadOnly m_custom As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private m_chartType As SeriesChartType = SeriesChartType.Column

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub

        Public Sub New(name As String)
            Me.New()
            Me.Name = name
        End Sub

        Public ReadOnly Property Points As DataPointCollection
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property IsVisibleInLegend As Boolean = True
        Public Property Label As String = ""
        ''' <summary>
        ''' The tooltip is kept and saved, but nothing in this stub shows it; the library shows a
        ''' series' ToolTip when the mouse rests on one of its points.
        ''' </summary>
        Public Property ToolTip As String = ""
        Public Property LegendText As String = ""
        Public Property BorderWidth As Integer = 1
        Public Property BorderColor As SDColor = SDColor.Empty
        ''' <summary>
        ''' Never read when drawing, so borders and lines are always solid here, while the library
        ''' draws them dashed or dotted as set.
        ''' </summary>
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property Color As SDColor = SDColor.Empty

        Public Property ChartType As SeriesChartType
            Get
                Return m_chartType
            End Get
            Set(value As SeriesChartType)
                m_chartType = value
                Changed()
            End Set
        End Property

        ''' <summary>A custom property (PieLabelStyle, DoughnutRadius, PointWidth...); an unset one reads as "".</summary>
        Default Public Property Item(name As String) As String
            Get
                Dim value As String = Nothing
                Return If(m_custom.TryGetValue(name, value), value, "")
            End Get
            Set(value As String)
                m_custom(name) = value
                Changed()
            End Set
        End Property
    End Class

    ''' <summary>Saves a chart (size, colours, titles, areas, legends, series with their points) as XML and loads it
    ''' back into another chart.</summary>
    Public Class ChartSerializer
        Private ReadOnly m_chart As Chart

        Friend Sub New(chart As Chart)
            m_chart = chart
        End Sub

        Public Sub Save(stream As Stream)
            Dim doc = ToXml()
            doc.Save(stream)
            stream.Flush()
            If stream.CanSeek Then stream.Seek(0, SeekOrigin.Begin)
        End Sub

        Public Sub Load(stream As Stream)
            If stream.CanSeek Then stream.Seek(0, SeekOrigin.Begin)
            Dim doc As New XmlDocument()
            doc.Load(stream)
            FromXml(doc.DocumentElement)
        End Sub

        Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

        Private Shared Function ColorText(c As SDColor) As String
            Return If(c.IsEmpty, "", c.ToArgb().ToString(Inv))
        End Function

        Private Shared Function TextColor(s As String) As SDColor
            Return If(String.IsNullOrEmpty(s), SDColor.Empty, SDColor.FromArgb(Integer.Parse(s, Inv)))
        End Function

        Private Shared Function FontText(f As Font) As String
            Return TypeDescriptor.GetConverter(GetType(Font)).ConvertToInvariantString(f)
        End Function

        Private Shared Function TextFont(s As String, fallback As Font) As Font
            If String.IsNullOrEmpty(s) Then Return fallback
            Try
                Return CType(TypeDescriptor.GetConverter(GetType(Font)).ConvertFromInvariantString(s), Font)
            Catch
                Return fallback
            End Try
        End Function

        Private Shared Sub SetPosition(e As XmlElement, prefix As String, p As ElementPosition)
            If p.Auto Then Exit Sub
            e.SetAttribute(prefix, String.Join(" ", {p.X, p.Y, p.Width, p.Height}.Select(Function(v) v.ToString("R", Inv))))
        End Sub

        Private Shared Sub GetPosition(e As XmlElement, prefix As String, p As ElementPosition)
            If Not e.HasAttribute(prefix) Then Exit Sub
            Dim v = e.GetAttribute(prefix).Split(" "c).Select(Function(s) Single.Parse(s, Inv)).ToArray()
            p.X = v(0) : p.Y = v(1) : p.Width = v(2) : p.Height = v(3)
        End Sub

        Private Shared Sub SaveAxis(doc As XmlDocument, parent As XmlElement, name As String, a As Axis)
            Dim e = doc.CreateElement(name)
            e.SetAttribute("Title", a.Title)
            e.SetAttribute("TitleFont", FontText(a.TitleFont))
            e.SetAttribute("Interval", a.Interval.ToString("R", Inv))
            e.SetAttribute("LabelsEnabled", a.LabelStyle.Enabled.ToString())
            parent.AppendChild(e)
        End Sub

        Private Shared Sub LoadAxis(parent As XmlElement, name As String, a As Axis)
            Dim e = TryCast(parent.SelectSingleNode(name), XmlElement)
            If e Is Nothing Then Exit Sub
            a.Title = e.GetAttribute("Title")
            a.TitleFont = TextFont(e.GetAttribute("TitleFont"), a.TitleFont)
            a.Interval = Double.Parse(e.GetAttribute("Interval"), Inv)
            a.LabelStyle.Enabled = Boolean.Parse(e.GetAttribute("LabelsEnabled"))
        End Sub

        ''' <summary>
        ''' The LabelStyle.Font of AxisX and AxisY is not written, so a chart loaded from this XML
        ''' has the default 8-point label fonts. The library's serializer keeps the axis label
        ''' fonts.
        ''' </summary>
        Private Function ToXml() As XmlDocument
            Dim doc As New XmlDocument()
            Dim root = doc.CreateElement("Chart")
            doc.AppendChild(root)
            root.SetAttribute("Width", m_chart.Width.ToString(Inv))
            root.SetAttribute("Height", m_chart.Height.ToString(Inv))
            root.SetAttribute("BackColor", ColorText(m_chart.BackColor))
            root.SetAttribute("Palette", m_chart.Palette.ToString())
            root.SetAttribute("BorderlineDashStyle", m_chart.BorderlineDashStyle.ToString())
            For Each t In m_chart.Titles
                Dim e = doc.CreateElement("Title")
                e.SetAttribute("Name", t.Name)
                e.SetAttribute("Text", t.Text)
                e.SetAttribute("Font", FontText(t.Font))
                root.AppendChild(e)
            Next
            For Each a In m_chart.ChartAreas
                Dim e = doc.CreateElement("ChartArea")
                e.SetAttribute("Name", a.Name)
                e.SetAttribute("BackColor", ColorText(a.BackColor))
                e.SetAttribute("Enable3D", a.Area3DStyle.Enable3D.ToString())
                e.SetAttribute("Inclination", a.Area3DStyle.Inclination.ToString(Inv))
                SetPosition(e, "InnerPlotPosition", a.InnerPlotPosition)
                SaveAxis(doc, e, "AxisX", a.AxisX)
                SaveAxis(doc, e, "AxisY", a.AxisY)
                root.AppendChild(e)
            Next
            For Each l In m_chart.Legends
                Dim e = doc.CreateElement("Legend")
                e.SetAttribute("Name", l.Name)
                e.SetAttribute("BackColor", ColorText(l.BackColor))
                e.SetAttribute("Docking", l.Docking.ToString())
                e.SetAttribute("Font", FontText(l.Font))
                root.AppendChild(e)
            Next
            For Each s In m_chart.Series
                Dim e = doc.CreateElement("Series")
                e.SetAttribute("Name", s.Name)
                e.SetAttribute("ChartArea", s.ChartArea)
                e.SetAttribute("Legend", s.Legend)
                e.SetAttribute("ChartType", s.ChartType.ToString())
                e.SetAttribute("IsVisibleInLegend", s.IsVisibleInLegend.ToString())
                e.SetAttribute("Label", s.Label)
                e.SetAttribute("ToolTip", s.ToolTip)
                e.SetAttribute("LegendText", s.LegendText)
                e.SetAttribute("BorderWidth", s.BorderWidth.ToString(Inv))
                e.SetAttribute("BorderColor", ColorText(s.BorderColor))
                e.SetAttribute("BorderDashStyle", s.BorderDashStyle.ToString())
                e.SetAttribute("Color", ColorText(s.Color))
                Dim custom = doc.CreateElement("Custom")
                For Each kv In s.m_custom
                    custom.SetAttribute(kv.Key, kv.Value)
                Next
                e.AppendChild(custom)
                For Each p In s.Points
                    Dim pe = doc.CreateElement("Point")
                    pe.SetAttribute("X", p.XValue.ToString("R", Inv))
                    pe.SetAttribute("Y", String.Join(" ", p.YValues.Select(Function(v) v.ToString("R", Inv))))
                    pe.SetAttribute("AxisLabel", p.AxisLabel)
                    pe.SetAttribute("Color", ColorText(p.Color))
                    e.AppendChild(pe)
                Next
                root.AppendChild(e)
            Next
            Return doc
        End Function

        Private Sub FromXml(root As XmlElement)
            m_chart.Size = New Size(Integer.Parse(root.GetAttribute("Width"), Inv), Integer.Parse(root.GetAttribute("Height"), Inv))
            Dim back = TextColor(root.GetAttribute("BackColor"))
            If Not back.IsEmpty Then m_chart.BackColor = back
            m_chart.Palette = CType([Enum].Parse(GetType(ChartColorPalette), root.GetAttribute("Palette")), ChartColorPalette)
            m_chart.BorderlineDashStyle = CType([Enum].Parse(GetType(ChartDashStyle), root.GetAttribute("BorderlineDashStyle")), ChartDashStyle)
            m_chart.Titles.Clear()
            m_chart.ChartAreas.Clear()
            m_chart.Legends.Clear()
            m_chart.Series.Clear()
            For Each e As XmlElement In root.SelectNodes("Title")
                Dim t As New Title(e.GetAttribute("Text")) With {.Name = e.GetAttribute("Name")}
                t.Font = TextFont(e.GetAttribute("Font"), t.Font)
                m_chart.Titles.Add(t)
            Next
            For Each e As XmlElement In root.SelectNodes("ChartArea")
                Dim a As New ChartArea(e.GetAttribute("Name"))
                a.BackColor = TextColor(e.GetAttribute("BackColor"))
                a.Area3DStyle.Enable3D = Boolean.Parse(e.GetAttribute("Enable3D"))
                a.Area3DStyle.Inclination = Integer.Parse(e.GetAttribute("Inclination"), Inv)
                GetPosition(e, "InnerPlotPosition", a.InnerPlotPosition)
                LoadAxis(e, "AxisX", a.AxisX)
                LoadAxis(e, "AxisY", a.AxisY)
                m_chart.ChartAreas.Add(a)
            Next
            For Each e As XmlElement In root.SelectNodes("Legend")
                Dim l As New Legend(e.GetAttribute("Name"))
                l.BackColor = TextColor(e.GetAttribute("BackColor"))
                l.Docking = CType([Enum].Parse(GetType(Docking), e.GetAttribute("Docking")), Docking)
                l.Font = TextFont(e.GetAttribute("Font"), l.Font)
                m_chart.Legends.Add(l)
            Next
            For Each e As XmlElement In root.SelectNodes("Series")
                Dim s As New Series(e.GetAttribute("Name"))
                s.ChartArea = e.GetAttribute("ChartArea")
                s.Legend = e.GetAttribute("Legend")
                s.ChartType = CType([Enum].Parse(GetType(SeriesChartType), e.GetAttribute("ChartType")), SeriesChartType)
                s.IsVisibleInLegend = Boolean.Parse(e.GetAttribute("IsVisibleInLegend"))
                s.Label = e.GetAttribute("Label")
                s.ToolTip = e.GetAttribute("ToolTip")
                s.LegendText = e.GetAttribute("LegendText")
                s.BorderWidth = Integer.Parse(e.GetAttribute("BorderWidth"), Inv)
                s.BorderColor = TextColor(e.GetAttribute("BorderColor"))
                s.BorderDashStyle = CType([Enum].Parse(GetType(ChartDashStyle), e.GetAttribute("BorderDashStyle")), ChartDashStyle)
                s.Color = TextColor(e.GetAttribute("Color"))
                For Each a As XmlAttribute In e.SelectSingleNode("Custom").Attributes
                    s(a.Name) = a.Value
                Next
                For Each pe As XmlElement In e.SelectNodes("Point")
                    Dim ys = pe.GetAttribute("Y").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(v) Double.Parse(v, Inv)).ToArray()
                    Dim p As New DataPoint(Double.Parse(pe.GetAttribute("X"), Inv), ys)
                    p.AxisLabel = pe.GetAttribute("AxisLabel")
                    p.Color = TextColor(pe.GetAttribute("Color"))
                    s.Points.Add(p)
                Next
                m_chart.Series.Add(s)
            Next
        End Sub
    End Class

    ''' <summary>The chart control. It draws itself (and SaveImage draws the same picture into an image file).</summary>
    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private m_palette As ChartColorPalette = ChartColorPalette.BrightPastel

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            MyBase.BackColor = SDColor.White
            Size = New Size(300, 300)
            ChartAreas = New ChartAreaCollection(Me)
            Legends = New LegendCollection(Me)
            Titles = New TitleCollection(Me)
            Series = New SeriesCollection(Me)
            Serializer = New ChartSerializer(Me)
        End Sub

        Public ReadOnly Property ChartAreas As ChartAreaCollection
        Public ReadOnly Property Legends As LegendCollection
        Public ReadOnly Property Titles As TitleCollection
        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property Serializer As ChartSerializer
        Public Property BorderlineDashStyle As ChartDashStyle = ChartDashStyle.NotSet

        Public Property Palette As ChartColorPalette
            Get
                Return m_palette
            End Get
            Set(value As ChartColorPalette)
                m_palette = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Does nothing in this stub, so the chart stays live while it is being set up and EndInit
        ''' only redraws. In the library, BeginInit holds back updates until EndInit.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Public Sub SaveImage(imageFileName As String, format As ChartImageFormat)
            Using bmp = RenderImage()
                bmp.Save(imageFileName, ToImageFormat(format))
            End Using
        End Sub

        Public Sub SaveImage(imageStream As Stream, format As ChartImageFormat)
            Using bmp = RenderImage()
                bmp.Save(imageStream, ToImageFormat(format))
            End Using
        End Sub

        Private Shared Function ToImageFormat(format As ChartImageFormat) As ImageFormat
            Return If(format = ChartImageFormat.Jpeg, ImageFormat.Jpeg, ImageFormat.Png)
        End Function

        Private Function RenderImage() As Bitmap
            Dim bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
            Using g = Graphics.FromImage(bmp)
                Draw(g, New Rectangle(0, 0, bmp.Width, bmp.Height))
            End Using
            Return bmp
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Try
                Draw(e.Graphics, ClientRectangle)
            Catch ex As Exception
                ' A chart that can't be drawn shows why instead of ending the program.
                e.Graphics.DrawString(ex.Message, Font, Brushes.Red, 2, 2)
            End Try
        End Sub

#Region "Drawing"

        Friend Shared Function PaletteColors(palette As ChartColorPalette) As SDColor()
            Select Case palette
                Case ChartColorPalette.Bright
                    Return {SDColor.Green, SDColor.Blue, SDColor.Purple, SDColor.Lime, SDColor.Fuchsia, SDColor.Teal, SDColor.Yellow,
                            SDColor.Gray, SDColor.Aqua, SDColor.Navy, SDColor.Maroon, SDColor.Red, SDColor.Olive, SDColor.Silver,
                            SDColor.Tomato, SDColor.Moccasin}
                Case ChartColorPalette.Grayscale
                    Return Enumerable.Range(0, 16).Select(Function(i) SDColor.FromArgb(200 - i * 12, 200 - i * 12, 200 - i * 12)).ToArray()
                Case ChartColorPalette.Excel
                    Return {SDColor.FromArgb(153, 153, 255), SDColor.FromArgb(153, 51, 102), SDColor.FromArgb(255, 255, 204),
                            SDColor.FromArgb(204, 255, 255), SDColor.FromArgb(102, 0, 102), SDColor.FromArgb(255, 128, 128),
                            SDColor.FromArgb(0, 102, 204), SDColor.FromArgb(204, 204, 255), SDColor.FromArgb(0, 0, 128),
                            SDColor.FromArgb(255, 0, 255), SDColor.FromArgb(255, 255, 0), SDColor.FromArgb(0, 255, 255),
                            SDColor.FromArgb(128, 0, 128), SDColor.FromArgb(128, 0, 0), SDColor.FromArgb(0, 128, 128), SDColor.FromArgb(0, 0, 255)}
                Case ChartColorPalette.Light
                    Return {SDColor.Lavender, SDColor.LavenderBlush, SDColor.PeachPuff, SDColor.LemonChiffon, SDColor.MistyRose,
                            SDColor.Honeydew, SDColor.AliceBlue, SDColor.WhiteSmoke, SDColor.AntiqueWhite, SDColor.LightCyan}
                Case ChartColorPalette.Pastel
                    Return {SDColor.SkyBlue, SDColor.LimeGreen, SDColor.MediumOrchid, SDColor.LightCoral, SDColor.SteelBlue,
                            SDColor.YellowGreen, SDColor.Turquoise, SDColor.HotPink, SDColor.Khaki, SDColor.Tan, SDColor.DarkSeaGreen,
                            SDColor.CornflowerBlue, SDColor.Plum, SDColor.CadetBlue, SDColor.PeachPuff, SDColor.LightSalmon}
                Case ChartColorPalette.EarthTones
                    Return {SDColor.FromArgb(255, 128, 0), SDColor.DarkGoldenrod, SDColor.FromArgb(192, 64, 0), SDColor.OliveDrab,
                            SDColor.Peru, SDColor.FromArgb(192, 192, 0), SDColor.ForestGreen, SDColor.Chocolate, SDColor.Olive,
                            SDColor.LightSeaGreen, SDColor.SandyBrown, SDColor.FromArgb(0, 192, 0), SDColor.DarkSeaGreen,
                            SDColor.Firebrick, SDColor.SaddleBrown, SDColor.FromArgb(192, 0, 0)}
                Case ChartColorPalette.SemiTransparent
                    Return {SDColor.FromArgb(150, 255, 0, 0), SDColor.FromArgb(150, 0, 255, 0), SDColor.FromArgb(150, 0, 0, 255),
                            SDColor.FromArgb(150, 255, 255, 0), SDColor.FromArgb(150, 0, 255, 255), SDColor.FromArgb(150, 255, 0, 255),
                            SDColor.FromArgb(150, 170, 120, 20), SDColor.FromArgb(80, 255, 0, 0), SDColor.FromArgb(80, 0, 255, 0),
                            SDColor.FromArgb(80, 0, 0, 255), SDColor.FromArgb(80, 255, 255, 0), SDColor.FromArgb(80, 0, 255, 255)}
                Case ChartColorPalette.Berry
                    Return {SDColor.BlueViolet, SDColor.MediumOrchid, SDColor.RoyalBlue, SDColor.MediumVioletRed, SDColor.Blue,
                            SDColor.BlueViolet, SDColor.Orchid, SDColor.MediumSlateBlue, SDColor.FromArgb(192, 0, 192),
                            SDColor.MediumBlue, SDColor.Purple}
                Case ChartColorPalette.Chocolate
                    Return {SDColor.Sienna, SDColor.Chocolate, SDColor.DarkRed, SDColor.Peru, SDColor.Brown, SDColor.SandyBrown,
                            SDColor.SaddleBrown, SDColor.FromArgb(192, 64, 0), SDColor.Firebrick, SDColor.FromArgb(182, 92, 58)}
                Case ChartColorPalette.Fire
                    Return {SDColor.Gold, SDColor.Red, SDColor.DeepPink, SDColor.Crimson, SDColor.DarkOrange, SDColor.Magenta,
                            SDColor.Yellow, SDColor.OrangeRed, SDColor.MediumVioletRed, SDColor.FromArgb(221, 226, 33)}
                Case ChartColorPalette.SeaGreen
                    Return {SDColor.SeaGreen, SDColor.MediumAquamarine, SDColor.SteelBlue, SDColor.DarkCyan, SDColor.CadetBlue,
                            SDColor.MediumSeaGreen, SDColor.MediumTurquoise, SDColor.LightSteelBlue, SDColor.DarkSeaGreen, SDColor.SkyBlue}
                Case Else
                    ' BrightPastel, also for None (a chart without colours of its own).
                    Return {SDColor.FromArgb(65, 140, 240), SDColor.FromArgb(252, 180, 65), SDColor.FromArgb(224, 64, 10),
                            SDColor.FromArgb(5, 100, 146), SDColor.FromArgb(191, 191, 191), SDColor.FromArgb(26, 59, 105),
                            SDColor.FromArgb(255, 227, 130), SDColor.FromArgb(18, 156, 221), SDColor.FromArgb(202, 107, 75),
                            SDColor.FromArgb(0, 92, 219), SDColor.FromArgb(243, 210, 136), SDColor.FromArgb(80, 99, 129),
                            SDColor.FromArgb(241, 185, 168), SDColor.FromArgb(224, 131, 10), SDColor.FromArgb(120, 147, 190)}
            End Select
        End Function

        Friend Shared Function IsPie(t As SeriesChartType) As Boolean
            Return t = SeriesChartType.Pie OrElse t = SeriesChartType.Doughnut
        End Function

        Friend Shared Function IsBar(t As SeriesChartType) As Boolean
            Return t = SeriesChartType.Bar
        End Function

        Friend Shared Function IsLine(t As SeriesChartType) As Boolean
            Return t = SeriesChartType.Line OrElse t = SeriesChartType.Spline
        End Function

        ''' <summary>
        ''' Only #VALX, #VALY, #PERCENT and #AXISLABEL are replaced here; the library's other
        ''' keywords, such as #SERIESNAME, #TOTAL, #INDEX and #LEGENDTEXT, stay as plain text.
        ''' #VALY2 also matches #VALY, so it yields the first y value followed by "2", where the
        ''' library gives the second y value.
        ''' </summary>
        Private Shared ReadOnly Keywords As New Regex("#(VALX|VALY|PERCENT|AXISLABEL)(\{([^}]*)\})?")

        ''' <summary>Replaces the label keywords of text by the values of point index of series s.</summary>
        Friend Shared Function Resolve(text As String, s As Series, index As Integer) As String
            If String.IsNullOrEmpty(text) Then Return ""
            Dim total = s.Points.Sum(Function(p) p.Y)
            Dim point = If(index >= 0 AndAlso index < s.Points.Count, s.Points(index), Nothing)
            Return Keywords.Replace(text,
                Function(m)
                    Dim fmt = m.Groups(3).Value
                    Select Case m.Groups(1).Value
                        Case "VALX" : Return If(point Is Nothing, "", If(point.AxisLabel <> "", point.AxisLabel, point.XValue.ToString(fmt)))
                        Case "VALY" : Return If(point Is Nothing, "", point.Y.ToString(fmt))
                        Case "PERCENT" : Return If(point Is Nothing OrElse total = 0, "", (point.Y / total).ToString(If(fmt = "", "P2", fmt)))
                        Case Else : Return If(point Is Nothing, "", point.AxisLabel)
                    End Select
                End Function)
        End Function

        Private Function SeriesColor(s As Series) As SDColor
            If Not s.Color.IsEmpty Then Return s.Color
            Dim colors = PaletteColors(m_palette)
            Return colors(Math.Max(0, Series.IndexOf(s)) Mod colors.Length)
        End Function

        Private Function PointColor(s As Series, index As Integer) As SDColor
            Dim p = s.Points(index)
            If Not p.Color.IsEmpty Then Return p.Color
            If IsPie(s.ChartType) Then
                Dim colors = PaletteColors(m_palette)
                Return colors(index Mod colors.Length)
            End If
            Return SeriesColor(s)
        End Function

        Private Function AreaOf(s As Series) As ChartArea
            Dim a = ChartAreas.FindByName(s.ChartArea)
            Return If(a, If(ChartAreas.Count > 0, ChartAreas(0), Nothing))
        End Function

        Private Function LegendEntries() As List(Of KeyValuePair(Of String, SDColor))
            Dim entries As New List(Of KeyValuePair(Of String, SDColor))
            For Each s In Series
                If Not s.IsVisibleInLegend OrElse AreaOf(s) Is Nothing Then Continue For
                If IsPie(s.ChartType) Then
                    For i = 0 To s.Points.Count - 1
                        Dim p = s.Points(i)
                        Dim text = If(s.LegendText <> "", Resolve(s.LegendText, s, i), If(p.AxisLabel <> "", p.AxisLabel, "Point " & (i + 1)))
                        entries.Add(New KeyValuePair(Of String, SDColor)(text, PointColor(s, i)))
                    Next
                Else
                    entries.Add(New KeyValuePair(Of String, SDColor)(If(s.LegendText <> "", Resolve(s.LegendText, s, -1), s.Name), SeriesColor(s)))
                End If
            Next
            Return entries
        End Function

        Friend Sub Draw(g As Graphics, bounds As Rectangle)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.TextRenderingHint = TextRenderingHint.AntiAlias
            Using b As New SolidBrush(If(BackColor.A = 0, SDColor.White, BackColor))
                g.FillRectangle(b, bounds)
            End Using
            If BorderlineDashStyle <> ChartDashStyle.NotSet Then
                g.DrawRectangle(Pens.Gray, bounds.X, bounds.Y, bounds.Width - 1, bounds.Height - 1)
            End If
            Dim area = Rectangle.Inflate(bounds, -4, -4)
            For Each t In Titles
                If String.IsNullOrEmpty(t.Text) OrElse area.Height <= 0 OrElse area.Width <= 0 Then Continue For
                Dim h = CInt(Math.Ceiling(g.MeasureString(t.Text, t.Font, area.Width).Height))
                Using sf As New StringFormat With {.Alignment = StringAlignment.Center}
                    g.DrawString(t.Text, t.Font, Brushes.Black, New RectangleF(area.X, area.Y, area.Width, h), sf)
                End Using
                area = New Rectangle(area.X, area.Y + h + 2, area.Width, Math.Max(0, area.Height - h - 2))
            Next
            Dim entries = LegendEntries()
            ' Only the first legend is drawn here, and it lists every series; Series.Legend is
            ' never read. The library puts each series in the legend it names and draws every
            ' legend.
            If entries.Count > 0 AndAlso Legends.Count > 0 Then area = DrawLegend(g, Legends(0), entries, area)
            If ChartAreas.Count = 0 OrElse area.Width < 10 OrElse area.Height < 10 Then Exit Sub
            ' Several areas share the room from top to bottom.
            Dim h1 = area.Height \ ChartAreas.Count
            For i = 0 To ChartAreas.Count - 1
                Dim ca = ChartAreas(i)
                Dim r As New Rectangle(area.X, area.Y + i * h1, area.Width, h1)
                If Not ca.BackColor.IsEmpty AndAlso ca.BackColor.A > 0 Then
                    Using b As New SolidBrush(ca.BackColor)
                        g.FillRectangle(b, r)
                    End Using
                End If
                Dim list = Series.Where(Function(s) AreaOf(s) Is ca).ToList()
                If list.Count = 0 Then Continue For
                Dim pie = list.FirstOrDefault(Function(s) IsPie(s.ChartType))
                If pie IsNot Nothing Then
                    DrawPie(g, pie, ca.InnerPlotPosition.Apply(Rectangle.Inflate(r, -4, -4)))
                Else
                    DrawAxes(g, ca, list, r)
                End If
            Next
        End Sub

        Private Function DrawLegend(g As Graphics, legend As Legend, entries As List(Of KeyValuePair(Of String, SDColor)), area As Rectangle) As Rectangle
            Dim font = legend.Font
            Dim lineH = font.Height + 4
            Dim sw = font.Height - 2
            Dim widths = entries.Select(Function(e) CInt(Math.Ceiling(g.MeasureString(e.Key, font).Width)) + sw + 12).ToList()
            Dim positions As New List(Of Rectangle)
            Dim result = area
            If legend.Docking = Docking.Left OrElse legend.Docking = Docking.Right Then
                Dim w = Math.Min(area.Width * 45 \ 100, widths.Max() + 4)
                Dim x = If(legend.Docking = Docking.Right, area.Right - w, area.X)
                Dim rows = Math.Max(1, Math.Min(entries.Count, area.Height \ lineH))
                Dim y = area.Y + (area.Height - rows * lineH) \ 2
                For i = 0 To rows - 1
                    positions.Add(New Rectangle(x, y + i * lineH, w, lineH))
                Next
                result = New Rectangle(If(legend.Docking = Docking.Left, area.X + w, area.X), area.Y, area.Width - w, area.Height)
            Else
                ' Entries flow in rows, each row centred.
                Dim rowsOf As New List(Of List(Of Integer)) From {New List(Of Integer)}
                Dim used = 0
                For i = 0 To entries.Count - 1
                    If used + widths(i) > area.Width AndAlso rowsOf.Last().Count > 0 Then
                        rowsOf.Add(New List(Of Integer)) : used = 0
                    End If
                    rowsOf.Last().Add(i) : used += widths(i)
                Next
                Dim rowCount = Math.Min(rowsOf.Count, Math.Max(1, area.Height \ (3 * lineH)))
                Dim top = If(legend.Docking = Docking.Top, area.Y, area.Bottom - rowCount * lineH)
                For r = 0 To rowCount - 1
                    Dim rowW = rowsOf(r).Sum(Function(i) widths(i))
                    Dim x = area.X + Math.Max(0, (area.Width - rowW) \ 2)
                    For Each i In rowsOf(r)
                        positions.Add(New Rectangle(x, top + r * lineH, Math.Min(widths(i), area.Right - x), lineH))
                        x += widths(i)
                    Next
                Next
                result = New Rectangle(area.X, If(legend.Docking = Docking.Top, area.Y + rowCount * lineH, area.Y), area.Width,
                                       Math.Max(0, area.Height - rowCount * lineH))
            End If
            If Not legend.BackColor.IsEmpty AndAlso legend.BackColor.A > 0 AndAlso positions.Count > 0 Then
                Dim all = positions(0)
                For Each p In positions
                    all = Rectangle.Union(all, p)
                Next
                Using b As New SolidBrush(legend.BackColor)
                    g.FillRectangle(b, all)
                End Using
            End If
            Using sf As New StringFormat With {.Trimming = StringTrimming.EllipsisCharacter,
                                                                                     .FormatFlags = StringFormatFlags.NoWrap,
                                                                                     .LineAlignment = StringAlignment.Center}
                For i = 0 To Math.Min(entries.Count, positions.Count) - 1
                    Dim p = positions(i)
                    Using b As New SolidBrush(entries(i).Value)
                        g.FillRectangle(b, p.X + 2, p.Y + (lineH - sw) \ 2, sw, sw)
                    End Using
                    g.DrawString(entries(i).Key, font, Brushes.Black, New RectangleF(p.X + sw + 6, p.Y, Math.Max(1, p.Width - sw - 6), lineH), sf)
                Next
            End Using
            Return result
        End Function

        Private Sub DrawPie(g As Graphics, s As Series, r As Rectangle)
            Dim total = s.Points.Sum(Function(p) Math.Max(0, p.Y))
            Dim labelStyle = s("PieLabelStyle")
            Dim outside = labelStyle.Equals("Outside", StringComparison.OrdinalIgnoreCase)
            Dim side = Math.Min(r.Width, r.Height)
            If outside Then side = CInt(side * 0.7)
            If side < 4 Then Exit Sub
            Dim box As New Rectangle(r.X + (r.Width - side) \ 2, r.Y + (r.Height - side) \ 2, side, side)
            If total <= 0 Then
                g.DrawEllipse(Pens.LightGray, box)
                Exit Sub
            End If
            Dim border = If(s.BorderColor.IsEmpty, SDColor.White, s.BorderColor)
            Dim angle = 270.0F
            Using pen As New Pen(border, Math.Max(1, s.BorderWidth))
                For i = 0 To s.Points.Count - 1
                    Dim sweep = CSng(Math.Max(0, s.Points(i).Y) / total * 360)
                    If sweep > 0 Then
                        Using b As New SolidBrush(PointColor(s, i))
                            g.FillPie(b, box, angle, sweep)
                        End Using
                        g.DrawPie(pen, box, angle, sweep)
                    End If
                    angle += sweep
                Next
            End Using
            If s.ChartType = SeriesChartType.Doughnut Then
                Dim ringPercent As Double
                If Not Double.TryParse(s("DoughnutRadius"), NumberStyles.Float, CultureInfo.InvariantCulture, ringPercent) Then ringPercent = 60
                Dim hole = CInt(side * (1 - Math.Min(99, Math.Max(0, ringPercent)) / 100))
                Using b As New SolidBrush(If(BackColor.A = 0, SDColor.White, BackColor))
                    g.FillEllipse(b, box.X + (side - hole) \ 2, box.Y + (side - hole) \ 2, hole, hole)
                End Using
            End If
            If labelStyle.Equals("Disabled", StringComparison.OrdinalIgnoreCase) Then Exit Sub
            angle = 270.0F
            Using sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center},
                  font As New Font(FontFamily.GenericSansSerif, 8.0F)
                For i = 0 To s.Points.Count - 1
                    Dim sweep = CSng(Math.Max(0, s.Points(i).Y) / total * 360)
                    Dim text = If(s.Label <> "", Resolve(s.Label, s, i), s.Points(i).AxisLabel)
                    If sweep > 0 AndAlso text <> "" Then
                        Dim mid = (angle + sweep / 2) * Math.PI / 180
                        Dim dist = side / 2.0 * If(outside, 1.2, 0.6)
                        Dim cx = box.X + side / 2.0 + Math.Cos(mid) * dist
                        Dim cy = box.Y + side / 2.0 + Math.Sin(mid) * dist
                        g.DrawString(text, font, Brushes.Black, CSng(cx), CSng(cy), sf)
                    End If
                    angle += sweep
                Next
            End Using
        End Sub

        Private Shared Function NiceStep(rough As Double) As Double
            If rough <= 0 OrElse Double.IsNaN(rough) OrElse Double.IsInfinity(rough) Then Return 1
            Dim p = Math.Pow(10, Math.Floor(Math.Log10(rough)))
            Dim f = rough / p
            Return If(f <= 1, 1, If(f <= 2, 2, If(f <= 5, 5, 10))) * p
        End Function

        Private Shared Sub DrawRotated(g As Graphics, text As String, font As Font, center As PointF)
            Dim state = g.Save()
            g.TranslateTransform(center.X, center.Y)
            g.RotateTransform(-90)
            Using sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                g.DrawString(text, font, Brushes.Black, 0, 0, sf)
            End Using
            g.Restore(state)
        End Sub

        ''' <summary>Columns, bars and lines over a category axis (AxisX) and a value axis (AxisY); bars lie along the
        ''' value axis from left to right, their categories from the bottom up.</summary>
        Private Sub DrawAxes(g As Graphics, ca As ChartArea, list As List(Of Series), r As Rectangle)
            Dim horizontal = list.Exists(Function(s) IsBar(s.ChartType))
            Dim categories = Math.Max(1, list.Max(Function(s) s.Points.Count))
            Dim minV = 0.0, maxV = 0.0
            For Each s In list
                For Each p In s.Points
                    minV = Math.Min(minV, p.Y) : maxV = Math.Max(maxV, p.Y)
                Next
            Next
            If maxV = minV Then maxV = minV + 1
            Dim stepV = NiceStep((maxV - minV) / 5)
            maxV = Math.Ceiling(maxV / stepV) * stepV
            minV = Math.Floor(minV / stepV) * stepV
            Dim ticks As New List(Of Double)
            Dim v = minV
            While v <= maxV + stepV / 1000
                ticks.Add(v) : v += stepV
            End While
            Dim catLabels(categories - 1) As String
            For i = 0 To categories - 1
                catLabels(i) = ""
                For Each s In list
                    If i < s.Points.Count AndAlso s.Points(i).AxisLabel <> "" Then catLabels(i) = s.Points(i).AxisLabel : Exit For
                Next
            Next
            Dim valueFont = ca.AxisY.LabelStyle.Font
            Dim catFont = ca.AxisX.LabelStyle.Font
            ' AxisY.LabelStyle.Enabled and AxisY.Interval are never read here. Value labels always
            ' show, and their step always comes from NiceStep, while the library hides disabled
            ' labels and uses a set interval.
            Dim valueTexts = ticks.Select(Function(t) t.ToString("#,##0.##", CultureInfo.CurrentCulture)).ToList()
            Dim valueW = CInt(valueTexts.Max(Function(t) g.MeasureString(t, valueFont).Width)) + 4
            Dim showCats = ca.AxisX.LabelStyle.Enabled
            Dim xTitle = If(ca.AxisX.Title, ""), yTitle = If(ca.AxisY.Title, "")
            Dim xTitleH = If(xTitle = "", 0, ca.AxisX.TitleFont.Height + 4)
            Dim yTitleH = If(yTitle = "", 0, ca.AxisY.TitleFont.Height + 4)
            Dim plot As Rectangle
            If horizontal Then
                Dim catW = If(showCats, Math.Min(r.Width \ 3, CInt(catLabels.Max(Function(t) g.MeasureString(t, catFont).Width)) + 6), 0)
                Dim left = xTitleH + catW + 4
                Dim bottom = yTitleH + valueFont.Height + 6
                plot = New Rectangle(r.X + left, r.Y + 6, Math.Max(1, r.Width - left - 12), Math.Max(1, r.Height - bottom - 6))
            Else
                Dim left = yTitleH + valueW + 4
                Dim bottom = xTitleH + If(showCats, catFont.Height * 2 + 4, 4)
                plot = New Rectangle(r.X + left, r.Y + 6, Math.Max(1, r.Width - left - 12), Math.Max(1, r.Height - bottom - 6))
            End If
            plot = ca.InnerPlotPosition.Apply(plot)
            Dim range = maxV - minV
            Dim valuePos = Function(value As Double) As Single
                               If horizontal Then Return CSng(plot.Left + (value - minV) / range * plot.Width)
                               Return CSng(plot.Bottom - (value - minV) / range * plot.Height)
                           End Function
            Dim slot = If(horizontal, plot.Height, plot.Width) / CDbl(categories)
            Dim catCenter = Function(i As Integer) As Single
                                If horizontal Then Return CSng(plot.Bottom - (i + 0.5) * slot)
                                Return CSng(plot.Left + (i + 0.5) * slot)
                            End Function
            ' Grid and value labels.
            Using sfValue As New StringFormat With {.Alignment = If(horizontal, StringAlignment.Center, StringAlignment.Far),
                                                   .LineAlignment = If(horizontal, StringAlignment.Near, StringAlignment.Center)}
                For i = 0 To ticks.Count - 1
                    Dim pos = valuePos(ticks(i))
                    If horizontal Then
                        g.DrawLine(Pens.LightGray, pos, plot.Top, pos, plot.Bottom)
                        g.DrawString(valueTexts(i), valueFont, Brushes.Black, pos, plot.Bottom + 3, sfValue)
                    Else
                        g.DrawLine(Pens.LightGray, plot.Left, pos, plot.Right, pos)
                        g.DrawString(valueTexts(i), valueFont, Brushes.Black, plot.Left - 3, pos, sfValue)
                    End If
                Next
            End Using
            g.DrawLine(Pens.Black, plot.Left, plot.Top, plot.Left, plot.Bottom)
            g.DrawLine(Pens.Black, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
            ' Category labels, every Interval-th one.
            If showCats Then
                Dim every = Math.Max(1, CInt(If(ca.AxisX.Interval > 0, ca.AxisX.Interval, 1)))
                Using sfCat As New StringFormat With {.Trimming = StringTrimming.EllipsisCharacter}
                    For i = 0 To categories - 1 Step every
                        If catLabels(i) = "" Then Continue For
                        Dim c = catCenter(i)
                        If horizontal Then
                            sfCat.Alignment = StringAlignment.Far : sfCat.LineAlignment = StringAlignment.Center
                            g.DrawString(catLabels(i), catFont, Brushes.Black,
                                         New RectangleF(r.X + xTitleH, CSng(c - slot * every / 2), plot.Left - r.X - xTitleH - 3, CSng(slot * every)), sfCat)
                        Else
                            sfCat.Alignment = StringAlignment.Center : sfCat.LineAlignment = StringAlignment.Near
                            g.DrawString(catLabels(i), catFont, Brushes.Black,
                                         New RectangleF(CSng(c - slot * every / 2), plot.Bottom + 3, CSng(slot * every), catFont.Height * 2 + 2), sfCat)
                        End If
                    Next
                End Using
            End If
            ' Axis titles: the category title beside the categories, the value title beside the values.
            If xTitle <> "" Then
                If horizontal Then
                    DrawRotated(g, xTitle, ca.AxisX.TitleFont, New PointF(r.X + xTitleH / 2.0F, plot.Top + plot.Height / 2.0F))
                Else
                    Using sf As New StringFormat With {.Alignment = StringAlignment.Center}
                        g.DrawString(xTitle, ca.AxisX.TitleFont, Brushes.Black, New RectangleF(plot.Left, r.Bottom - xTitleH, plot.Width, xTitleH), sf)
                    End Using
                End If
            End If
            If yTitle <> "" Then
                If horizontal Then
                    Using sf As New StringFormat With {.Alignment = StringAlignment.Center}
                        g.DrawString(yTitle, ca.AxisY.TitleFont, Brushes.Black, New RectangleF(plot.Left, r.Bottom - yTitleH, plot.Width, yTitleH), sf)
                    End Using
                Else
                    DrawRotated(g, yTitle, ca.AxisY.TitleFont, New PointF(r.X + yTitleH / 2.0F, plot.Top + plot.Height / 2.0F))
                End If
            End If
            ' Series: columns/bars side by side within a category, lines through the category centres.
            Dim blocks = list.Where(Function(s) Not IsLine(s.ChartType)).ToList()
            Dim zero = valuePos(Math.Min(Math.Max(0, minV), maxV))
            Using labelFont As New Font(FontFamily.GenericSansSerif, 8.0F), sfLabel As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Far}
                If blocks.Count > 0 Then
                    Dim widthFactor As Double
                    If Not Double.TryParse(blocks(0)("PointWidth"), NumberStyles.Float, CultureInfo.InvariantCulture, widthFactor) Then widthFactor = 0.8
                    Dim groupW = slot * Math.Min(1.0, Math.Max(0.05, widthFactor))
                    Dim barW = groupW / blocks.Count
                    For k = 0 To blocks.Count - 1
                        Dim s = blocks(k)
                        For i = 0 To s.Points.Count - 1
                            Dim c = catCenter(i)
                            Dim start = CSng(c - groupW / 2 + k * barW)
                            Dim pos = valuePos(s.Points(i).Y)
                            Dim rect = If(horizontal,
                                          New RectangleF(Math.Min(zero, pos), CSng(c + groupW / 2 - (k + 1) * barW), Math.Abs(pos - zero), CSng(barW)),
                                          New RectangleF(start, Math.Min(zero, pos), CSng(barW), Math.Abs(pos - zero)))
                            Using b As New SolidBrush(PointColor(s, i))
                                g.FillRectangle(b, rect)
                            End Using
                            If Not s.BorderColor.IsEmpty Then
                                Using pen As New Pen(s.BorderColor, Math.Max(1, s.BorderWidth))
                                    g.DrawRectangle(pen, rect.X, rect.Y, rect.Width, rect.Height)
                                End Using
                            End If
                            Dim text = Resolve(s.Label, s, i)
                            If text <> "" Then
                                If horizontal Then
                                    g.DrawString(text, labelFont, Brushes.Black, rect.Right + 2, rect.Y + rect.Height / 2 - labelFont.Height / 2.0F)
                                Else
                                    g.DrawString(text, labelFont, Brushes.Black, rect.X + rect.Width / 2, rect.Y - 1, sfLabel)
                                End If
                            End If
                        Next
                    Next
                End If
                For Each s In list.Where(Function(x) IsLine(x.ChartType))
                    If s.Points.Count = 0 Then Continue For
                    Dim pts = Enumerable.Range(0, s.Points.Count).Select(
                        Function(i) If(horizontal, New PointF(valuePos(s.Points(i).Y), catCenter(i)), New PointF(catCenter(i), valuePos(s.Points(i).Y)))).ToArray()
                    Using pen As New Pen(SeriesColor(s), Math.Max(1, s.BorderWidth)), b As New SolidBrush(SeriesColor(s))
                        pen.LineJoin = LineJoin.Round
                        If pts.Length = 1 Then
                            For Each p In pts
                                g.FillEllipse(b, p.X - 4, p.Y - 4, 8, 8)
                            Next
                        ElseIf s.ChartType = SeriesChartType.Spline Then
                            g.DrawCurve(pen, pts, 0.5F)
                        Else
                            g.DrawLines(pen, pts)
                        End If
                    End Using
                    For i = 0 To pts.Length - 1
                        Dim text = Resolve(s.Label, s, i)
                        If text <> "" Then g.DrawString(text, labelFont, Brushes.Black, pts(i).X, pts(i).Y - 4, sfLabel)
                    Next
                Next
            End Using
        End Sub

#End Region

    End Class

End Namespace
