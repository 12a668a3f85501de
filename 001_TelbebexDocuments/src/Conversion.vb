' Converts a saved print-center configuration, held as a DataSet of Document and Printer tables,
' to the layout that matches the running assembly's version. Convert is the single entry point.
' With no saved dataset it builds one from the country's embedded default XML and fills in
' printers and extra documents parsed from the older tag-string setting. Otherwise it reads the
' stored version and runs each later upgrade step in order. All steps edit m_dsConfig in place,
' add problems to m_log, and set m_changeFlag so the caller knows whether to save the dataset read
' back through ConfigDataset.
Imports Telbebex.Controls
Imports System.IO
Imports System.Windows.Forms
Imports Telbebex.Common.CommonModule

Public Class Conversion
	Implements IDisposable

	''' <summary>
	''' Messages gathered during InitialConversion: documents that are not on disk and exceptions
	''' caught for each entry, one per CRLF-ended line. It is never reset, so messages from repeated
	''' Convert calls pile up.
	''' </summary>
	Private m_log As String
	''' <summary>
	''' Reset at the start of every Convert; set only when a step actually changes the dataset.
	''' </summary>
	Private m_changeFlag As Boolean
	Private m_config As Telbebex.Setup.Configuration
	''' <summary>
	''' Nothing means there is no saved configuration yet; Convert then replaces it with a dataset
	''' built from the defaults.
	''' </summary>
	Private m_dsConfig As DataSet


	Public ReadOnly Property ConversionLog() As String
		Get
			Return m_log
		End Get
	End Property

	Public ReadOnly Property Changed() As Boolean
		Get
			Return m_changeFlag
		End Get
	End Property

#Region "Console pritnter config"

	''' <summary>
	''' Returns the same instance that Convert edits, or the new dataset InitialConversion created
	''' when none was passed in.
	''' </summary>
	Public ReadOnly Property ConfigDataset() As DataSet
		Get
			Return m_dsConfig
		End Get
	End Property

	Public Sub New(ByVal dsConfig As DataSet, ByVal config As Telbebex.Setup.Configuration)
		m_config = config
		m_dsConfig = dsConfig
	End Sub

#End Region

#Region "IDisposable Support"
	Private disposedValue As Boolean = False		' To detect redundant calls

	''' <summary>
	''' The dataset is disposed only on an explicit Dispose. That includes a dataset the caller
	''' passed to the constructor, so it must not be used after this object is disposed.
	''' </summary>
	Protected Overridable Sub Dispose(ByVal disposing As Boolean)
		If Not Me.disposedValue Then
			If disposing Then
				m_dsConfig.Dispose()
			End If
		End If
		Me.disposedValue = True
	End Sub

	' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
	Public Sub Dispose() Implements IDisposable.Dispose
		' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub
#End Region

	''' <summary>
	''' Each version check compares with the value the previous check just set, so one call moves
	''' through the whole chain. For example, a stored "3.07.030" runs the 031, 033, 035 and 036
	''' steps in turn. An unknown or newer version matches none of the checks and leaves the dataset
	''' and its version untouched.
	''' </summary>
	Public Sub Convert()

		' Cleared first so Changed reports on this call alone.
		m_changeFlag = False
		Try
			If (m_dsConfig Is Nothing) Then
				InitialConversion()
				m_changeFlag = True
				' there is no dataset version! so fill it with actual version !
				SetConfigVersion(AssemblyVersion())
				Exit Sub
			End If
			' If no version specified then we have an early release of 3.0 CYR and 
			' NET version, because version 3.07.028 was the first 3.0 release which 
			' is used for conversion 

			Dim version As String = "3.07.028"
			' Assumes the Properties table holds at least one row; row 0 is the only one read or
			' written.
			If m_dsConfig.Tables.Contains("Properties") Then
				version = CStr(m_dsConfig.Tables("Properties").Rows(0)("Version"))
			End If
			If version = "3.07.028" Then
				ConvertTo_3_07_029()
				version = "3.07.029"
				m_changeFlag = True
			End If

			If version = "3.07.029" Then
				ConvertTo_3_07_030()
				version = "3.07.030"
				m_changeFlag = True
			End If

			If version = "3.07.030" Then
				ConvertTo_3_07_031()
				version = "3.07.031"
				m_changeFlag = True
			End If

			' The 031 to 032 and 033 to 034 steps only advance the version. They have no
			' conversion and do not set the change flag.
			If version = "3.07.031" Then
				version = "3.07.032"
			End If

			If version = "3.07.032" Then
				ConvertTo_3_07_033()
				version = "3.07.033"
				m_changeFlag = True
			End If

			If version = "3.07.033" Then
				version = "3.07.034"
			End If

			If version = "3.07.034" Then
				ConvertTo_3_07_035()
				version = "3.07.035"
				m_changeFlag = True
			End If

			If version = "3.07.035" Then
				ConvertTo_3_07_036()
				version = "3.07.036"
				m_changeFlag = True
			End If

			' The stored version is rewritten only after a real change, and then to the assembly
			' version rather than the last step reached.
			If m_changeFlag Then
				SetConfigVersion(AssemblyVersion())
			End If

		Catch Ex As Exception
			ErrorReport.ShowError(Ex, "Telbebex.Documents.PrintCenter.Conversion.Convert(ByRef dsX As DataSet)", "")
		End Try
	End Sub

