' Stand-in for the Excel host program (Microsoft.Office.Interop.Excel): not available here. Workbooks are opened and
' saved through NuGet NPOI; macros are not run; PrintOut prints and ExportAsFixedFormat writes a PDF of the visible
' sheets' cell values as plain text.
Imports System.IO
Imports NPOI.SS.UserModel
Imports StandIns

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlFixedFormatType
        xlTypePDF
    End Enum

    Public Enum XlFixedFormatQuality
        xlQualityMinimum
    End Enum

    Public Enum XlSheetVisibility
        xlSheetVisible
        xlSheetHidden
    End Enum

    Public Class _Application
        ''' <summary>
        ''' This value is only stored, since there is no Excel window to show or hide.
        ''' </summary>
        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As New Workbooks(Me)
        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                ' The most recently opened workbook that is still open stands in for the active
                ' one, whereas Excel follows whichever workbook window is in front.
                Return Workbooks.LastOpened
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return ActiveWorkbook.Sheets
            End Get
        End Property

        ''' <summary>No macro can run here.</summary>
        Public Function Run(ByVal macro As Object, ParamArray args() As Object) As Object
            Return Nothing
        End Function

        ''' <summary>Closes every workbook without saving.</summary>
        Public Sub Quit()
            Workbooks.CloseAll()
        End Sub
    End Class

    Public Class Application
        Inherits _Application
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Private ReadOnly m_app As _Application
        Private ReadOnly m_books As New List(Of Workbook)

        Friend Sub New(ByVal app As _Application)
            m_app = app
        End Sub

        Public Function Open(ByVal filename As String) As Workbook
            Dim book As New Workbook(m_app, filename)
            m_books.Add(book)
            Return book
        End Function

        ''' <summary>Workbook by 1-based index.</summary>
        Default Public ReadOnly Property Item(ByVal index As Object) As Workbook
            Get
                ' Only a number works here, because a workbook name, which Excel also accepts as
                ' the index, fails in CInt.
                Return m_books(CInt(index) - 1)
            End Get
        End Property

        Friend ReadOnly Property LastOpened As Workbook
            Get
                Return m_books.LastOrDefault()
            End Get
        End Property

        Friend Sub Remove(ByVal book As Workbook)
            m_books.Remove(book)
        End Sub

        Friend Sub CloseAll()
            For Each book As Workbook In m_books.ToArray()
                book.Close(False)
            Next
        End Sub
    End Class

    Public Class _Workbook
        Private ReadOnly m_app As _Application
        Private ReadOnly m_path As String

        Friend Sub New(ByVal app As _Application, ByVal filename As String)
            m_app = app
            m_path = Path.GetFullPath(filename)
            Book = NpoiBooks.OpenBook(m_path)
        End Sub

        Friend ReadOnly Property Book As IWorkbook

        Public ReadOnly Property Name As String
            Get
                Return Path.GetFileName(m_path)
            End Get
        End Property

        Public ReadOnly Property Application As _Application
            Get
                Return m_app
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return Sheets
            End Get
        End Property

        ''' <summary>
        ''' Prints the visible sheets' cell values as text on ActivePrinter (the default printer when empty) when that
        ''' printer is installed; From, To and Preview are not used.
        ''' </summary>
        Public Sub PrintOut(Optional ByVal From As Object = Nothing, Optional ByVal [To] As Object = Nothing, Optional ByVal Copies As Object = Nothing,
                            Optional ByVal Preview As Object = Nothing, Optional ByVal ActivePrinter As Object = Nothing)
            Dim printer As String = TryCast(ActivePrinter, String)
            Dim count As Integer = If(IsNumeric(Copies), CInt(Copies), 1)
            Dim installed As IEnumerable(Of String) = System.Drawing.Printing.PrinterSettings.InstalledPrinters.Cast(Of String)()
            If If(String.IsNullOrEmpty(printer), installed.Any(), installed.Contains(printer)) Then
                PlainOutput.PrintLines(Name, NpoiBooks.BookLines(Book), printer, count)
            End If
        End Sub

        ''' <summary>Writes a PDF of the visible sheets' cell values (plain text lines).</summary>
        Public Sub ExportAsFixedFormat(ByVal Type As XlFixedFormatType, Optional ByVal Filename As Object = Nothing, Optional ByVal Quality As Object = Nothing,
                                       Optional ByVal IncludeDocProperties As Object = Nothing, Optional ByVal IgnorePrintAreas As Object = Nothing,
                                       Optional ByVal From As Object = Nothing, Optional ByVal [To] As Object = Nothing, Optional ByVal OpenAfterPublish As Object = Nothing)
            File.WriteAllBytes(CStr(Filename), PlainOutput.PdfBytes(NpoiBooks.BookLines(Book)))
        End Sub

        ''' <summary>Saves to the file it was opened from when SaveChanges is True.</summary>
        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
            ' When SaveChanges is omitted, the workbook closes without saving, where Excel would
            ' ask the user about unsaved changes.
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then NpoiBooks.SaveBook(Book, m_path)
            m_app.Workbooks.Remove(CType(Me, Workbook))
        End Sub
    End Class

    Public Class Workbook
        Inherits _Workbook

        Friend Sub New(ByVal app As _Application, ByVal filename As String)
            MyBase.New(app, filename)
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable

        Private ReadOnly m_workbook As _Workbook

        Friend Sub New(ByVal workbook As _Workbook)
            m_workbook = workbook
        End Sub

        ''' <summary>Worksheet by 1-based index.</summary>
        Default Public ReadOnly Property Item(ByVal index As Object) As Worksheet
            Get
                ' A sheet name, which Excel accepts here just as it does for Workbooks, fails in
                ' CInt in this stub.
                Return New Worksheet(m_workbook, m_workbook.Book.GetSheetAt(CInt(index) - 1))
            End Get
        End Property

        ''' <summary>Adds an empty sheet at the end.</summary>
        Public Function Add() As Worksheet
            ' When Excel adds a sheet without Before or After, it puts the sheet before the active
            ' sheet, not at the end.
            Dim book As IWorkbook = m_workbook.Book
            Return New Worksheet(m_workbook, book.CreateSheet(NpoiBooks.SheetName(book, "Sheet" & (book.NumberOfSheets + 1))))
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Enumerable.Range(1, m_workbook.Book.NumberOfSheets).Select(Function(i) Item(i)).GetEnumerator()
        End Function
    End Class

    Public Class Worksheet
        Private ReadOnly m_workbook As _Workbook
        Private ReadOnly m_sheet As ISheet

        Friend Sub New(ByVal workbook As _Workbook, ByVal sheet As ISheet)
            m_workbook = workbook
            m_sheet = sheet
        End Sub

        Private ReadOnly Property Index As Integer
            Get
                Return m_workbook.Book.GetSheetIndex(m_sheet)
            End Get
        End Property

        Public Property Name As String
            Get
                Return m_sheet.SheetName
            End Get
            Set(ByVal value As String)
                m_workbook.Book.SetSheetName(Index, value)
            End Set
        End Property

        Public WriteOnly Property Visible As XlSheetVisibility
            Set(ByVal value As XlSheetVisibility)
                m_workbook.Book.SetSheetHidden(Index, If(value = XlSheetVisibility.xlSheetVisible, SheetState.Visible, SheetState.Hidden))
            End Set
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(m_sheet)
            End Get
        End Property

        ''' <summary>Copies the sheet's values before or after a sheet of the same or another open workbook.</summary>
        Public Sub Copy(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing)
            ' When neither Before nor After is given, Excel copies the sheet into a new workbook,
            ' but this stub needs one of them as the anchor sheet.
            Dim anchor As Worksheet = CType(If(After, Before), Worksheet)
            Dim book As IWorkbook = anchor.m_workbook.Book
            Dim copy As ISheet = book.CreateSheet(NpoiBooks.SheetName(book, Name))
            NpoiBooks.CopySheet(m_sheet, copy)
            book.SetSheetOrder(copy.SheetName, anchor.Index + If(After IsNot Nothing, 1, 0))
        End Sub
    End Class

    Public Class Range
        Private ReadOnly m_sheet As ISheet

        Friend Sub New(ByVal sheet As ISheet)
            m_sheet = sheet
        End Sub

        ''' <summary>Cell by 1-based row and column.</summary>
        Default Public Property Item(ByVal row As Object, ByVal column As Object) As Object
            Get
                Dim r As IRow = m_sheet.GetRow(CInt(row) - 1)
                ' Reading gives the cell's formatted text as a String, and an empty string for a
                ' missing row or cell, where Excel gives a Range whose Value is typed.
                Return If(r Is Nothing, "", NpoiBooks.CellText(r.GetCell(CInt(column) - 1)))
            End Get
            Set(ByVal value As Object)
                NpoiBooks.SetValue(NpoiBooks.GetCell(m_sheet, CInt(row) - 1, CInt(column) - 1), value)
            End Set
        End Property
    End Class

End Namespace
