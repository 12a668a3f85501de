Imports Microsoft.Office.Interop
Imports Telbebex.Controls
Imports Telbebex.Resources.Dictionary
Imports Telbebex.Common
Imports Telbebex.Common.CommonModule
Imports System.IO
Imports System.Globalization
Imports System.Threading
Imports System.ComponentModel
Imports System.Drawing

''' -----------------------------------------------------------------------------
''' <summary>
''' Represents an EXCEL document.
''' </summary>
''' <remarks>
''' Reuses MS Excel instances.
''' </remarks>
''' -----------------------------------------------------------------------------
Public Class ExcelDocument : Implements IDisposable

#Region " Definitions "

#Region " Declarations "

    ''' <summary>
    ''' Set once Dispose has run, so a second call neither quits Excel nor restores the culture
    ''' again.
    ''' </summary>
    Private disposedValue As Boolean
    ''' <summary>
    ''' Thread culture captured before the switch to en-US. Dispose and the end of both print
    ''' methods restore it. It stays Nothing when the file was not found.
    ''' </summary>
    Private currentCulture As CultureInfo
    ''' <summary>
    ''' Either a running Excel instance attached through GetActiveObject or a new one. Dispose
    ''' quits it in both cases.
    ''' </summary>
    Private m_xlsApp As Excel.Application
    Private m_xlsWbk As Excel.Workbook

#End Region ' Declarations

#Region " Structures "

    ''' <summary>
    ''' Filled by GetWorkSheetInfo. FilePath holds only the file name, not its folder.
    ''' </summary>
    Public Structure ExcelDocumentsDetails
        Dim Caption As String
        Dim Description As String
        Dim Type As String
        Dim FilePath As String
        Dim Country As String
        Dim VisualStyle As TDocStyles
        Dim Author As String
    End Structure ' ExcelDocumentsDetails

    ''' <summary>
    ''' Filters file names in GetExcelDocumentDetails. Templates skips names starting with
    ''' "templateowner", OwnersOnly accepts only those, and All accepts any name.
    ''' </summary>
    Friend Enum DocumentTypeStruct
        All
        Templates
        OwnersOnly
    End Enum

#End Region ' Structures

#End Region ' Definitions

#Region " Methods "

#Region " New "

    ''' <summary>
    ''' Creates a new instnace of the ExcelDocument class.
    ''' </summary>
    ''' <param name="filePath">The path to the document which will be opened.</param>
    ''' <remarks>
    ''' Changed for email
    ''' </remarks>
    Public Sub New(ByVal filePath As String, Optional ByVal printAndSendEmail As PrintAndSendEmail = PrintAndSendEmail.Print)
        ' The constructor never throws; every failure is reported through ErrorReport. The
        ' caller may therefore receive an instance whose Excel application or workbook is
        ' Nothing.
        Try
            disposedValue = False

            If File.Exists(filePath) Then
                ' The culture is switched, and later restored, only when the file exists.
                currentCulture = Thread.CurrentThread.CurrentCulture

                ' Sets the current culture to English because of 
                ' the Dates format used in reports files.
                Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture("en-US")

                ' Try to get an existing instance of the Excel application.
                Try
                    ' GetActiveObject throws COMException when no Excel instance is registered
                    ' as running (NotImplementedException where there is no COM, as under Mono),
                    ' and a new instance is then started.
                    m_xlsApp = CType(Runtime.InteropServices.Marshal.GetActiveObject("Excel.Application"), Excel.Application)

                Catch ex As Exception
                    m_xlsApp = New Excel.ApplicationClass
                End Try
                ' Make the Excel application invisible or visible according the printin mode.
                'Invisible -if Send By Email
                'Visible -otherwise, except when exporting only
                If printAndSendEmail = PrintAndSendEmail.SendByEmail Then
                    ' SendByEmail keeps Excel hidden while exporting. ExportOnly leaves
                    ' visibility unchanged, so an attached instance keeps its current state.
                    m_xlsApp.Visible = False
                ElseIf printAndSendEmail <> PrintAndSendEmail.ExportOnly Then
                    m_xlsApp.Visible = True
                End If
                ' Open the excel workbook.
                m_xlsWbk = m_xlsApp.Workbooks.Open(filePath)
            Else
                ' m_xlsApp is still Nothing here, so this Dispose quits nothing and only marks
                ' the instance as disposed.
                ErrorReport.ShowError(New FileNotFoundException("File not found.", filePath), "Telbebex.Documents.Outputs.ExcelDocuments.New(" & filePath & ")", "")
                Call Me.Dispose()
            End If
        Catch ex As ComponentModel.Win32Exception
            ErrorReport.ShowError(ex, "Telbebex.Documents.Outputs.ExcelDocuments.New(" & filePath & ")", "")
        Catch ex As Exception
            ErrorReport.ShowError(ex, "Telbebex.Documents.Outputs.ExcelDocuments.New(" & filePath & ")", "")
        End Try
    End Sub ' New