#Region "Version and Configuration"
	Public Shared Function AssemblyVersion() As String

		Dim Version As System.Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
		' Minor is padded to two digits and Build to three with the VB Format function; for
		' example, version 3.7.36 becomes "3.07.036". The result matches the strings Convert
		' compares against.
		Return Version.Major & "." & Format(Version.Minor, "00") & "." & Format(Version.Build, "000")
	End Function

	''' <summary>
	''' Overwrites row 0 of an existing Properties table; otherwise adds a one-column table with a
	''' single row.
	''' </summary>
	Private Sub SetConfigVersion(ByVal version As String)
		If m_dsConfig.Tables.Contains("Properties") Then
			m_dsConfig.Tables("Properties").Rows(0)("Version") = version
		Else
			Dim dtProperties As New DataTable("Properties")
			dtProperties.Columns.Add(New DataColumn("Version", GetType(String)))
			Dim rowProperties As DataRow = dtProperties.NewRow()
			rowProperties("Version") = version
			dtProperties.Rows.Add(rowProperties)
			m_dsConfig.Tables.Add(dtProperties)
		End If
	End Sub
#End Region

	Private Structure PrinterCopiesPair
		Private printerName As String
		Private copies As Integer
	End Structure


#Region "Initial conversion"

	''' <summary>
	''' Starts from a copy of the country's default configuration and keeps its documents but drops
	''' all of their printers. It then rebuilds printer assignments from the old PrintController
	''' string for each entry in GetEntryIDToOperTypeDictionary.
	''' </summary>
	Private Sub InitialConversion()

		Dim nodeToOperationDictionary As Dictionary(Of Integer, Integer) = GetEntryIDToOperTypeDictionary()

		Dim dsEntryPoints As New DataSet
		dsEntryPoints.ReadXml(DefaultConfigStream)

		' Printers are cleared so that every document gets its printer rows only from the
		' AddPrinter calls below.
		m_dsConfig = dsEntryPoints.Copy
		m_dsConfig.Tables("Printer").Clear()

		'set 'Print Preview'
		Dim printPreview As Integer = PrintCenter.TDocumentAction.Print
		If m_config.PrintPreview Then
			printPreview = PrintCenter.TDocumentAction.Preview
		End If

		Dim documentStyle As TDocStyles = m_config.DocStyle
		' Default documents named with "classic" are swapped for the configured style variant when
		' that file exists.
		For Each dr As DataRow In m_dsConfig.Tables("Document").Rows
			' Action Preview in the defaults follows the old Print Preview option: Preview when
			' on, Print when off.
			If CInt(dr("Action")) = PrintCenter.TDocumentAction.Preview Then
				dr("Action") = printPreview
			End If
			dr("FilePath") = GetStyledDocumentName(CStr(dr("FilePath")), documentStyle)
		Next dr

		Dim copies As Integer = 1
		Dim printController As String = m_config.PrintController
		Dim printerName As String = String.Empty
		Dim nodeValue As String = String.Empty
		Dim index As Integer = 0
		Dim documentPath As String
		Dim nodeName As String

		' An exception stops parsing only for the current entry. Its message goes to m_log and the
		' loop goes on with the next entry.
		For Each entryPair As KeyValuePair(Of Integer, Integer) In nodeToOperationDictionary
			Try
				' Operation type 0, or an empty node for this type, gets the placeholder printer
				' "0" with one copy for each of the entry's documents.
				If entryPair.Value = 0 Then
					AddPrinter(entryPair.Key, "0", 1)
					Continue For
				End If
				' Takes the inner text of the node named by the operation-type number, for example
				' "<5>...</5>", which holds a run of sibling child nodes.
				documentPath = GetNodeValue(printController, CStr(entryPair.Value))
				If documentPath = String.Empty Then
					AddPrinter(entryPair.Key, "0", 1)
					Continue For
				End If

				index = 0
				' Walks the child nodes one after another. For example, in
				' "<Value>a.xls</Value><HP>2</HP>" the first pass adds Excel document a.xls, and
				' index moves to 20, just past "</Value>". The second pass adds printer HP with 2
				' copies. The loop stops at trailing blanks or at text that does not start with
				' "<".
				While documentPath.Substring(index).Trim <> "" And documentPath.Substring(index).StartsWith("<")
					nodeName = documentPath.Substring(index + 1, documentPath.Substring(index).IndexOf(">") - 1)
					Select Case nodeName
						Case "Sum"
							printerName = String.Empty
						Case "Value"
							nodeValue = GetNodeValue(documentPath.Substring(index), nodeName).Trim
							If nodeValue <> String.Empty Then
								AddDocument(entryPair.Key, nodeValue, PrintCenter.TExternalElementType.ExcelDocument)
							End If
						Case "CustomRpt"
							nodeValue = GetNodeValue(documentPath.Substring(index), nodeName).Trim
							If nodeValue <> String.Empty Then
								AddDocument(entryPair.Key, nodeValue, PrintCenter.TExternalElementType.CrystalDocument)
							End If
						' Any tag other than the three known names is taken as a printer name,
						' with the copy count as its content. A non-numeric count throws and is
						' logged; a count of 0 or less adds nothing.
						Case Else
							printerName = nodeName
							copies = CInt(GetNodeValue(documentPath.Substring(index), nodeName).Trim)
							If copies > 0 Then
								AddPrinter(entryPair.Key, printerName, copies)
							End If
					End Select
					index = documentPath.IndexOf("</" & nodeName & ">", index) + ("</" & nodeName & ">").Length
				End While
			Catch ex As Exception
				m_log += ex.Message + Chr(13) + Chr(10)
			End Try
		Next
	End Sub

	''' <summary>
	''' Looks up the embedded "&lt;country&gt;.xml" resource and falls back to the BG resource. If
	''' lookup throws, the error is shown and Nothing is returned, so the callers' ReadXml gets no
	''' stream.
	''' </summary>
	Public Function DefaultConfigStream() As Stream
		Dim resourceStream As Stream = Nothing
		Try
			resourceStream = Me.GetType().Assembly.GetManifestResourceStream("Telbebex.Documents." & m_config.ActiveCountryAbbreviation() & ".xml")
			' if the default config could not be loaded by the country
			' we load the XML Version of Bulgaria !
			If resourceStream Is Nothing Then
				resourceStream = Me.GetType().Assembly.GetManifestResourceStream("Telbebex.Documents.BG.xml")
			End If
		Catch ex As Exception
			ErrorReport.ShowError( _
				ex, _
				"Telbebex.Documents.PrintCenter.Conversion.DefaultConfigStream()", "")
		End Try
		Return resourceStream
	End Function
