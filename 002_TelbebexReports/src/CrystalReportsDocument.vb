' Wraps a Crystal Reports file so the application can load it, fill it with data and parameters,
' translate and reformat its text and number fields, and then print it, export it or read metadata
' from it. The three-argument constructor runs the full pipeline in a fixed order: load the file,
' apply logon info when the database type is Excel, bind the DataSet, fill parameters, then
' rewrite resources. The one-argument constructor only loads the file and leaves the DataSet and
' configuration as Nothing. Members that read m_config need the three-argument constructor.
' Dispose releases the engine document, which every other instance method reads.
Imports System.IO
Imports Telbebex.Common
Imports Telbebex.Common.CommonModule
Imports Telbebex.Controls
Imports Telbebex.Resources
Imports Telbebex.Setup

''' <summary>
''' Crystal Document
''' </summary>
Public Class CrystalReportsDocument
    Implements IDisposable

    ''' <summary>
    ''' Report metadata read by GetCrystalDocumentDetails from text objects in the first report
    ''' section, matched by object name.
    ''' </summary>
    Structure CrystalDocumentsDetails
        Dim Caption As String
        Dim Description As String
        Dim Type As String
        Dim FilePath As String
        Dim Country As String
        ''' <summary>
        ''' Filled from the "ReportStyle" text object with CType, so that text must hold the enum's
        ''' numeric value; an empty text gives dsNone.
        ''' </summary>
        Dim VisualStyle As TDocStyles
        Dim Author As String
    End Structure

    ''' <summary>
    ''' Kept as passed to the constructor, and used both to load the file and as the last part of
    ''' GetFullFilePath; when it is rooted, Path.Combine returns it unchanged.
    ''' </summary>
    Private m_filePath As String
    ''' <summary>
    ''' Stays Nothing with the one-argument constructor, and SetParameters then does nothing.
    ''' </summary>
    Private m_dsSource As DataSet
    Private m_document As CrystalDecisions.CrystalReports.Engine.ReportDocument
    ''' <summary>
    ''' Stays Nothing with the one-argument constructor; SetParameters, ParseResources and
    ''' GetFullFilePath read it.
    ''' </summary>
    Private m_config As Configuration

    ''' <summary>
    ''' Setting this replaces the held document without closing the previous one; Dispose only
    ''' releases whatever is held when it runs.
    ''' </summary>
    Public Property ReportDocument() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Get
            Return m_document
        End Get
        Set(ByVal value As CrystalDecisions.CrystalReports.Engine.ReportDocument)
            m_document = value
        End Set
    End Property

    Public ReadOnly Property Config() As Configuration
        Get
            Return m_config
        End Get
    End Property

    ''' <summary>
    ''' Only loads the report: no data source, parameters or resource translation are applied. A
    ''' missing file throws before Load is tried.
    ''' </summary>
    Public Sub New(ByVal filePath As String)
        m_filePath = filePath
        m_dsSource = Nothing
        m_config = Nothing
        m_document = New CrystalDecisions.CrystalReports.Engine.ReportDocument()

        If File.Exists(filePath) Then
            Busy(True)

            m_document.Load(filePath)

            Busy(False)
        Else
            Throw New Exception("Document '" + filePath + "' does not exist.")
        End If
    End Sub

    ''' <summary>
    ''' Runs the whole preparation pipeline; callers receive a document that already has data bound,
    ''' parameters set and text translated.
    ''' </summary>
    Public Sub New(ByVal filePath As String, _
                   ByVal sourceDataSet As DataSet, _
                   ByVal config As Configuration)
        m_filePath = filePath
        m_dsSource = sourceDataSet
        m_document = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
        m_config = config

        ' Checked before Busy(True), so a missing file throws without entering the busy state.
        If Not File.Exists(filePath) Then
            Throw New Exception("Document '" + filePath + "' do not exists.")
        End If
        Busy(True)

        ' When loading fails with a Crystal Reports exception, the report is copied to a randomly
        ' named file in the temp folder and that copy is loaded instead; m_filePath keeps the
        ' original path. Any other exception is rethrown.
        Try
            m_document.Load(filePath)
        Catch ex As CrystalDecisions.Shared.CrystalReportsException
            ' File is read only? Make a temp file and then open it!
            Dim tempFolder As String = Path.GetTempPath()
            ' GetRandomFileName already returns a name with a random extension, so the copy ends
            ' in something like "name.ext.rpt".
            Dim tempFile As String = Path.GetRandomFileName()
            Dim fileName As String = Path.Combine(tempFolder, tempFile + ".rpt")
            File.Copy(filePath, fileName)
            m_document.Load(fileName)
        Catch ex As Exception
            Throw ex
        End Try


        ' Logon info is applied here only for the Excel database type; for other types the tables
        ' keep the connection stored in the report.
        If m_config.DatabaseType = TDBAccessType.dtExcel Then
            ' Crystal Reports хвърля грешки при опит за отваряне на Excel таблици
            ' set "ApplyLogOnInfo" only for tables that are not linked to some Excel table
            For k As Integer = 0 To m_document.Database.Tables.Count - 1 Step 1
                ' A fresh logon object is built for each table from the configured server,
                ' database, user and password.
                Dim crTableLogonInfo As New CrystalDecisions.Shared.TableLogOnInfo
                crTableLogonInfo.ConnectionInfo.ServerName = m_config.ServerName
                crTableLogonInfo.ConnectionInfo.DatabaseName = m_config.DatabaseName
                crTableLogonInfo.ConnectionInfo.UserID = m_config.UserName
                crTableLogonInfo.ConnectionInfo.Password = m_config.UserPassword

                Dim crTable As CrystalDecisions.CrystalReports.Engine.Table = m_document.Database.Tables(k)

                Dim linkedToExcel As Boolean = False
                ' A table counts as Excel-linked only when an attribute has exactly the name
                ' "QE_DatabaseType" and exactly the value "Access/Excel (DAO)"; the comparison is
                ' case-sensitive.
                For Each attr As CrystalDecisions.Shared.NameValuePair2 In crTable.LogOnInfo().ConnectionInfo.Attributes.Collection()
                    If attr.Name.ToString = "QE_DatabaseType" AndAlso attr.Value.ToString = "Access/Excel (DAO)" Then
                        linkedToExcel = True
                        Exit For
                    End If
                Next

                If Not linkedToExcel Then
                    crTable.ApplyLogOnInfo(crTableLogonInfo)
                    crTable = Nothing
                End If
            Next
        End If

        ' The data source is bound before parameters are set and text objects are rewritten, so
        ' both later steps act on a report that already has its data.
        m_document.SetDataSource(m_dsSource)
        SetParameters(m_document, m_dsSource)
        ParseResources(m_document)

        Busy(False)
    End Sub

    ''' <summary>
    ''' Does nothing unless the DataSet has at least one table. Parameter definitions are always
    ''' read from m_document; the reportDocument argument only decides whether to recurse into
    ''' subreports. Called on the main report, it calls itself once for each subreport, and those
    ''' calls stop because IsSubreport is true.
    ''' </summary>
    Private Sub SetParameters(ByVal reportDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal dsSource As DataSet)
        If dsSource IsNot Nothing AndAlso dsSource.Tables.Count <> 0 Then
            Dim _crParameterFieldLocation As CrystalDecisions.CrystalReports.Engine.ParameterFields = m_document.DataDefinition.ParameterFields
            Dim _crParameterValues As New CrystalDecisions.Shared.ParameterValues()
            ' Linked parameters are skipped and get no value here.
            For Each _crParameterFieldDefinition As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition In _crParameterFieldLocation
                If Not _crParameterFieldDefinition.IsLinked Then
                    Dim _crParameterDiscreteValue As CrystalDecisions.Shared.ParameterDiscreteValue

                    ' Names are compared in lower case, so "@ACCT" and "@acct" both match. Any
                    ' other name takes Continue For and skips ApplyCurrentValues.
                    Select Case _crParameterFieldDefinition.Name.ToLower
                        Case "@acct"
                            ' Takes ReceiptNo from the first OperationHeader row. If that table is
                            ' missing or empty, nothing is assigned here, but the apply call below
                            ' still runs with whatever collection _crParameterValues last held.
                            If dsSource.Tables.Contains("OperationHeader") AndAlso dsSource.Tables("OperationHeader").Rows.Count > 0 Then
                                _crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                                ' The parameter's own CurrentValues collection is reused and
                                ' cleared, so it ends up holding exactly one discrete value.
                                _crParameterValues = _crParameterFieldDefinition.CurrentValues
                                _crParameterValues.Clear()
                                _crParameterDiscreteValue.Value = dsSource.Tables("OperationHeader").Rows(0)("ReceiptNo")
                                _crParameterValues.Add(_crParameterDiscreteValue)
                            End If

                        Case "@opertype"
                            If dsSource.Tables.Contains("OperationHeader") AndAlso dsSource.Tables("OperationHeader").Rows.Count > 0 Then
                                _crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                                _crParameterValues = _crParameterFieldDefinition.CurrentValues
                                _crParameterValues.Clear()
                                _crParameterDiscreteValue.Value = dsSource.Tables("OperationHeader").Rows(0)("OperType")
                                _crParameterValues.Add(_crParameterDiscreteValue)
                            End If

                        ' Unlike the other cases this one does not use the DataSet and always sets
                        ' a value, taken from m_config.ActiveUserID.
                        Case "@activeuserid"
                            _crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                            _crParameterValues = _crParameterFieldDefinition.CurrentValues
                            _crParameterValues.Clear()
                            _crParameterDiscreteValue.Value = m_config.ActiveUserID
                            _crParameterValues.Add(_crParameterDiscreteValue)

                        Case Else
                            Continue For
                    End Select

                    ' Commits the collected values to the parameter definition; until this call
                    ' the changes are not applied.
                    _crParameterFieldDefinition.ApplyCurrentValues(_crParameterValues)
                End If
            Next

            ' Recursion goes one level deep, because subreports are never walked again from a
            ' subreport.
            If Not reportDocument.IsSubreport Then
                For Each _ReportDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument In reportDocument.Subreports
                    SetParameters(_ReportDocument, dsSource)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Free resource
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Closes and then disposes the engine document only when called from Dispose(); called
        ' with False it changes nothing except the flag. A second call does nothing because
        ' disposedValue is already True.
        If Not Me.disposedValue Then
            If disposing Then
                If m_document IsNot Nothing Then
                    Me.m_document.Close()
                    Me.m_document.Dispose()
                    Me.m_document = Nothing
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Release all resources used by CrystalReportDocument
    ''' </summary>
    ''' <remarks>Do not change or add Overridable to this method </remarks>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

    ''' <summary>
    ''' Set by Dispose(Boolean) and read on the next call so cleanup runs once.
    ''' </summary>
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ''' <summary>
    ''' Shows a warning and returns when IsPrinterAvailable reports no printer. A name not found
    ''' among installed printers falls back to the system default printer. Each pass of the loop
    ''' prints one uncollated copy, and start and end pages of 0 print every page. For example,
    ''' copies = 3 sends three print jobs; copies of 0 or less prints nothing.
    ''' </summary>
    Public Sub PrintDocument(ByVal printerName As String, ByVal copies As Integer)
        If Not IsPrinterAvailable() Then
            MIMessageBox.Show(Dictionary.GetResource("strNoPrinter"), Dictionary.GetResource("strWarning"), MIMessageBox.MIMessageBoxButtons.OK, MIMessageBox.MIMessageBoxIcon.Warning)

            Return
        End If

        With m_document
            If Not IsPrinterActive(printerName) Then
                printerName = GetDefaultPrinter()
            End If

            .PrintOptions.PrinterName = printerName
            .PrintOptions.PrinterDuplex = CrystalDecisions.Shared.PrinterDuplex.Default

            For i As Integer = 0 To copies - 1
                .PrintToPrinter(1, False, 0, 0)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Returns True only when an installed printer name is exactly equal to printerName, compared
    ''' with case-sensitive VB string equality.
    ''' </summary>
    Public Shared Function IsPrinterActive(ByVal printerName As String) As Boolean
        Dim ret As Boolean = False

        For Each printer As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            If printer = printerName Then
                ret = True
                Exit For
            End If
        Next

        Return ret
    End Function

    ''' <summary>
    ''' A new PrinterSettings starts out pointing at the system default printer, so its PrinterName
    ''' is that printer's name.
    ''' </summary>
    Public Shared Function GetDefaultPrinter() As String
        Dim printerSettings As New System.Drawing.Printing.PrinterSettings()
        Return printerSettings.PrinterName
    End Function

    ''' <summary>
    ''' FilePath keeps only the file name, while a missing title falls back to the full m_filePath.
    ''' For example, with "Docs\Invoice.rpt" and no ReportTitle, FilePath is "Invoice.rpt" and
    ''' Caption is "Docs\Invoice.rpt". All values come from GetCrystalObjectValue, so they are read
    ''' after ParseResources has run when the three-argument constructor was used.
    ''' </summary>
    Public Function GetCrystalDocumentDetails() As CrystalDocumentsDetails
        Dim documentDetails As New CrystalDocumentsDetails()
        documentDetails.FilePath = Path.GetFileName(m_filePath)
        documentDetails.Caption = GetCrystalObjectValue("ReportTitle")
        documentDetails.Type = GetCrystalObjectValue("ReportGroup")
        documentDetails.Description = GetCrystalObjectValue("ReportDescription")
        documentDetails.Country = GetCrystalObjectValue("ReportCountry")
        documentDetails.Author = GetCrystalObjectValue("ReportAuthor")
        Dim documentStyle As String = GetCrystalObjectValue("ReportStyle")
        If documentStyle = String.Empty Then
            documentDetails.VisualStyle = TDocStyles.dsNone
        Else
            documentDetails.VisualStyle = CType(documentStyle, TDocStyles)
        End If

        If documentDetails.Caption = String.Empty Then
            documentDetails.Caption = m_filePath
        End If

        Return documentDetails
    End Function

    ''' <summary>
    ''' Exports the report as PDF, copies the bytes into a new MemoryStream positioned at 0, and
    ''' disposes the export stream, so the caller owns only the returned stream.
    ''' </summary>
    Public Function ToStream() As MemoryStream
        Dim bytes() As Byte

        Using stream As Stream = m_document.ExportToStream(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat)
            bytes = New Byte(CInt(stream.Length) - 1) {}
            stream.Read(bytes, 0, CInt(stream.Length))
        End Using

        Return New MemoryStream(bytes)
    End Function

    ''' <summary>
    ''' Builds ApplicationPath\Documents\m_filePath from the configuration, so it needs the
    ''' three-argument constructor.
    ''' </summary>
    Public Function GetFullFilePath() As String
        Return Path.Combine(Path.Combine(m_config.ApplicationPath, "Documents"), m_filePath)
    End Function

    ''' <summary>
    ''' Searches only Sections(0) and returns the text of the first TextObject whose name matches
    ''' exactly; it returns an empty string when no object matches.
    ''' </summary>
    Private Function GetCrystalObjectValue(ByVal reportObjectName As String) As String
        Dim result As String = String.Empty
        For Each reportObject As CrystalDecisions.CrystalReports.Engine.ReportObject In m_document.ReportDefinition.Sections(0).ReportObjects
            If TypeOf reportObject Is CrystalDecisions.CrystalReports.Engine.TextObject AndAlso reportObject.Name = reportObjectName Then
                result = CType(reportObject, CrystalDecisions.CrystalReports.Engine.TextObject).Text
                Exit For
            End If
        Next
        Return result
    End Function 'GetCrystalObjectValue

    ''' <summary>
    ''' Parses all the elements with the report that are string resources or documentcontents
    ''' </summary>
    ''' <param name="lc_CrystalRPT">A Crystal Report object</param>
    ''' <remarks>
    ''' "strs" in the elements names are translated using Dictionary
    ''' </remarks>
    Public Sub ParseResources(ByVal lc_CrystalRPT As Object)
        Dim _CrystalReportSubReportsCount As Integer = 0

        Try
            Dim MyReportDefinition As CrystalDecisions.CrystalReports.Engine.ReportDefinition
            Dim MySection As CrystalDecisions.CrystalReports.Engine.Section
            Dim MyReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
            Dim MyTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
            Dim MyFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
            Dim MyLineObject As CrystalDecisions.CrystalReports.Engine.LineObject

            ' If reading the subreport count fails both times, the count stays 0 and the subreport
            ' loop is skipped.
            Try
                _CrystalReportSubReportsCount = CType(lc_CrystalRPT, CrystalDecisions.CrystalReports.Engine.ReportDocument).Subreports.Count
            Catch ex1 As Exception
                Try
                    _CrystalReportSubReportsCount = CType(lc_CrystalRPT, CrystalDecisions.CrystalReports.Engine.ReportDocument).Subreports.Count
                Catch
                End Try
            End Try

            MyReportDefinition = CType(lc_CrystalRPT, CrystalDecisions.CrystalReports.Engine.ReportDocument).ReportDefinition


            For Each MySection In MyReportDefinition.Sections

                For Each MyReportObject In MySection.ReportObjects
                    If TypeOf (MyReportObject) Is CrystalDecisions.CrystalReports.Engine.TextObject Then
                        MyTextObject = CType(MyReportObject, CrystalDecisions.CrystalReports.Engine.TextObject)

                        ' Only trimmed texts of at least four characters that start with "str" in
                        ' any case are translated. For example, "strTotal:" qualifies, while "str"
                        ' alone does not.
                        If MyTextObject.Text.Trim.Length >= 4 Then
                            If MyTextObject.Text.Trim.ToLower.StartsWith("str") Then
                                Dim textObjectName As String = MyTextObject.Text.Trim
                                ' These two footer resources are matched exactly, after trimming.
                                ' When HideDocumentFooter is True they are emptied instead of
                                ' translated.
                                If textObjectName = "strLicFooter" OrElse textObjectName = "strRPTWebAddress" Then
                                    If m_config.HideDocumentFooter Then
                                        MyTextObject.Text = ""
                                    Else
                                        MyTextObject.Text = Me.Parser(MyTextObject.Text)
                                    End If
                                Else
                                    MyTextObject.Text = Me.Parser(MyTextObject.Text)
                                End If

                                ' Matched by object name rather than text, and applied after
                                ' translation, so it lower-cases the translated result.
                                If MyTextObject.Name = "ToDocumentLower" Then
                                    MyTextObject.Text = MyTextObject.Text.ToLowerInvariant()
                                End If
                            End If
                        End If
                    End If

                    If m_config.HideDocumentFooter AndAlso TypeOf (MyReportObject) Is CrystalDecisions.CrystalReports.Engine.LineObject Then
                        MyLineObject = CType(MyReportObject, CrystalDecisions.CrystalReports.Engine.LineObject)

                        ' Setting Right to Left and Bottom to Top gives the footer line zero
                        ' length, which hides it without removing the object.
                        If MyLineObject.Name = "lnPageFooter" Or MyLineObject.Name = "lnPageFooterEx" Then
                            MyLineObject.Right = MyLineObject.Left
                            MyLineObject.Bottom = MyLineObject.Top
                        End If
                    End If

                    If TypeOf (MyReportObject) Is CrystalDecisions.CrystalReports.Engine.FieldObject Then
                        MyFieldObject = CType(MyReportObject, CrystalDecisions.CrystalReports.Engine.FieldObject)
                        ' Turning off system defaults lets the decimal and rounding settings below
                        ' take effect. It is applied to every field object, including those whose
                        ' names match no case below.
                        MyFieldObject.FieldFormat.CommonFormat.EnableUseSystemDefaults = False
                        Select Case MyReportObject.Name
                            Case "Quantity"
                                MyFieldObject.FieldFormat.NumericFormat.DecimalPlaces = m_config.CrystalFormatQuantity
                                MyFieldObject.FieldFormat.NumericFormat.RoundingFormat = m_config.CrystalRoundingQuantity
                            Case "Price", "fPrice1"
                                MyFieldObject.FieldFormat.NumericFormat.DecimalPlaces = m_config.CrystalFormatPrice
                                MyFieldObject.FieldFormat.NumericFormat.RoundingFormat = m_config.CrystalRoundingPrice
                            Case "PriceOut"
                                MyFieldObject.FieldFormat.NumericFormat.DecimalPlaces = m_config.CrystalFormatPrice
                                MyFieldObject.FieldFormat.NumericFormat.RoundingFormat = m_config.CrystalRoundingPrice
                            ' These money fields always get two decimals rounded to hundredths,
                            ' whatever the configuration says.
                            Case "PayPrice", "Total", "Total1", "Payment1", "Balance1"
                                MyFieldObject.FieldFormat.NumericFormat.DecimalPlaces = 2
                                MyFieldObject.FieldFormat.NumericFormat.RoundingFormat = CrystalDecisions.Shared.RoundingFormat.RoundToHundredth
                            ' Discount is fixed at one decimal, and DiscountRounding(1) returns
                            ' the matching RoundToTenth.
                            Case "Discount"
                                MyFieldObject.FieldFormat.NumericFormat.DecimalPlaces = 1
                                MyFieldObject.FieldFormat.NumericFormat.RoundingFormat = CrystalReportsDocument.DiscountRounding(1)
                        End Select
                    End If


                Next
            Next

            ' Subreports are reached by index from the count read earlier.
            For subreportIndex As Integer = 0 To _CrystalReportSubReportsCount - 1


                MyReportDefinition = CType(lc_CrystalRPT, CrystalDecisions.CrystalReports.Engine.ReportDocument).Subreports(subreportIndex).ReportDefinition

                For Each MySection In MyReportDefinition.Sections

                    For Each MyReportObject In MySection.ReportObjects

                        If TypeOf (MyReportObject) Is CrystalDecisions.CrystalReports.Engine.TextObject Then
                            MyTextObject = CType(MyReportObject, CrystalDecisions.CrystalReports.Engine.TextObject)

                            If MyTextObject.Text.Trim.Length >= 4 Then
                                If MyTextObject.Text.Trim.ToLower.StartsWith("str") Then
                                    MyTextObject.Text = Me.Parser(MyTextObject.Text)
                                End If
                            End If
                        End If


                        If TypeOf (MyReportObject) Is CrystalDecisions.CrystalReports.Engine.FieldObject Then
                            MyFieldObject = CType(MyReportObject, CrystalDecisions.CrystalReports.Engine.FieldObject)
                            MyFieldObject.FieldFormat.CommonFormat.EnableUseSystemDefaults = False
                            Select Case MyReportObject.Name
                                Case "Quantity"
                                    MyFieldObject.FieldFormat.NumericFormat.DecimalPlaces = m_config.CrystalFormatQuantity
                                    MyFieldObject.FieldFormat.NumericFormat.RoundingFormat = m_config.CrystalRoundingQuantity
                                Case "Price", "fPrice1"
                                    MyFieldObject.FieldFormat.NumericFormat.DecimalPlaces = m_config.CrystalFormatPrice
                                    MyFieldObject.FieldFormat.NumericFormat.RoundingFormat = m_config.CrystalRoundingPrice
                                Case "PriceOut"
                                    MyFieldObject.FieldFormat.NumericFormat.DecimalPlaces = m_config.CrystalFormatPrice
                                    MyFieldObject.FieldFormat.NumericFormat.RoundingFormat = m_config.CrystalRoundingPrice
                                Case "PayPrice", "Total", "Total1", "Payment1", "Balance1"
                                    MyFieldObject.FieldFormat.NumericFormat.DecimalPlaces = 2
                                    MyFieldObject.FieldFormat.NumericFormat.RoundingFormat = CrystalDecisions.Shared.RoundingFormat.RoundToHundredth
                                Case "Discount"
                                    MyFieldObject.FieldFormat.NumericFormat.DecimalPlaces = 1
                                    MyFieldObject.FieldFormat.NumericFormat.RoundingFormat = CrystalReportsDocument.DiscountRounding(1)
                            End Select
                        End If

                    Next
                Next

            Next

        Catch ex As Exception
            ' Errors are reported rather than rethrown, so a failing report still finishes
            ' constructing.
            ErrorReport.ShowError(ex, "CrystalReportsDocument.ParseResources", "")
        End Try
    End Sub

    ''' <summary>
    ''' Maps a number of decimal digits to a Crystal rounding format, for example 3 to
    ''' RoundToThousandth. Values outside 0 to 6, such as 7 or -1, give RoundToUnit, the same as 0.
    ''' </summary>
    Public Shared Function DiscountRounding(ByVal Digits As Integer) As CrystalDecisions.Shared.RoundingFormat
        Select Case Digits
            Case 0
                Return CrystalDecisions.Shared.RoundingFormat.RoundToUnit
            Case 1
                Return CrystalDecisions.Shared.RoundingFormat.RoundToTenth
            Case 2
                Return CrystalDecisions.Shared.RoundingFormat.RoundToHundredth
            Case 3
                Return CrystalDecisions.Shared.RoundingFormat.RoundToThousandth
            Case 4
                Return CrystalDecisions.Shared.RoundingFormat.RoundToTenThousandth
            Case 5
                Return CrystalDecisions.Shared.RoundingFormat.RoundToHundredThousandth
            Case 6
                Return CrystalDecisions.Shared.RoundingFormat.RoundToMillionth
            Case Else
                Return CrystalDecisions.Shared.RoundingFormat.RoundToUnit
        End Select
    End Function

    ''' <summary>
    ''' Looks up the trimmed resource key in Dictionary, keeping one leading space and a trailing
    ''' colon. For example, " strTotal:" gives prefix " ", suffix ":" and key "strTotal", and the
    ''' result is " " + translation + ":". Colons anywhere in the key are removed, and trailing
    ''' spaces are lost. On any exception it reports the error and returns a single space.
    ''' </summary>
    Private Function Parser(ByVal resource As String) As String
        Dim PostFix As String = String.Empty
        Dim PreFix As String = String.Empty

        Try
            If resource.Substring(0, 1) = " " Then
                PreFix = " "
            End If
            resource = resource.Trim
            If resource.Substring(resource.Length - 1, 1) = ":" Then
                PostFix = ":"
            End If
            resource = resource.Replace(":", "")
            Return (PreFix + Dictionary.GetResource(resource) + PostFix)
        Catch ex As Exception
            ErrorReport.ShowError(ex, "CrystalReportsDocument.Parser", "")
            Return " "
        End Try
    End Function

End Class
' CrystalReportsDocument