#End Region ' New

#Region " Dispose "

    ''' <summary>
    ''' Safely releases the resources used by the current instance of 
    ''' the ExcelDocument object.
    ''' </summary>
    ''' <param name="disposing">True indicates explicit call to this method.</param>
    ''' <remarks>
    ''' Restores the thread culture and quits the Excel application.
    ''' </remarks>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' Check to see if Dispose has already been called. 
        If Not (Me.disposedValue) Then
            ' The comparison is by reference, so the saved culture is reassigned whenever the
            ' current one is a different object.
            If Not (currentCulture Is Nothing) AndAlso
                (Not (Thread.CurrentThread.CurrentCulture Is currentCulture)) Then _
                Thread.CurrentThread.CurrentCulture = currentCulture

            ' Quits the whole application, including an instance that was attached rather than
            ' started here.
            If m_xlsApp IsNot Nothing Then _
                CType(m_xlsApp, Excel._Application).Quit()
        End If
        ' Set even when nothing was released, so repeated calls do nothing.
        disposedValue = True
    End Sub ' Dispose

    ''' <summary>
    ''' Safely releases the resources used by the current instance 
    ''' of the ExcelDocument object.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Call Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub ' Dispose

#End Region ' Dispose

#Region " PrintDocument "

    ''' <summary>
    ''' Prints the current document.
    ''' </summary>
    ''' <param name="param">Parameter string from menu items.</param>
    ''' <param name="printerName">Physical name of the printer device.</param>
    ''' <param name="copies">The number of copies to be printed.</param>
    ''' <param name="exportPDFFilePath">Work instructions for exporting as PDF.</param>
    ''' <param name="printAndSendEmail">Work instructions for printing (and preview) or sending by email.</param>
    Public Sub PrintDocument(ByVal param As String, ByVal printerName As String, ByVal copies As Integer, Optional ByVal exportPDFFilePath As String = "", Optional ByRef printAndSendEmail As PrintAndSendEmail = CommonModule.PrintAndSendEmail.Print)
        ' In Visual Basic a Nothing string equals String.Empty, so both Nothing and "" skip
        ' the macro. The inner check filters out whitespace-only values. Errors from
        ' PassParameter, for example when the workbook has no such macro, are ignored and
        ' printing continues.
        If (Not (param = String.Empty)) Then
            Try
                If (Not (String.IsNullOrEmpty(param.Trim))) Then

                    'Call the macros for refresh data
                    CType(CType(m_xlsApp, Excel._Application).ActiveWorkbook, Excel._Workbook).Application.Run("PassParameter", param)
                End If
            Catch exc As Exception

                'Ignores
            End Try
        End If

        'Changed for email
        If printAndSendEmail = PrintAndSendEmail.Print OrElse printAndSendEmail = PrintAndSendEmail.PrintAndSendByEmail Then

            ' Prints the opened workbook, the same one the PDF export below uses. Missing From
            ' and To values print all pages. This call is
            ' outside any Try, so a failure propagates before the culture is restored.
            CType(m_xlsWbk, Excel._Workbook).PrintOut(System.Reflection.Missing.Value, _
                                                           System.Reflection.Missing.Value, _
                                                           copies, _
                                                           System.Reflection.Missing.Value, _
                                                           printerName)
        End If

        'Send Email
        Try
            ' Exceptions in the e-mail branch are shown on the status bar and swallowed.
            ' PrintPreviewExcelDocument rethrows them instead.
            If (printAndSendEmail = PrintAndSendEmail.SendByEmail) OrElse
            (printAndSendEmail = PrintAndSendEmail.PrintAndSendByEmail) Then
                'Save the file as PDF

                If (Not (String.IsNullOrEmpty(exportPDFFilePath))) Then

                    ' Exports only when a path is given. The read below still opens
                    ' exportPDFFilePath, so an empty path ends in the catch.
                    CType(m_xlsWbk, Excel._Workbook).ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, exportPDFFilePath, _
                                                                                  Excel.XlFixedFormatQuality.xlQualityMinimum, _
                                                                                  OpenAfterPublish:=False)
                End If
                ' Nothing is printed in SendByEmail, so Excel is quit as soon as the PDF
                ' exists. PrintAndSendByEmail leaves it running.
                If printAndSendEmail = PrintAndSendEmail.SendByEmail Then
                    CType(m_xlsApp, Excel._Application).Quit()
                End If
                Dim FileReader As BinaryReader
                Dim bytFileBLOBData() As Byte
                ' The whole PDF is loaded into memory before the file is deleted, so the
                ' attachment no longer depends on the temporary file.
                FileReader = New BinaryReader(File.OpenRead(exportPDFFilePath))
                bytFileBLOBData = FileReader.ReadBytes(FileReader.BaseStream.Length)
                FileReader.Close()
                File.Delete(exportPDFFilePath)

                ' The queue receives a clone and EmailProperties is then replaced, so later
                ' changes to the shared fields do not reach the queued message.
                EmailProperties.AttachmentStream = New MemoryStream(bytFileBLOBData, 0, bytFileBLOBData.Length)
                EmailProperties.AttachmentStream.Write(bytFileBLOBData, 0, bytFileBLOBData.Length)
                ' Create a copy of the current email and enqueue it.
                CommonModule.EmailQueue.Enqueue(EmailProperties.Clone())
                ' Create a new instance of the EmailProperties class.
                EmailProperties = New EmailFields
                ' Send the messages on a separate thread.
                Threading.ThreadPool.QueueUserWorkItem(AddressOf Email.SendMailTask)
                ' Called only after the message is queued. The send itself runs on a
                ' thread-pool thread and is not awaited here.
                PrintCenter.EmailHasBeenSent(printAndSendEmail)
            End If
        Catch ex As Exception
            If printAndSendEmail = PrintAndSendEmail.PrintAndSendByEmail OrElse
                printAndSendEmail = PrintAndSendEmail.SendByEmail Then
                ' Inform the user the the email could not be placed into the queue
                SetMDITempStatusWithColor(
                  String.Format(GetResource("strErrorEmailSend"), EmailProperties.AttachmentFileName),
                  Color.Red)
            End If
        End Try

        ' Restored here even though the instance stays usable. A later print on it runs under
        ' the original culture, not en-US.
        If Not (currentCulture Is Nothing) Then _
            Thread.CurrentThread.CurrentCulture = currentCulture
    End Sub

#End Region ' PrintDocument

#Region " PrintPreviewExcelDocument "

    ''' <summary>
    ''' Prints the current document.
    ''' </summary>
    ''' <param name="param">Parameter string from menu items.</param>
    ''' <param name="printTable">DataTable with settings for printing xlsClient forms.</param>
    ''' <param name="exportPDFFilePath">Work instructions for exporting as PDF.</param>
    ''' <param name="printAndSendEmail">Work instructions for printing (and preview), sending by email or 
    ''' printing (and preview) and sending by Email</param>
    ''' <remarks>
    ''' Changed for email.
    ''' </remarks>
    Public Sub PrintPreviewExcelDocument(ByVal param As String, Optional ByVal printTable As DataTable = Nothing, Optional ByVal exportPDFFilePath As String = "", Optional ByRef printAndSendEmail As PrintAndSendEmail = CommonModule.PrintAndSendEmail.Print)

        'Call the macros for refresh data
        Try
            ' param.Trim throws on Nothing. The exception is ignored, so Nothing skips the
            ' macro just like an empty string.
            If (Not (String.IsNullOrEmpty(param.Trim))) Then
                CType(CType(m_xlsApp, Excel._Application).ActiveWorkbook, Excel._Workbook).Application.Run("PassParameter", param)
            End If
        Catch exc As Exception

            'Ignores
        End Try

        ' This method performs no PrintOut itself. Errors are reported and rethrown, and the
        ' Finally restores the culture on every path.
        Try
            ' Changed for email
            ' if the method is to print 
            If printTable IsNot Nothing _
            AndAlso Not ContainsSheet("PrintSettings") Then
                ' The settings sheet is added only when the workbook has none, so printTable
                ' is ignored if PrintSettings already exists. Sheets.Add inserts the sheet
                ' into the active workbook.
                Dim xlsPrinterWorksheet As Excel.Worksheet = CType(CType(m_xlsApp, Excel._Application).Sheets.Add, Excel.Worksheet)
                xlsPrinterWorksheet.Name = "PrintSettings"
                Dim settingRanges As Excel.Range = xlsPrinterWorksheet.Cells
                With printTable
                    ' Sheet row i takes DataTable row i - 1 because Excel cells are 1-based;
                    ' row 0 of printTable fills A1 with Path and B1 with Copies. An empty
                    ' table leaves a blank hidden sheet. A DBNull value fails the String
                    ' conversion and is rethrown below.
                    For i As Integer = 1 To .Rows.Count
                        settingRanges.Item(i, 1) = CType(.Rows(i - 1)("Path"), String)
                        settingRanges.Item(i, 2) = CType(.Rows(i - 1)("Copies"), String)

                    Next

                    ' hide settings` worksheet
                    xlsPrinterWorksheet.Visible = Excel.XlSheetVisibility.xlSheetHidden
                End With

            End If

            'if the method is to send email
            If (printAndSendEmail = PrintAndSendEmail.SendByEmail) OrElse
                    (printAndSendEmail = PrintAndSendEmail.PrintAndSendByEmail) Then

                'Save the file as PDF
                If (Not (String.IsNullOrEmpty(exportPDFFilePath))) Then
                    ' As in PrintDocument, an empty path skips the export, but the read below
                    ' still needs the file.
                    CType(m_xlsWbk, Excel._Workbook).ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, exportPDFFilePath, _
                                                                                  Excel.XlFixedFormatQuality.xlQualityMinimum, _
                                                                                  OpenAfterPublish:=False)

                End If


                ' Only SendByEmail quits Excel here; PrintAndSendByEmail leaves it open.
                If printAndSendEmail = PrintAndSendEmail.SendByEmail Then
                    CType(m_xlsApp, Excel._Application).Quit()
                End If
                ' Read the file for adding as attachment in the email
                Dim FileReader As BinaryReader
                Dim bytFileBLOBData() As Byte
                FileReader = New BinaryReader(File.OpenRead(exportPDFFilePath))
                bytFileBLOBData = FileReader.ReadBytes(FileReader.BaseStream.Length)
                FileReader.Close()
                File.Delete(exportPDFFilePath)

                ' The attachment comes from memory because the PDF was deleted just above.
                EmailProperties.AttachmentStream = New MemoryStream(bytFileBLOBData, 0, bytFileBLOBData.Length)
                EmailProperties.AttachmentStream.Write(bytFileBLOBData, 0, bytFileBLOBData.Length)
                ' Create a copy of the current email and enqueue it.
                CommonModule.EmailQueue.Enqueue(EmailProperties.Clone())
                ' Create a new instance of the EmailProperties class.
                EmailProperties = New EmailFields
                ' Send the messages on a separate thread.
                Threading.ThreadPool.QueueUserWorkItem(AddressOf Email.SendMailTask)
                PrintCenter.EmailHasBeenSent(printAndSendEmail)

            End If

        Catch ex As Exception
            If printAndSendEmail = PrintAndSendEmail.PrintAndSendByEmail OrElse _
                printAndSendEmail = PrintAndSendEmail.SendByEmail Then
                SetMDITempStatusWithColor(
                              String.Format(GetResource("strErrorEmailSend"), EmailProperties.AttachmentFileName),
                              Color.Red)
            End If

            ' Rethrown after the status message, so callers of this method must handle e-mail
            ' failures, unlike callers of PrintDocument.
            Throw
        Finally
            If Not (currentCulture Is Nothing) Then _
               Thread.CurrentThread.CurrentCulture = currentCulture
        End Try
    End Sub

