' Shared helpers of the Documents tests: one sale with its invoice and payments and an advance payment (IDs 95xx,
' April 2031) put into the test database by each test and taken out again, and the folders the print centre uses
' (program folder with the templates, application data, serialization) made fresh in the temp folder.
Imports System.IO
Imports Telbebex.Common
Imports Telbebex.Controls

Public NotInheritable Class DocumentsData
    Implements IDisposable

    ''' <summary>The sale's document number and its invoice number.</summary>
    Public Const SaleAcct As Integer = 9501
    Public Const InvoiceNumber As String = "0000009501"
    Public Const AdvanceAcct As Integer = 9502

    Private Const Rows As String =
        "INSERT INTO goods (ID, Code, Name, Name2, Measure1, PriceIn, PriceOut1, PriceOut2, TaxGroup, GroupID) VALUES" &
        " (9501, 'D001', 'Doc Apples', 'Doc Apples', 'kg', 1.5, 2.5, 2.4, 1, 1), (9502, 'D002', 'Doc Pears', 'Doc Pears', 'kg', 2, 3, 2.9, 1, 1);" & vbLf &
        "INSERT INTO partners (ID, Code, Company, Company2, MOL, City, Address, TaxNo, Bulstat, Email, GroupID) VALUES" &
        " (9501, 'DP1', 'Doc Client Ltd', 'Doc Client Ltd', 'Maria Ivanova', 'Plovdiv', '5 Main St', 'BG950000001', '950000001', 'client@example.com', 1);" & vbLf &
        "INSERT INTO operations (OperType, Acct, GoodID, Qtty, Sign, PriceIn, PriceOut, VATIn, VATOut, PartnerID, ObjectID, OperatorID, UserID, `Date`, Lot, LotID, SrcDocID, Note) VALUES" &
        " (2, 9501, 9501, 4, -1, 1.5, 2.5, 0.3, 0.5, 9501, 1, 1, 1, '2031-04-02', '', 0, 0, 'Doc sale')," &
        " (2, 9501, 9502, 2, -1, 2, 3, 0.4, 0.6, 9501, 1, 1, 1, '2031-04-02', '', 0, 0, 'Doc sale')," &
        " (36, 9502, 0, 0, 0, 0, 0, 0, 0, 9501, 1, 1, 1, '2031-04-03', '', 0, 0, NULL);" & vbLf &
        "INSERT INTO documents (OperType, Acct, InvoiceNumber, InvoiceDate, DocumentType, TaxDate, PaymentType, Recipient, Provider, Place) VALUES" &
        " (2, 9501, '0000009501', '2031-04-02', 0, '2031-04-02', 1, 'Maria Ivanova', 'Administrator', 'Sofia');" & vbLf &
        "INSERT INTO payments (Acct, OperType, PartnerID, Qtty, Mode, Sign, `Date`, UserID, ObjectID, Type, EndDate) VALUES" &
        " (9501, 2, 9501, 19.2, -1, 1, '2031-04-02', 1, 1, 1, '2031-04-12'), (9501, 2, 9501, 10, 1, 1, '2031-04-02', 1, 1, 1, '2031-04-12')," &
        " (9502, 36, 9501, 50, 1, 1, '2031-04-03', 1, 1, 1, NULL);" & vbLf &
        "INSERT INTO store (ObjectID, GoodID, Qtty, Price) VALUES (1, 9501, 7, 1.5), (1, 9502, 3, 2)"

    Private Const Cleanup As String =
        "DELETE FROM operations WHERE Acct IN (9501, 9502);" & vbLf &
        "DELETE FROM documents WHERE Acct IN (9501, 9502);" & vbLf &
        "DELETE FROM payments WHERE Acct IN (9501, 9502);" & vbLf &
        "DELETE FROM store WHERE GoodID IN (9501, 9502);" & vbLf &
        "DELETE FROM goods WHERE ID IN (9501, 9502);" & vbLf &
        "DELETE FROM partners WHERE ID = 9501;" & vbLf &
        "DELETE FROM configuration WHERE `Key` IN ('PrintController', 'PrintPreview')"

    Public ReadOnly Db As Telbebex.Data.Database
    Public ReadOnly Config As Telbebex.Setup.Configuration
    ''' <summary>The program folder: Documents (the shipped templates) and Templates (an Excel template Sale.xls).</summary>
    Public ReadOnly AppFolder As String
    Public ReadOnly DataFolder As String

    Private ReadOnly m_savedDataPath As String = CommonModule.ApplicationDataPath
    Private ReadOnly m_savedStateFolder As String = Serialization.SerializationFolder
    Private ReadOnly m_savedConfig As Telbebex.Setup.Configuration = Telbebex.Setup.Config.Current

    Public Sub New()
        MIMessageBox.Interactive = False
        Db = TestDb.Open()
        Run(Cleanup)
        Run(Rows)
        Config = New Telbebex.Setup.Configuration(Db)
        Config.ActiveUserID = 1
        Config.Country = CommonModule.TCountry.Bulgaria
        Telbebex.Setup.Config.Current = Config
        Dim root As String = Path.Combine(Path.GetTempPath(), "telbebex-documents-" & Guid.NewGuid().ToString("N"))
        AppFolder = Path.Combine(root, "app")
        DataFolder = Path.Combine(root, "data")
        Directory.CreateDirectory(Path.Combine(AppFolder, "Documents"))
        For Each template As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Documents"), "*.rpt")
            File.Copy(template, Path.Combine(AppFolder, "Documents", Path.GetFileName(template)))
        Next
        Directory.CreateDirectory(Path.Combine(AppFolder, "Templates"))
        ' The catalogue reads a template's caption, group, description, country and author from cells Z4:Z8.
        Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook()
        Dim sheet As NPOI.SS.UserModel.ISheet = book.CreateSheet("Sale")
        sheet.CreateRow(0).CreateCell(0).SetCellValue("Filled by the template's macro")
        For Each cell In {({"3", "Sale template"}), ({"4", "Sales"}), ({"5", "A sale filled by its macro"}), ({"7", "Telbebex"})}
            sheet.CreateRow(CInt(cell(0))).CreateCell(25).SetCellValue(cell(1))
        Next
        Using stream As FileStream = File.Create(Path.Combine(AppFolder, "Templates", "Sale.xls"))
            book.Write(stream)
        End Using
        Config.ApplicationPath = AppFolder
        CommonModule.ApplicationDataPath = DataFolder
        Serialization.SerializationFolder = Path.Combine(DataFolder, "State")
        ErrorReport.LastError = Nothing
    End Sub

    Private Sub Run(ByVal statements As String)
        For Each statement As String In statements.Split({";" & vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Db.ExecuteNonQuery(statement)
        Next
    End Sub

    ''' <summary>
    ''' An external program: a script writing each of its arguments in brackets on one line of log.
    ''' </summary>
    Public Function ExternalProgram(ByVal log As String) As String
        Dim script As String = Path.Combine(AppFolder, "print-document.sh")
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "for a in ""$@""; do printf '[%s]' ""$a""; done >> '" & log & "'" & vbLf & "echo >> '" & log & "'" & vbLf)
        Process.Start(New ProcessStartInfo("chmod", "+x """ & script & """") With {.UseShellExecute = False}).WaitForExit()
        Return script
    End Function

    ''' <summary>The text of a file once it holds a line (an external program runs on its own).</summary>
    Public Shared Function WaitForLine(ByVal file As String) As String
        Dim started As Date = Date.Now
        Do While (Date.Now - started).TotalSeconds < 20
            If IO.File.Exists(file) AndAlso IO.File.ReadAllText(file).Contains(vbLf) Then Return IO.File.ReadAllText(file)
            Threading.Thread.Sleep(100)
        Loop
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Run(Cleanup)
        CommonModule.ApplicationDataPath = m_savedDataPath
        Serialization.SerializationFolder = m_savedStateFolder
        Telbebex.Setup.Config.Current = m_savedConfig
        Try
            Directory.Delete(Path.GetDirectoryName(AppFolder), True)
        Catch ex As IOException
        End Try
    End Sub
End Class

''' <summary>
''' Answers the windows a test opens modally: every 50 ms each newly shown window is handed to the answer (which
''' reads and closes it; posted to the window, so a window the answer opens in turn is answered too); gives up after
''' a minute, closing what is open, so no test waits for a user.
''' </summary>
Public NotInheritable Class DocumentsDialogs
    Implements IDisposable

    ''' <summary>What was seen: the window's type name and caption, and a Crystal viewer's text when there is one.</summary>
    Public ReadOnly Seen As New List(Of String)

    Private ReadOnly m_timer As New Timer With {.Interval = 50}
    Private ReadOnly m_answer As Action(Of Form)
    Private ReadOnly m_started As Date = Date.Now
    Private ReadOnly m_answered As New HashSet(Of Form)

    Public Sub New(Optional ByVal answer As Action(Of Form) = Nothing)
        m_answer = answer
        AddHandler m_timer.Tick, AddressOf Tick
        m_timer.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not open.Visible Then Continue For
            If (Date.Now - m_started).TotalSeconds > 60 Then
                open.Close()
                Continue For
            End If
            If Not m_answered.Add(open) Then Continue For
            Dim viewer As Control() = open.Controls.Find("MiCrystalViewer1", True)
            Seen.Add(open.GetType().Name & ": " & open.Text & If(viewer.Length > 0, vbLf & CType(viewer(0), MICrystalViewer).ReportText, ""))
            Dim window As Form = open
            open.BeginInvoke(New MethodInvoker(Sub()
                                                   If m_answer IsNot Nothing Then m_answer(window)
                                                   If window.Visible Then window.Close()
                                               End Sub))
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_timer.Stop()
        m_timer.Dispose()
    End Sub
End Class