#End Region

	''' <summary>
	''' Appends copies of the default documents whose OperType equals operType, each with its
	''' default printer rows. The printers are linked to the new row's Document_Id, not the default
	''' one.
	''' </summary>
	Private Sub CopyEntrySettingsFromDefault(ByVal operType As Integer)

		Dim dsDefaultEntries As New DataSet
		dsDefaultEntries.ReadXml(DefaultConfigStream)

		Dim dvDefaultDocuments As New DataView(dsDefaultEntries.Tables("Document"))
		Dim dvDefaultPrinters As New DataView(dsDefaultEntries.Tables("Printer"))
		dvDefaultDocuments.RowFilter = "OperType = " & operType

		If dvDefaultDocuments.Count > 0 Then
			Dim drDocument As DataRow = Nothing
			Dim drPrinter As DataRow = Nothing
			For i As Integer = 0 To dvDefaultDocuments.Count - 1
				drDocument = m_dsConfig.Tables("Document").NewRow
				drDocument("EntryID") = dvDefaultDocuments(i)("EntryID")
				drDocument("FilePath") = dvDefaultDocuments(i)("FilePath")
				drDocument("Type") = dvDefaultDocuments(i)("Type")
				drDocument("Action") = dvDefaultDocuments(i)("Action")
				drDocument("UserID") = dvDefaultDocuments(i)("UserID")
				m_dsConfig.Tables("Document").Rows.Add(drDocument)
				dvDefaultPrinters.RowFilter = "Document_Id = " & CStr(dvDefaultDocuments(i)("Document_Id"))

				For k As Integer = 0 To dvDefaultPrinters.Count - 1
					drPrinter = m_dsConfig.Tables("Printer").NewRow
					drPrinter("Path") = dvDefaultPrinters(k)("Path")
					drPrinter("Copies") = dvDefaultPrinters(k)("Copies")
					drPrinter("Document_Id") = drDocument("Document_Id")
					m_dsConfig.Tables("Printer").Rows.Add(drPrinter)
				Next
			Next
		End If

		dvDefaultDocuments.Dispose()
		dvDefaultPrinters.Dispose()
		dsDefaultEntries.Clear()
		dsDefaultEntries.Dispose()
	End Sub

	''' <summary>
	''' Returns the text between the first "&lt;nodeName&gt;" and the first "&lt;/nodeName&gt;". For
	''' example, ("&lt;5&gt;&lt;HP&gt;2&lt;/HP&gt;&lt;/5&gt;", "5") gives "&lt;HP&gt;2&lt;/HP&gt;".
	''' It returns empty when the name does not occur or the close tag comes before the open tag's
	''' end.
	''' </summary>
	Private Function GetNodeValue(ByVal source As String, ByVal nodeName As String) As String
		Dim valueEndIndex As Integer
		GetNodeValue = String.Empty
		Dim valueStartIndex As Integer = 0
		valueEndIndex = 0
		If source.Contains(nodeName) Then
			valueStartIndex = source.IndexOf("<" & nodeName & ">") + ("<" & nodeName & ">").Length
			valueEndIndex = source.IndexOf("</" & nodeName & ">")
			If valueStartIndex <= valueEndIndex Then
				GetNodeValue = source.Substring(valueStartIndex, valueEndIndex - valueStartIndex)
			End If
		End If

	End Function

	''' <summary>
	''' Used by InitialConversion. A file that is not found under the type's folder is only logged
	''' and skipped. Otherwise it adds one Preview document for the entry and a single placeholder
	''' printer "0" with one copy.
	''' </summary>
	Private Sub AddDocument(ByVal entryID As Integer, ByVal documentPath As String, ByVal type As PrintCenter.TExternalElementType)

		Dim fullDocumentName As String = FullPath(documentPath, type)
		If Not File.Exists(fullDocumentName) Then
			m_log += "Can't find document : " & documentPath & vbCrLf
			Exit Sub
		End If
		Dim drDocument As DataRow = Nothing
		Dim drPrinter As DataRow = Nothing

		Dim action As Integer = PrintCenter.TDocumentAction.Preview
		drDocument = m_dsConfig.Tables("Document").NewRow()
		drDocument("EntryID") = CStr(entryID)
		drDocument("FilePath") = documentPath
		drDocument("Type") = CType(type, Integer)
		drDocument("Action") = CStr(action)
		drDocument("UserID") = "0"
		m_dsConfig.Tables("Document").Rows.Add(drDocument)

		drPrinter = m_dsConfig.Tables("Printer").NewRow()
		drPrinter("Path") = "0"
		drPrinter("Copies") = 1
		drPrinter("Document_Id") = drDocument("Document_Id")
		m_dsConfig.Tables("Printer").Rows.Add(drPrinter)
	End Sub


	''' <summary>
	''' Adds one printer row to every document of the entry. Only the first document gets the given
	''' printer and copies; the others get "0" with one copy. An entry with no documents gets
	''' nothing.
	''' </summary>
	Private Sub AddPrinter(ByVal entryID As Integer, ByVal printerName As String, ByVal copies As Integer)

		Dim dvDocuments As New DataView(m_dsConfig.Tables("Document"))
		dvDocuments.RowFilter = "EntryID = " & entryID
		If dvDocuments.Count > 0 Then
			For i As Integer = 0 To dvDocuments.Count - 1
				Dim newPrinterRow As DataRow = m_dsConfig.Tables("Printer").NewRow()
				newPrinterRow("Document_Id") = dvDocuments(i)("Document_Id")
				If i = 0 Then
					newPrinterRow("Path") = printerName
					newPrinterRow("Copies") = copies
				Else
					newPrinterRow("Path") = "0"
					newPrinterRow("Copies") = 1
				End If
				m_dsConfig.Tables("Printer").Rows.Add(newPrinterRow)
			Next
		End If
		dvDocuments.Dispose()
	End Sub


	''' <summary>
	''' "0" is the placeholder printer used throughout this class and always counts as present.
	''' Other names must exactly match an installed printer name.
	''' </summary>
	Private Function ContainsPrinter(ByVal printerName As String) As Boolean
		ContainsPrinter = False
		If printerName = "0" Then
			ContainsPrinter = True
			Exit Function
		End If
		Dim s As String
		For Each s In System.Drawing.Printing.PrinterSettings.InstalledPrinters()
			If s = printerName Then
				ContainsPrinter = True
				Exit For
			End If
		Next s
	End Function

#Region "3.07 Configuration"

	''' <summary>
	''' Maps each entry ID to the operation-type number that names its node in the old
	''' PrintController string. Several entries share a type, such as 5 and 6, or 2 and 14. A value
	''' of 0 means there is no old setting, and the entry gets the placeholder printer.
	''' </summary>
	Private Function GetEntryIDToOperTypeDictionary() As Dictionary(Of Integer, Integer)
		GetEntryIDToOperTypeDictionary = New Dictionary(Of Integer, Integer)

		GetEntryIDToOperTypeDictionary.Add(1, 1)
		GetEntryIDToOperTypeDictionary.Add(2, 2)
		GetEntryIDToOperTypeDictionary.Add(3, 3)
		GetEntryIDToOperTypeDictionary.Add(4, 4)
		GetEntryIDToOperTypeDictionary.Add(5, 5)
		GetEntryIDToOperTypeDictionary.Add(6, 5)
		GetEntryIDToOperTypeDictionary.Add(7, 0)
		GetEntryIDToOperTypeDictionary.Add(8, 7)
		GetEntryIDToOperTypeDictionary.Add(9, 11)
		GetEntryIDToOperTypeDictionary.Add(10, 12)
		GetEntryIDToOperTypeDictionary.Add(11, 13)
		GetEntryIDToOperTypeDictionary.Add(12, 14)
		GetEntryIDToOperTypeDictionary.Add(13, 15)
		GetEntryIDToOperTypeDictionary.Add(14, 2)
		GetEntryIDToOperTypeDictionary.Add(15, 17)
		GetEntryIDToOperTypeDictionary.Add(16, 19)
		GetEntryIDToOperTypeDictionary.Add(17, 28)
		GetEntryIDToOperTypeDictionary.Add(18, 34)
		GetEntryIDToOperTypeDictionary.Add(19, 101)
		GetEntryIDToOperTypeDictionary.Add(20, 0)
		GetEntryIDToOperTypeDictionary.Add(21, 0)
		GetEntryIDToOperTypeDictionary.Add(22, 0)
		GetEntryIDToOperTypeDictionary.Add(23, 0)
		GetEntryIDToOperTypeDictionary.Add(24, 0)
		GetEntryIDToOperTypeDictionary.Add(25, 0)
		GetEntryIDToOperTypeDictionary.Add(26, 0)
		GetEntryIDToOperTypeDictionary.Add(27, 0)
		GetEntryIDToOperTypeDictionary.Add(28, 0)
		GetEntryIDToOperTypeDictionary.Add(29, 0)
		GetEntryIDToOperTypeDictionary.Add(30, 0)
		GetEntryIDToOperTypeDictionary.Add(31, 0)
		GetEntryIDToOperTypeDictionary.Add(32, 0)
		GetEntryIDToOperTypeDictionary.Add(33, 0)
		GetEntryIDToOperTypeDictionary.Add(34, 0)
		GetEntryIDToOperTypeDictionary.Add(35, 0)
	End Function

	''' <summary>
	''' Crystal, Excel and user-report files live in their own subfolders of the application path.
	''' Any other type combines with an empty folder, which leaves the file name as given.
	''' </summary>
	Private Function FullPath(ByVal fileName As String, ByVal type As PrintCenter.TExternalElementType) As String

		Dim reportPath As String = String.Empty
		Dim appPath As String = Me.m_config.ApplicationPath
		Select Case type
			Case PrintCenter.TExternalElementType.CrystalDocument
				reportPath = Path.Combine(appPath, "Documents")
			Case PrintCenter.TExternalElementType.ExcelDocument
				reportPath = Path.Combine(appPath, "Templates")
			Case PrintCenter.TExternalElementType.UserReportsDocument
				reportPath = Path.Combine(appPath, "UsersReports")
		End Select
		reportPath = Path.Combine(reportPath, fileName)

		Return reportPath
	End Function


	''' <summary>
	''' The same report is added for two countries; every other country is left unchanged.
	''' </summary>
	Private Sub ConvertTo_3_07_029()
		Select Case m_config.Country
			Case TCountry.Belarus
				AddDocument("PurchasePriceChange", "PurchasePriceChange.rpt", PrintCenter.TExternalElementType.CrystalDocument)
			Case TCountry.Russia
				AddDocument("PurchasePriceChange", "PurchasePriceChange.rpt", PrintCenter.TExternalElementType.CrystalDocument)
		End Select
	End Sub
	''' <summary>
	''' Every style variant of the old report for that entry is replaced by one country-specific
	''' report.
	''' </summary>
	Private Sub ConvertTo_3_07_030()
		Select Case m_config.Country
			Case TCountry.Kazakhstan
				Dim documentsOld As String() = New String() {"OfferClassic.rpt", "OfferDesertYellow.rpt", _
															"OfferForestGreen.rpt", "OfferLogo.rpt", "OfferMatrix.rpt", _
															"OfferNeutralGray.rpt", "OfferSpecial.rpt", "OfferTurquoiseBlue.rpt", _
															"OfferVolcanoRed.rpt"}
				ChangeDocument("Offer", documentsOld, "OfferKazakhstan.rpt", PrintCenter.TExternalElementType.CrystalDocument)
			Case TCountry.Belarus
				Dim documentsOld As String() = New String() {"PurchaseReceiptClassic.rpt", "PurchaseReceiptDesertYellow.rpt", _
															"PurchaseReceiptForestGreen.rpt", "PurchaseReceiptLogo.rpt", "PurchaseReceiptMatrix.rpt", _
															"PurchaseReceiptNeutralGray.rpt", "PurchaseReceiptSpecial.rpt", "PurchaseReceiptTurquoiseBlue.rpt", _
															"PurchaseReceiptVolcanoRed.rpt"}
				ChangeDocument("Delivery", documentsOld, "PurchaseReceiptBelarus.rpt", PrintCenter.TExternalElementType.CrystalDocument)
		End Select
	End Sub

	Private Sub ConvertTo_3_07_031()
		Select Case m_config.Country
			Case TCountry.Armenia
				Dim documentsOld As String() = New String() {"CreditOrder.rpt"}
				ChangeDocument("CashBookCreditOrder", documentsOld, "CreditOrderArmenia.rpt", PrintCenter.TExternalElementType.CrystalDocument)

				documentsOld = New String() {"ExpenseOrder.rpt"}
				ChangeDocument("CashBookExpenseOrder", documentsOld, "ExpenseOrderArmenia.rpt", PrintCenter.TExternalElementType.CrystalDocument)
		End Select
	End Sub

	''' <summary>
	''' Unlike the other steps, this one adds documents for every country, with different reports
	''' for Romania.
	''' </summary>
	Private Sub ConvertTo_3_07_033()
		Select Case m_config.Country
			Case TCountry.Romania
				AddDocument("ReceivedCreditNote", "InvoiceNIR3ReturnToSupplier.rpt", PrintCenter.TExternalElementType.CrystalDocument)
				AddDocument("ReceivedDebitNote", "InvoiceNIR3ver2.rpt", PrintCenter.TExternalElementType.CrystalDocument)
			Case Else
				AddDocument("ReceivedCreditNote", "ReceivedDebitCreditNoteClassic.rpt", PrintCenter.TExternalElementType.CrystalDocument)
				AddDocument("ReceivedDebitNote", "ReceivedDebitCreditNoteClassic.rpt", PrintCenter.TExternalElementType.CrystalDocument)
		End Select
	End Sub

	''' <summary>
	''' Russia gets two replacements: Order from the classic report, and Invoice to a newer Russian
	''' report.
	''' </summary>
	Private Sub ConvertTo_3_07_035()
		Select Case m_config.Country
			Case TCountry.Armenia
				Dim documentsOld As String() = New String() {"InvoiceClassic.rpt"}
				ChangeDocument("Invoice", documentsOld, "InvoiceArmenia.rpt", PrintCenter.TExternalElementType.CrystalDocument)
			Case TCountry.Russia
				Dim documentsOld As String() = New String() {"OrderClassic.rpt"}
				ChangeDocument("Order", documentsOld, "OrderRussia.rpt", PrintCenter.TExternalElementType.CrystalDocument)
				documentsOld = New String() {"InvoiceRussia.rpt"}
				ChangeDocument("Invoice", documentsOld, "InvoiceRussia_v3.rpt", PrintCenter.TExternalElementType.CrystalDocument)
		End Select
	End Sub

	Private Sub ConvertTo_3_07_036()
		Select Case m_config.Country
			Case TCountry.Romania
				Dim documentsOld As String() = New String() {"SaleReceiptRomania.rpt"}
				ChangeDocument("Delivery", documentsOld, "InvoiceNIRRomania.rpt", PrintCenter.TExternalElementType.CrystalDocument)
		End Select
	End Sub

	''' <summary>
	''' Used by the version steps. Unlike the Integer overload, it does not check that the file
	''' exists. A key not found in EntryPoints gives EntryID -1. The printer row links to the last
	''' document row, which is the one just added.
	''' </summary>
	Private Sub AddDocument(ByVal entryKey As String, ByVal documentName As String, ByVal documentType As PrintCenter.TExternalElementType)
		Dim entryID As Integer = GetEntryID(entryKey)
		Dim documentPath As String = FullPath(documentName, documentType)
		Dim drDocument As DataRow = m_dsConfig.Tables("Document").NewRow()
		With drDocument
			.Item("FilePath") = documentName
			.Item("Type") = CStr(CInt(documentType))
			.Item("EntryID") = entryID
			.Item("UserID") = 0
			.Item("Action") = CInt(PrintCenter.TDocumentAction.Preview)
		End With
		m_dsConfig.Tables("Document").Rows.Add(drDocument)

		Dim drPrinter As DataRow = m_dsConfig.Tables("Printer").NewRow()
		With drPrinter
			.Item("Document_Id") = m_dsConfig.Tables("Document").Rows(m_dsConfig.Tables("Document").Rows.Count - 1).Item("Document_Id")
			.Item("Path") = "0"
			.Item("Copies") = 1
		End With
		m_dsConfig.Tables("Printer").Rows.Add(drPrinter)
	End Sub

	''' <summary>
	''' Rewrites only rows of the entry whose FilePath exactly equals the old name, using a
	''' case-sensitive match. Other documents of the entry stay as they are.
	''' </summary>
	Private Sub ChangeDocument(ByVal entryKey As String, ByVal documentNameOld As String, ByVal documentNameNew As String, ByVal documentTypeNew As PrintCenter.TExternalElementType)
		Dim entryID As Integer = GetEntryID(entryKey)
		Dim drDocument As DataRow
		For Each drDocument In m_dsConfig.Tables("Document").Rows
			If CInt(drDocument("EntryID")) = entryID AndAlso CStr(drDocument("FilePath")) = documentNameOld Then
				drDocument.Item("FilePath") = documentNameNew
				drDocument.Item("Type") = CInt(documentTypeNew)
			End If
		Next
	End Sub

	''' <summary>
	''' Same as the single-name overload, but a row matching any name in documentsOld is changed.
	''' </summary>
	Private Sub ChangeDocument(ByVal entryKey As String, ByVal documentsOld As String(), ByVal documentNameNew As String, ByVal documentTypeNew As PrintCenter.TExternalElementType)
		Dim entryID As Integer = GetEntryID(entryKey)
		Dim drDocument As DataRow
		Dim documentNameOld As String
		For Each drDocument In m_dsConfig.Tables("Document").Rows
			For Each documentNameOld In documentsOld
				If CInt(drDocument("EntryID")) = entryID AndAlso CStr(drDocument("FilePath")) = documentNameOld Then
					drDocument.Item("FilePath") = documentNameNew
					drDocument.Item("Type") = CInt(documentTypeNew)
				End If
			Next documentNameOld
		Next
	End Sub

	Private Sub DeleteDocument(ByVal entryKey As String, ByVal documentName As String)
		For i As Integer = 0 To m_dsConfig.Tables("Documents").Rows.Count - 1
			If CBool(m_dsConfig.Tables("Documents").Rows(i)("FilePath")) Then
				m_dsConfig.Tables("Documents").Rows(i).Delete()
			End If
		Next
	End Sub

	''' <summary>
	''' Reads the embedded EntryPoints.xml again on every call and returns the ID of the first Entry
	''' whose Key matches, or -1 if none does.
	''' </summary>
	Private Function GetEntryID(ByVal key As String) As Integer

		Dim entryID As Integer = -1
		Dim streamToEntryPoints As Stream = Me.GetType().Assembly.GetManifestResourceStream("Telbebex.Documents.EntryPoints.xml")
		Dim dsEntryPoints As New DataSet
		dsEntryPoints.ReadXml(streamToEntryPoints)
		Dim filterView As New DataView(dsEntryPoints.Tables("Entry"))
		filterView.RowFilter = "Key = '" & key & "'"
		If (filterView.Count > 0) Then
			entryID = CInt(filterView(0).Row("ID"))
		End If
		Return entryID
	End Function

	''' <summary>
	''' Returns the style variant only when that file exists in the Documents folder; otherwise it
	''' returns the input unchanged. For example, "InvoiceClassic.rpt" with ForestGreen becomes
	''' "InvoiceForestGreen.rpt" if that file is present.
	''' </summary>
	Private Function GetStyledDocumentName(ByVal documentName As String, ByVal documentStyle As TDocStyles) As String

		GetStyledDocumentName = documentName

		If documentStyle = TDocStyles.None OrElse Not documentName.ToLower.Contains("classic") Then
			Return GetStyledDocumentName ' if documentStyle="" it means that we are in the "brief" mode and "special" documentStyle and can leave the document name as it is.
		End If

		' A style not listed below leaves this empty, so "InvoiceClassic.rpt" would be tried as
		' "Invoice.rpt".
		Dim styleFileName As String = String.Empty

		Select Case documentStyle
			Case TDocStyles.DesertYellow
				styleFileName = "DesertYellow"
			Case TDocStyles.ForestGreen
				styleFileName = "ForestGreen"
			Case TDocStyles.VolcanoRed
				styleFileName = "VolcanoRed"
			Case TDocStyles.TurquoiseBlue
				styleFileName = "TurquoiseBlue"
			Case TDocStyles.NeutralGray
				styleFileName = "NeutralGray"
			Case TDocStyles.Logo
				styleFileName = "Logo"
			Case TDocStyles.Matrix
				styleFileName = "Matrix"
			Case TDocStyles.Special
				styleFileName = "Special"
		End Select

		' Drops the last four characters, which are expected to be ".rpt". The "classic" suffix is
		' replaced only when it sits right before the extension; names that contain "classic"
		' elsewhere are rebuilt unchanged.
		documentName = documentName.Substring(0, documentName.Length - 4)
		If documentName.ToLower.EndsWith("classic") Then
			documentName = documentName.Substring(0, documentName.Length - 7)
			documentName &= styleFileName
		End If
		documentName &= ".rpt"

		If File.Exists(FullPath(documentName, PrintCenter.TExternalElementType.CrystalDocument)) Then
			Return documentName
		End If
	End Function
#End Region

End Class
