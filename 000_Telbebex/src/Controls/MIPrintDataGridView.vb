Imports System.Drawing.Printing

Namespace Controls

    ''' <summary>
    ''' Prints the rows of a grid as they are shown (visible columns in display order, formatted
    ''' values, current sort and filter): a title, the filter description (FilterTable with the
    ''' columns Name, Value1, Value2), the column headers on every page and the page number.
    ''' Columns are narrowed in proportion to fit the page width.
    ''' </summary>
    Public Class MIPrintDataGridView
        Inherits PrintDocument

        Private ReadOnly m_Grid As DataGridView
        Private ReadOnly m_Title As String
        Private m_FilterTable As DataTable
        Private m_Landscape As Boolean

        Private m_Columns As List(Of DataGridViewColumn)
        Private m_NextRow As Integer
        Private m_Page As Integer

        Public Sub New(ByVal grid As DataGridView, ByVal currencyManager As CurrencyManager, ByVal title As String)
            MyBase.New()
            m_Grid = grid
            m_Title = If(title, String.Empty)
            DocumentName = m_Title
        End Sub

        Public Sub New(ByVal grid As DataGridView, ByVal title As String)
            Me.New(grid, Nothing, title)
        End Sub

        ''' <summary>Rows Name, Value1, Value2 printed under the title; Nothing prints none.</summary>
        Public Property FilterTable() As DataTable
            Get
                Return m_FilterTable
            End Get
            Set(ByVal value As DataTable)
                m_FilterTable = value
            End Set
        End Property

        Public Property LandscapeOrientation() As Boolean
            Get
                Return m_Landscape
            End Get
            Set(ByVal value As Boolean)
                m_Landscape = value
                DefaultPageSettings.Landscape = value
            End Set
        End Property

        Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)
            MyBase.OnBeginPrint(e)
            DefaultPageSettings.Landscape = m_Landscape
            m_NextRow = 0
            m_Page = 0
            m_Columns = New List(Of DataGridViewColumn)
            For Each column As DataGridViewColumn In m_Grid.Columns
                If column.Visible Then m_Columns.Add(column)
            Next
            m_Columns.Sort(Function(a, b) a.DisplayIndex.CompareTo(b.DisplayIndex))
        End Sub

        Private Function FilterLines() As List(Of String)
            Dim lines As New List(Of String)
            If m_FilterTable Is Nothing Then Return lines
            For Each row As DataRow In m_FilterTable.Rows
                Dim parts As New List(Of String)
                For Each columnName As String In New String() {"Value1", "Value2"}
                    If m_FilterTable.Columns.Contains(columnName) AndAlso Not IsDBNull(row(columnName)) Then
                        Dim text As String = CStr(row(columnName)).Trim()
                        If text.Length > 0 Then parts.Add(text)
                    End If
                Next
                Dim name As String = If(m_FilterTable.Columns.Contains("Name") AndAlso Not IsDBNull(row("Name")), CStr(row("Name")), String.Empty)
                lines.Add(name & If(parts.Count > 0, ": " & String.Join(" - ", parts.ToArray()), String.Empty))
            Next
            Return lines
        End Function

        Private Shared Function IsTotalRow(ByVal row As DataGridViewRow) As Boolean
            Dim view As DataRowView = TryCast(row.DataBoundItem, DataRowView)
            If view Is Nothing OrElse Not view.DataView.Table.Columns.Contains("IsTotal") Then Return False
            Dim value As Object = view("IsTotal")
            Return value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso Convert.ToInt32(value) = 1
        End Function

        ''' <summary>
        ''' Under Mono a printer's graphics (libgdiplus on CUPS) misplace text and leave out text drawn
        ''' in a rectangle, so there the page is drawn on a picture of 200 dots an inch, which is then
        ''' printed (and previewed) as the page; elsewhere the page is drawn on the graphics given.
        ''' </summary>
        Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            If Type.GetType("Mono.Runtime") Is Nothing Then
                DrawPage(e)
                Return
            End If
            ' (Mono gives PageBounds unturned for landscape, so the page comes from the paper size.)
            Dim paper As PaperSize = e.PageSettings.PaperSize
            Dim page As New Rectangle(0, 0, If(e.PageSettings.Landscape, paper.Height, paper.Width), If(e.PageSettings.Landscape, paper.Width, paper.Height))
            Using picture As New Bitmap(page.Width * 2, page.Height * 2)
                ' 100 dots an inch to the drawing (a unit is 1/100 inch, as on the printer), 200 on the paper
                picture.SetResolution(100, 100)
                Using pictureGraphics As Graphics = Graphics.FromImage(picture)
                    pictureGraphics.Clear(Color.White)
                    pictureGraphics.ScaleTransform(2, 2)
                    Dim onPicture As New PrintPageEventArgs(pictureGraphics, e.MarginBounds, page, e.PageSettings)
                    DrawPage(onPicture)
                    e.HasMorePages = onPicture.HasMorePages
                End Using
                ' Mono's preview pages are not turned for landscape either: there the page is shown shrunk to the width.
                Dim target As Rectangle = page
                Dim visible As RectangleF = e.Graphics.VisibleClipBounds
                If visible.Width > 0 AndAlso visible.Width < page.Width Then
                    target = New Rectangle(0, 0, CInt(visible.Width), CInt(page.Height * visible.Width / page.Width))
                    e.Graphics.DrawRectangle(Pens.Gray, 0, 0, target.Width - 1, target.Height - 1)
                End If
                e.Graphics.DrawImage(picture, target)
            End Using
        End Sub

        Private Sub DrawPage(ByVal e As PrintPageEventArgs)
            m_Page += 1
            Dim g As Graphics = e.Graphics
            Dim area As Rectangle = e.MarginBounds
            Dim y As Single = area.Top

            Using titleFont As New Font(m_Grid.Font.FontFamily, 12.0F, FontStyle.Bold),
                  cellFont As New Font(m_Grid.Font.FontFamily, 8.0F),
                  boldFont As New Font(m_Grid.Font.FontFamily, 8.0F, FontStyle.Bold),
                  headerFont As New Font(m_Grid.Font.FontFamily, 8.0F, FontStyle.Bold)

                ' title and filters on the first page only
                If m_Page = 1 Then
                    g.DrawString(m_Title, titleFont, Brushes.Black, area.Left, y)
                    Dim stamp As String = DateTime.Now.ToString("g")
                    Dim stampSize As SizeF = g.MeasureString(stamp, cellFont)
                    g.DrawString(stamp, cellFont, Brushes.Black, area.Right - stampSize.Width, y)
                    y += titleFont.GetHeight(g) + 6
                    For Each line As String In FilterLines()
                        g.DrawString(line, cellFont, Brushes.Black, area.Left, y)
                        y += cellFont.GetHeight(g) + 1
                    Next
                    y += 6
                End If

                ' column widths scaled to the page
                Dim total As Single = 0
                For Each column As DataGridViewColumn In m_Columns
                    total += Math.Max(column.Width, 20)
                Next
                Dim scale As Single = If(total > area.Width AndAlso total > 0, area.Width / total, 1.0F)
                Dim widths As New List(Of Single)
                For Each column As DataGridViewColumn In m_Columns
                    widths.Add(Math.Max(column.Width, 20) * scale)
                Next
                Dim rowHeight As Single = cellFont.GetHeight(g) + 4

                ' headers
                Dim x As Single = area.Left
                Dim headerHeight As Single = headerFont.GetHeight(g) * 2 + 4
                For i As Integer = 0 To m_Columns.Count - 1
                    Dim cell As New RectangleF(x, y, widths(i), headerHeight)
                    g.FillRectangle(Brushes.Gainsboro, cell)
                    g.DrawRectangle(Pens.Gray, cell.X, cell.Y, cell.Width, cell.Height)
                    Using format As New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter}
                        g.DrawString(m_Columns(i).HeaderText, headerFont, Brushes.Black, cell, format)
                    End Using
                    x += widths(i)
                Next
                y += headerHeight

                ' rows
                Dim footerTop As Single = area.Bottom - cellFont.GetHeight(g)
                While m_NextRow < m_Grid.Rows.Count
                    Dim row As DataGridViewRow = m_Grid.Rows(m_NextRow)
                    If Skipped(row) Then
                        m_NextRow += 1
                        Continue While
                    End If
                    If y + rowHeight > footerTop Then Exit While
                    Dim font As Font = If(IsTotalRow(row), boldFont, cellFont)
                    x = area.Left
                    For i As Integer = 0 To m_Columns.Count - 1
                        Dim cell As New RectangleF(x, y, widths(i), rowHeight)
                        g.DrawRectangle(Pens.LightGray, cell.X, cell.Y, cell.Width, cell.Height)
                        Dim value As Object = row.Cells(m_Columns(i).Index).FormattedValue
                        Dim text As String = If(value Is Nothing, String.Empty, value.ToString())
                        Using format As New StringFormat(StringFormatFlags.NoWrap) With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter}
                            format.Alignment = AlignmentOf(m_Columns(i))
                            g.DrawString(text, font, Brushes.Black, New RectangleF(cell.X + 2, cell.Y, cell.Width - 4, cell.Height), format)
                        End Using
                        x += widths(i)
                    Next
                    y += rowHeight
                    m_NextRow += 1
                End While

                ' page number
                Dim pageText As String = m_Page.ToString()
                Dim pageSize As SizeF = g.MeasureString(pageText, cellFont)
                g.DrawString(pageText, cellFont, Brushes.Black, area.Left + (area.Width - pageSize.Width) / 2, footerTop)
            End Using

            While m_NextRow < m_Grid.Rows.Count AndAlso Skipped(m_Grid.Rows(m_NextRow))
                m_NextRow += 1
            End While
            e.HasMorePages = m_NextRow < m_Grid.Rows.Count
        End Sub

        ''' <summary>
        ''' Rows not printed: the new row, hidden rows and, in a bound grid, a row bound to nothing (Mono shows
        ''' one after a view's pending new row, such as the result window's totals row).
        ''' </summary>
        Private Function Skipped(ByVal row As DataGridViewRow) As Boolean
            Return row.IsNewRow OrElse Not row.Visible OrElse (m_Grid.DataSource IsNot Nothing AndAlso row.DataBoundItem Is Nothing)
        End Function

        Private Shared Function AlignmentOf(ByVal column As DataGridViewColumn) As StringAlignment
            Select Case column.DefaultCellStyle.Alignment
                Case DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.BottomRight
                    Return StringAlignment.Far
                Case DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.BottomCenter
                    Return StringAlignment.Center
                Case Else
                    Return StringAlignment.Near
            End Select
        End Function

    End Class

End Namespace