#End Region ' PrintPreviewExcelDocument

#Region " GetExcelDocumentDetails "

    ''' <summary>
    ''' Gets the document details.
    ''' </summary>
    ''' <param name="filePath">The path to the document file.</param>
    ''' <param name="documentType">The document type.</param>
    ''' <returns>Returns ExcelDocumentsDetails structure.</returns>
    Friend Shared Function GetExcelDocumentDetails(ByVal filePath As String, Optional ByVal documentType As DocumentTypeStruct = DocumentTypeStruct.All) As ExcelDocumentsDetails
        ' Every early return still yields empty text fields, but Author stays Nothing unless a
        ' sheet is read. FilePath is set only at the end.
        Dim details As New ExcelDocumentsDetails
        Dim samplesFolder As String = String.Empty
        Dim fileNamePart As String = "template"
        Dim fileName As String = IO.Path.GetFileName(filePath)

        details.Caption = String.Empty
        details.Caption = String.Empty
        details.Country = String.Empty
        details.Description = String.Empty
        details.FilePath = String.Empty
        details.Type = String.Empty
        details.VisualStyle = TDocStyles.DDefault

        ' StartsWith is case-sensitive here, so "TemplateOwner..." counts as a plain template.
        Select Case documentType
            Case DocumentTypeStruct.Templates
                fileNamePart = "template"
                If fileName.StartsWith("templateowner") Then Return details

            Case DocumentTypeStruct.OwnersOnly
                fileNamePart = "templateowner"
                If Not fileName.StartsWith("templateowner") Then Return details

            Case DocumentTypeStruct.All
                fileNamePart = ""

        End Select

        ' The name is lower-cased, so ".XLS" matches. Names ending in ".xlsx" do not.
        If Not fileName.ToLower.EndsWith("xls") Then Return details

        ' Names no longer than the prefix plus three characters are not opened and only
        ' receive FilePath.
        If fileName.Length > fileNamePart.Length + 3 Then

            ' The caption comes from the sheet name when the file name lacks the prefix or has
            ' "loc" three characters after it. For prefix "template", "template01_loc.xls" has
            ' "loc" at index 11. With All the prefix is empty, so only "loc" at index 3
            ' decides.
            If Not IO.Path.GetFileName(fileName).StartsWith(fileNamePart) _
              OrElse (fileName.Length >= fileNamePart.Length + 6 AndAlso fileName.Substring(fileNamePart.Length + 3, 3) = "loc") Then
                details = GetWorkSheetInfo(filePath, False)
            Else
                details = GetWorkSheetInfo(filePath, True)
            End If

        End If
        ' Only the file name is stored, so callers must add the folder to open the file again.
        details.FilePath = fileName
        Return details
    End Function

    ''' <summary>
    ''' Collects the general information about the specified xls file.
    ''' </summary>
    ''' <param name="filename">The path of the file to be processed.</param>
    ''' <param name="isTemplate">Indicates whether the caption is read from the template cell.</param>
    ''' <returns>Returns the details read from the first worksheet in the file.</returns>
    Friend Shared Function GetWorkSheetInfo(ByVal filename As String, ByVal isTemplate As Boolean) As ExcelDocumentsDetails
        Dim details As New ExcelDocumentsDetails
        ' xlsgen reads the file without Excel, so listing templates does not touch m_xlsApp.
        Dim xlsEngine As New xlsgen.CoXlsEngineClass
        Dim xlsWorkbook As xlsgen.IXlsWorkbook = Nothing
        Dim _missing As New Object

        details.Caption = String.Empty
        Try
            If File.Exists(filename) Then

                xlsWorkbook = xlsEngine.OpenInMemory(filename, _missing, xlsgen.enumExcelTargetVersion.tvExcel97)
                ' A workbook without worksheets returns only an empty Caption, and the other
                ' fields stay Nothing.
                If xlsWorkbook.WorksheetCount > 0 Then

                    If isTemplate Then
                        ' Fixed layout: cells (4, 26) to (8, 26) of the first worksheet hold
                        ' caption, type, description, country and author. Non-templates take
                        ' their caption from the sheet name instead.
                        details.Caption = xlsWorkbook.WorksheetByIndex(1).Label(4, 26)
                    Else
                        details.Caption = xlsWorkbook.WorksheetByIndex(1).Name
                    End If

                    details.Type = xlsWorkbook.WorksheetByIndex(1).Label(5, 26)
                    details.Description = xlsWorkbook.WorksheetByIndex(1).Label(6, 26)
                    details.Country = xlsWorkbook.WorksheetByIndex(1).Label(7, 26)
                    details.Author = xlsWorkbook.WorksheetByIndex(1).Label(8, 26)
                    details.VisualStyle = TDocStyles.DDefault
                End If

            End If
        Catch exc1 As FileNotFoundException
            ' Errors are shown but not rethrown, so the caller gets whatever fields were read
            ' before the failure.
            ErrorReport.ShowError(exc1, "Telbebex.Documents.Outputs.ExcelDocuments.GetWorkSheetInfo()", "")
        Catch exc As Exception
            ErrorReport.ShowError(exc, "Telbebex.Documents.Outputs.ExcelDocuments.GetWorkSheetInfo()", "")
        Finally
            ' Closed in Finally so a failed read does not leave the workbook open in the
            ' engine.
            If xlsWorkbook IsNot Nothing Then xlsWorkbook.Close()

            xlsWorkbook = Nothing
            xlsEngine = Nothing
        End Try
        Return details
    End Function

#End Region ' GetExcelDocumentDetails

#Region " ContainsSheet "

    ''' <summary>
    ''' Verifies the existence a worksheet by name. 
    ''' </summary>
    ''' <param name="name">The name of the worksheet to be verified.</param>
    ''' <returns>Return true if the worksheet exists and false - if not.</returns>
    Private Function ContainsSheet(ByVal name As String) As Boolean
        ' Without an open workbook the sheet is reported as missing, which makes
        ' PrintPreviewExcelDocument try to add it.
        If Not (m_xlsWbk Is Nothing) Then
            For Each sheet As Excel.Worksheet In CType(m_xlsWbk, Excel._Workbook).Sheets
                If sheet.Name = name Then Return True
            Next

        End If
        Return False
    End Function

#End Region ' ContainsSheet

#End Region ' Methods

End Class ' ExcelDocument
