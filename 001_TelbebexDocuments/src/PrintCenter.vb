' Keeps the per-country setup of which documents each entry point prints, previews or lets the
' user choose, for which users, on which printers and in how many copies, and runs them on an
' operation's data. Load reads the saved XML, passes it through Conversion, adds a translated
' Entry table, display columns and a version row, and saves a stripped copy when anything changed.
' Print(entryKey) maps the key to an entry ID, fills the e-mail fields, filters Document rows for
' that entry and user, and dispatches each by type. m_printAndSendEmail carries the print-or-email
' state between calls. One constructor serves setup editing; the other prints a caller's dataset.
Imports Telbebex.Setup
Imports System.Xml
Imports System.IO
Imports Telbebex.Common
Imports System.Data
Imports System.Resources
Imports Telbebex.Controls
Imports System.Drawing.Printing
Imports System.Threading
Imports CrystalDecisions.Shared

Public Class PrintCenter
    Implements IDisposable

    ''' <summary>
    ''' Base of the configuration file name; ConfigFileName appends the active country abbreviation
    ''' and ".xml", so each country keeps its own file.
    ''' </summary>
    Private Const _configFileName As String = "PrintCenterConfig"

    ''' <summary>
    ''' Configuration dataset. The code reads a Document table (Document_Id, FilePath, Type,
    ''' EntryID, UserID, Action) and a Printer table (Document_Id, Path, Copies) from it, and
    ''' CustomizeConfigDataSet adds Entry, Properties and the Entry_Document relation. A Printer
    ''' Path of "0" stands for the system default printer and a UserID of 0 for every user.
    ''' </summary>
    Private dsConfig As DataSet
    ''' <summary>
    ''' Data the documents are rendered from. Before each document is printed,
    ''' SetSourceDataSetIsOriginalValue writes the IsOriginal flag into its Configuration table, and
    ''' GetOperationAcct reads its OperationHeader row for the invoice or receipt number.
    ''' </summary>
    Private dsSource As DataSet

    Private m_config As Configuration
    Private m_dbApp As Data.Database
    Private m_usersTable As DataTable
    Private m_printersTable As DataTable
    Private m_possibleActions As DataTable
    ''' <summary>
    ''' True only for the print constructor; CustomizeConfigDataSet then skips the DocumentName,
    ''' DocumentType and Available columns used by the setup screens.
    ''' </summary>
    Private m_printMode As Boolean
    ''' <summary>
    ''' Copy mode, applied only to the first document that reaches printing within one Print call;
    ''' every later document of the same entry prints once.
    ''' </summary>
    Private m_documentCopies As TDocumentCopies
    ''' <summary>
    ''' Created only by the editing constructor and left Nothing in print mode. GetDocumentName
    ''' reads it for existing Crystal, Excel and user-report files, so that path depends on the
    ''' editing constructor.
    ''' </summary>
    Private m_cache As DocumentDetailsCache
    ''' <summary>
    ''' Entry of the current Print call; GetOperationAcct uses it to choose between invoice and
    ''' receipt number, and SetEmailProperties uses it to pick the attachment name and subject.
    ''' </summary>
    Private m_entryID As Integer

    ''' <summary>
    ''' E-mail state kept between calls. As the code reads it: None prints only, PrintAndSend prints
    ''' and also e-mails, Send e-mails without printing, and None_Exit makes Print and the Crystal
    ''' and Excel routines return without work. EmailHasBeenSent moves it on after a send.
    ''' </summary>
    Private m_printAndSendEmail As Commonmodule.PrintAndSendEmail = Commonmodule.PrintAndSendEmail.None

    Property ConfigurationDataSet() As DataSet
        Get
            Return dsConfig
        End Get
        Set(ByVal value As DataSet)
            dsConfig = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only; a replacement is used by every later Print call and is disposed by Dispose, even
    ''' though it came from outside.
    ''' </summary>
    WriteOnly Property SourceDataSet() As DataSet
        Set(ByVal value As DataSet)
            dsSource = value
        End Set
    End Property

    ''' <summary>
    ''' ActiveUsersTable, PossibleActions and InstalledPrintersTable are built only by the editing
    ''' constructor, so all three stay Nothing on an instance made for printing.
    ''' </summary>
    ReadOnly Property ActiveUsersTable() As DataTable
        Get
            Return m_usersTable
        End Get
    End Property

    ReadOnly Property PossibleActions() As DataTable
        Get
            Return m_possibleActions
        End Get
    End Property

    ReadOnly Property InstalledPrintersTable() As DataTable
        Get
            Return m_printersTable
        End Get
    End Property

    ReadOnly Property ConfigFileName() As String
        Get
            ' With an abbreviation of XX the file is PrintCenterConfigXX.xml under the application
            ' data path; m_config must be set before this is read.
            Return Path.Combine(GetApplicationDataPath, _configFileName & m_config.ActiveCountryAbbreviation() & ".xml")
        End Get
    End Property

    ReadOnly Property DefaultConfigStream() As Stream
        Get
            Dim resourceStream As Stream = Nothing
            ' Looks first for an embedded default configuration named after the active country, in
            ' the form Telbebex.Documents.XX.xml.
            resourceStream = Me.GetType.Assembly.GetManifestResourceStream("Telbebex.Documents." & m_config.ActiveCountryAbbreviation & ".xml")
            If resourceStream Is Nothing Then
                ' A country without its own resource falls back to the fixed
                ' Telbebex.Documents.BG.xml resource; Nothing is returned only if that one is
                ' missing as well.
                resourceStream = Me.GetType.Assembly.GetManifestResourceStream("Telbebex.Documents" & ".BG.xml")
            End If
            Return resourceStream
        End Get
    End Property
    ReadOnly Property DummySourceStream() As Stream
        Get
            Dim resourceStream As Stream = Nothing
            ' Picks the sample operation data shown by the setup screens: US, CA and EN share
            ' DummySourceUS.xml and every other country uses DummySource.xml.
            Select Case m_config.Country
                Case Commonmodule.TCountry.US, Commonmodule.TCountry.CA, Commonmodule.TCountry.EN
                    resourceStream = Me.GetType.Assembly.GetManifestResourceStream("Telbebex.Documents." & "DummySourceUS.xml")
                Case Else
                    resourceStream = Me.GetType.Assembly.GetManifestResourceStream("Telbebex.Documents." & "DummySource.xml")

            End Select
            Return resourceStream
        End Get
    End Property

    Property DocumentCopies() As TDocumentCopies
        Get
            Return m_documentCopies
        End Get
        Set(ByVal value As TDocumentCopies)
            m_documentCopies = value
        End Set
    End Property

    ''' <summary>
    ''' Constructor for the setup screens: it loads sample source data and builds the user, action
    ''' and printer lookup tables, but does not call Load, so dsConfig stays an empty dataset until
    ''' it is filled from outside.
    ''' </summary>
    Sub New(ByVal dbApp As Data.Database, ByVal currentConfig As Setup.Configuration)
        MyBase.New()

        m_printMode = False
        dsConfig = New DataSet
        dsSource = New DataSet
        m_cache = New DocumentDetailsCache
        m_config = currentConfig
        m_dbApp = dbApp
        ' The sample source needs m_config, assigned above, because DummySourceStream switches on
        ' its Country; the sample gives previews data to render.
        dsSource.ReadXml(DummySourceStream)
        ' FillActiveUsersTable queries m_dbApp, so it must follow that assignment; without a
        ' database the users table is not created.
        FillActiveUsersTable()
        FillPossibleActions()
        FillInstalledPrintersTable()
        m_documentCopies = TDocumentCopies.Original
    End Sub

    ''' <summary>
    ''' Constructor for printing: the caller's dataset becomes the source, no lookup tables or cache
    ''' are built, and the configuration is loaded right away.
    ''' </summary>
    Sub New(ByVal sourceDataSet As DataSet, ByVal dbApp As Data.Database, ByVal currentConfig As Configuration)
        MyBase.New()

        m_printMode = True
        dsConfig = New DataSet
        dsSource = sourceDataSet
        m_cache = Nothing
        m_dbApp = dbApp
        m_config = currentConfig

        ' Load must come after m_config and m_printMode are set: ConfigFileName reads the country
        ' from m_config and CustomizeConfigDataSet checks m_printMode.
        Load()
        m_documentCopies = TDocumentCopies.Original
    End Sub

#Region " IDisposable Support "

    Private disposedValue As Boolean = False

    ' IDisposable

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' disposedValue makes repeated calls harmless; the tables and datasets are disposed only
        ' when called through Dispose().
        If Not Me.disposedValue Then
            If disposing Then
                If m_usersTable IsNot Nothing Then
                    m_usersTable.Dispose()
                End If

                If m_printersTable IsNot Nothing Then
                    m_printersTable.Dispose()
                End If

                If m_possibleActions IsNot Nothing Then
                    m_possibleActions.Dispose()
                End If

                If dsConfig IsNot Nothing Then
                    dsConfig.Dispose()
                End If

                ' dsSource is disposed here also when it came from the print constructor or the
                ' SourceDataSet setter, so the caller's dataset cannot be used after Dispose.
                If dsSource IsNot Nothing Then
                    dsSource.Dispose()
                End If
            End If

            ' Add code here to release the unmanaged resource.
            If dsConfig IsNot Nothing Then
                dsConfig = Nothing
            End If

            If dsSource IsNot Nothing Then
                dsSource = Nothing
            End If

            ' References are dropped in both paths, so after this any member that reads m_config
            ' or m_dbApp finds Nothing.
            If m_dbApp IsNot Nothing Then
                m_dbApp = Nothing
            End If

            If m_config IsNot Nothing Then
                m_config = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

#End Region
    ''' <summary>
    ''' Advances the e-mail state after a send: PrintAndSend becomes None, so later documents are
    ''' only printed, and Send becomes None_Exit, so the Print loop and the Crystal and Excel
    ''' routines skip everything that follows. Other values are left as they are.
    ''' </summary>
    Public Shared Sub EmailHasBeenSent(ByRef printAndSendEmail As PrintAndSendEmail)
        If printAndSendEmail = Commonmodule.PrintAndSendEmail.PrintAndSend Then
            printAndSendEmail = Commonmodule.PrintAndSendEmail.None
        ElseIf printAndSendEmail = Commonmodule.PrintAndSendEmail.Send Then
            printAndSendEmail = Commonmodule.PrintAndSendEmail.None_Exit
        End If
    End Sub
    ''' <summary>
    ''' Loads, converts, completes and, if needed, saves the configuration into dsConfig. It needs a
    ''' fresh dataset, because CustomizeConfigDataSet adds the Entry table and relation, and a
    ''' DataSet rejects a second table or relation of the same name.
    ''' </summary>
    Public Sub Load()
        ' If there is no configuration file fill the UI with entry point names only.
        If Not File.Exists(ConfigFileName) Then
            ' With no saved file, Conversion receives Nothing and its ConfigDataset replaces
            ' dsConfig below.
            dsConfig = Nothing

        Else
            ' Load existing configuration.
            LoadFrom(ConfigFileName)
        End If

        ' Conversion works on the loaded dataset; its ConfigDataset result becomes the
        ' configuration and its Changed flag is one of the two reasons to save.
        Dim converter As New Conversion(dsConfig, m_config)
        converter.Convert()
        dsConfig = converter.ConfigDataset

        ' Customize config dataset before save.
        CustomizeConfigDataSet()

        ' Or, not OrElse, evaluates ContainsInvalidUsers every time, so unknown users are reset to
        ' 0 even when the conversion alone would force a save. Save writes a stripped copy, so the
        ' columns and tables added by CustomizeConfigDataSet stay out of the file.
        If converter.Changed Or ContainsInvalidUsers() Then
            'Save changes
            Save()
        End If

        ' Disposed only after its ConfigDataset has been taken over into dsConfig.
        converter.Dispose()
    End Sub

    ''' <summary>
    ''' Resets every Document row whose UserID no longer exists in Users to 0, which the Print
    ''' filter reads as all users, and reports whether any row changed. Each non-zero UserID costs
    ''' one database query, repeated for duplicate IDs.
    ''' </summary>
    Private Function ContainsInvalidUsers() As Boolean
        Dim invalidUsers As Boolean = False
        Dim userID As Int32 = 0
        For Each row As DataRow In dsConfig.Tables("Document").Rows
            userID = CInt(row("UserID"))
            If userID <> 0 Then
                'user is selected
                If Not DoesUserExist(userID) Then
                    row("UserID") = 0
                    invalidUsers = True
                End If
            End If
        Next row
        Return invalidUsers
    End Function

    Private Function DoesUserExist(ByVal userID As Int32) As Boolean
        Dim doesExist As Boolean = False
        ' The ID goes as a parameter to the ? placeholder; a count above zero means the user
        ' exists.
        If CInt(m_dbApp.ExecuteScalar("SELECT COUNT(1) FROM Users WHERE ID = ?", userID)) > 0 Then
            doesExist = True
        End If

        Return doesExist
    End Function

    ''' <summary>
    ''' Always writes to the country file named by ConfigFileName.
    ''' </summary>
    Sub Save()
        SaveAs(ConfigFileName)
    End Sub

    ''' <summary>
    ''' Reads into the dataset already held by dsConfig; a missing path leaves it unchanged without
    ''' error.
    ''' </summary>
    Public Sub LoadFrom(ByVal filePath As String)
        If File.Exists(filePath) Then
            dsConfig.ReadXml(filePath)
        End If
    End Sub

    ''' <summary>
    ''' Writes the copy from ClearConfigDataSet, so dsConfig itself keeps its display columns, Entry
    ''' table and relation for further editing.
    ''' </summary>
    Public Sub SaveAs(ByVal filePath As String)
        ClearConfigDataSet().WriteXml(filePath)
    End Sub

    ''' <summary>
    ''' Replaces the configuration with the country's embedded default, starting from a new dataset
    ''' so CustomizeConfigDataSet can add the Entry table and relation again. Nothing is converted
    ''' or saved; the file changes only on a later Save.
    ''' </summary>
    Sub RestoreDefaultConfig()
        dsConfig = New DataSet
        dsConfig.ReadXml(DefaultConfigStream)
        CustomizeConfigDataSet()
    End Sub

    ''' <summary>
    ''' Entry-point print: PrintAndSendEmail selects printing, e-mail or both for this call. The key
    ''' is resolved through EntryPoints.xml, so an unknown key gives entry -1 and normally no
    ''' documents.
    ''' </summary>
    Sub Print(ByVal entryKey As String, Optional ByVal PrintAndSendEmail As Commonmodule.PrintAndSendEmail = Commonmodule.PrintAndSendEmail.None)
        ' Once a Send has finished the state is None_Exit, and from then on every later call of
        ' this overload on the instance returns here, because the state is only replaced after
        ' this check.
        If m_printAndSendEmail = Commonmodule.PrintAndSendEmail.None_Exit Then
            Exit Sub
        End If
        m_printAndSendEmail = PrintAndSendEmail
        m_entryID = GetEntryID(entryKey)
        ' The e-mail fields must be filled before printing, because the Crystal routines clone
        ' EmailProperties into the queue when they send.
        SetEmailProperties()

        Print(m_entryID)
    End Sub

    ''' <summary>
    ''' Prints or previews every configured document of one entry for the active user. Errors are
    ''' reported through ErrorReport and followed by one warning message; nothing is thrown to the
    ''' caller. Calling this overload directly skips the e-mail field setup done by the key
    ''' overload.
    ''' </summary>
    Public Sub Print(ByVal entryID As Integer)
        Dim errFlag As Boolean = False
        Dim dvDocuments As DataView
        Dim dvChoose As DataView
        Dim dtDocuments As DataTable
        Dim dtPrinters As DataView
        Try
            m_entryID = entryID
            ' Without a source dataset nothing is printed and no message appears.
            If dsSource IsNot Nothing Then
                ' Get currently active documents for this entry and show the choose form if needed.
                dvDocuments = New DataView(dsConfig.Tables("Document"))
                ' For entry 2 and active user 5 the filter is "EntryID = 2 AND (UserID = 0 OR
                ' UserID = 5)": rows for all users plus rows for this user only.
                dvDocuments.RowFilter = "EntryID = " & entryID & " AND (UserID = 0 OR UserID = " & m_config.ActiveUserID & ")"
                ' ToTable gives a separate table, so the choose form and the loop below never
                ' change the Document rows in dsConfig.
                dtDocuments = dvDocuments.ToTable()
                dvDocuments.Dispose()

                dvChoose = New DataView(dtDocuments)
                ' Action 2 is TDocumentAction.Choose; one such row is enough to show the form for
                ' the whole entry.
                dvChoose.RowFilter = "Action = 2"

                If dvChoose.Count > 0 Then
                    Dim chooseForm As New ChooseDocumentForm
                    chooseForm.DocumentsTable = dtDocuments
                    chooseForm.EntryID = entryID
                    chooseForm.ShowDialog()
                    ' The form's table replaces the filtered one, so whatever actions the user
                    ' picked there decide what is printed below.
                    dtDocuments = chooseForm.DocumentsTable
                End If
                dvChoose.Dispose()

                If dtDocuments.Rows.Count > 0 Then
                    ' ActiveDocuments needs at least one row with Print or Preview; an entry whose
                    ' rows are all None or still Choose prints nothing and shows no message.
                    If ActiveDocuments(dtDocuments) Then
                        ' The view's filter is reset per document, and each ToTable call below
                        ' hands PrintDocument its own copy of that document's printer rows.
                        dtPrinters = New DataView(dsConfig.Tables("Printer"))
                        Dim copies As Integer = 0
                        Dim firstDocumentPrinted As Boolean = False
                        For index = 0 To dtDocuments.Rows.Count - 1
                            ' A completed Send turns the state into None_Exit inside
                            ' PrintDocument, which ends the loop before the next document.
                            If m_printAndSendEmail = Commonmodule.PrintAndSendEmail.None_Exit Then
                                Exit For
                            End If
                            Dim type As Integer = CInt(dtDocuments.Rows(index)("Type"))
                            Dim filePath As String = FullPath(CStr(dtDocuments.Rows(index)("FilePath")), CType(type, TExternalElementType))
                            Dim action As TDocumentAction = CType(CInt(dtDocuments.Rows(index)("Action")), TDocumentAction)
                            'If the current entry point is equal to the second parameter get its printer configuration 
                            'and print the entry point's document style.
                            dtPrinters.RowFilter = "Document_Id = " & CStr(dtDocuments.Rows(index)("Document_Id"))
                            ' Set default value before print.
                            SetSourceDataSetIsOriginalValue(True)
                            ' Every document starts as an original; only the copy branches below
                            ' clear the flag. Rows with action None are skipped entirely and do
                            ' not count as the first document.
                            If action <> TDocumentAction.None Then
                                If Not firstDocumentPrinted Then
                                    ' Copy mode applies to the first document only. Example with
                                    ' OriginalAndTwoCopies: the first call prints with IsOriginal
                                    ' 1, the next two with IsOriginal 0. Copy prints once with
                                    ' IsOriginal 0.
                                    Select Case m_documentCopies
                                        Case TDocumentCopies.Original
                                            errFlag = PrintDocument(filePath, CType(type, TExternalElementType), action, dtPrinters.ToTable)
                                            ' Change value after print.
                                            SetSourceDataSetIsOriginalValue(False)
                                        Case TDocumentCopies.Copy
                                            ' Set default value before print.
                                            SetSourceDataSetIsOriginalValue(False)
                                            errFlag = PrintDocument(filePath, CType(type, TExternalElementType), action, dtPrinters.ToTable)
                                        Case TDocumentCopies.OriginalAndCopy
                                            errFlag = PrintDocument(filePath, CType(type, TExternalElementType), action, dtPrinters.ToTable)
                                            ' Change value after print.
                                            SetSourceDataSetIsOriginalValue(False)
                                            errFlag = PrintDocument(filePath, CType(type, TExternalElementType), action, dtPrinters.ToTable)
                                        Case TDocumentCopies.OriginalAndTwoCopies
                                            errFlag = PrintDocument(filePath, CType(type, TExternalElementType), action, dtPrinters.ToTable)
                                            ' Change value after print.
                                            SetSourceDataSetIsOriginalValue(False)
                                            errFlag = PrintDocument(filePath, CType(type, TExternalElementType), action, dtPrinters.ToTable)
                                            errFlag = PrintDocument(filePath, CType(type, TExternalElementType), action, dtPrinters.ToTable)
                                    End Select
                                    ' Set even when the first document's action is Choose, which
                                    ' PrintDocument ignores, so copy mode is used at most once per
                                    ' call.
                                    firstDocumentPrinted = True
                                Else
                                    ' Later documents print once, with IsOriginal 1 set at the top
                                    ' of the loop.
                                    errFlag = PrintDocument(filePath, CType(type, TExternalElementType), action, dtPrinters.ToTable)
                                End If
                            End If
                        Next
                        dtPrinters.Dispose()
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception in the loop is reported and stops the remaining documents; errFlag
            ' then triggers the message below.
            Controls.ErrorReport.ShowError(ex, "Telbebex Warehouse.Documents.PrintCenter.PrintCenter.Print(" & entryID & ")", "")
            errFlag = True
        End Try

        Try
            ' The message box has its own handler, so a failing resource lookup or dialog is
            ' reported rather than thrown.
            If errFlag Then
                MIMessageBox.Show(Resources.Dictionary.GetResource("strErrorPrintingDocument"), Resources.Dictionary.GetResource("strAttention"), MIMessageBox.MIMessageBoxButtons.OK, MIMessageBox.MIMessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            Controls.ErrorReport.ShowError(ex, "Telbebex Warehouse.Documents.PrintCenter.PrintCenter.Print(" & entryID & ")", "")
        End Try

    End Sub

    ''' <summary>
    ''' Builds one stream per Crystal document copy for an entry key, with the same user filter and
    ''' first-document copy rules as Print but without printers, the choose form or e-mail. Only
    ''' Crystal documents whose action is not None are included, so Print, Preview and Choose rows
    ''' all produce streams.
    ''' </summary>
    Public Function GetDocumentStreamCollection(ByVal entryKey As String) As Collection
        Dim streamCollection As New Collection
        Dim entryID As Integer = GetEntryID(entryKey)
        Dim firstDocumentPrinted As Boolean = False

        Dim dvDocuments As New DataView(dsConfig.Tables("Document"))
        dvDocuments.RowFilter = "EntryID = " & entryID & " AND (UserID = 0 OR UserID = " & m_config.ActiveUserID & ")"
        Dim dtDocuments As DataTable = dvDocuments.ToTable()
        dvDocuments.Dispose()

        For index = 0 To dtDocuments.Rows.Count - 1
            Dim type As Integer = CInt(dtDocuments.Rows(index)("Type"))
            Dim filePath As String = FullPath(CStr(dtDocuments.Rows(index)("FilePath")), CType(type, TExternalElementType))
            Dim action As TDocumentAction = CType(CInt(dtDocuments.Rows(index)("Action")), TDocumentAction)

            ' Excel, external and user-report documents are skipped here, and a skipped row does
            ' not count as the first document.
            If type = TExternalElementType.CrystalDocument AndAlso action <> TDocumentAction.None Then
                Dim document As CrystalReportsDocument
                ' Set default value before print.
                SetSourceDataSetIsOriginalValue(True)

                ' With OriginalAndCopy the collection gets two streams for the first document, the
                ' first rendered with IsOriginal 1 and the second with 0.
                If Not firstDocumentPrinted Then
                    Select Case m_documentCopies
                        Case TDocumentCopies.Original
                            document = New CrystalReportsDocument(filePath, dsSource, m_config)
                            streamCollection.Add(document.ToStream)
                            If document IsNot Nothing Then
                                document.Dispose()
                            End If
                            ' Change value after print.
                            SetSourceDataSetIsOriginalValue(False)
                        Case TDocumentCopies.Copy
                            SetSourceDataSetIsOriginalValue(False)
                            Dim document2 As New CrystalReportsDocument(filePath, dsSource, m_config)
                            streamCollection.Add(document2.ToStream)
                            If document2 IsNot Nothing Then
                                document2.Dispose()
                            End If
                        Case TDocumentCopies.OriginalAndCopy
                            Dim document3 As New CrystalReportsDocument(filePath, dsSource, m_config)
                            streamCollection.Add(document3.ToStream)
                            If document3 IsNot Nothing Then
                                document3.Dispose()
                            End If
                            ' Change value after print.
                            SetSourceDataSetIsOriginalValue(False)
                            Dim document4 As New CrystalReportsDocument(filePath, dsSource, m_config)
                            streamCollection.Add(document4.ToStream)
                            If document4 IsNot Nothing Then
                                document4.Dispose()
                            End If
                        Case TDocumentCopies.OriginalAndTwoCopies
                            Dim document5 As New CrystalReportsDocument(filePath, dsSource, m_config)
                            streamCollection.Add(document5.ToStream)
                            If document5 IsNot Nothing Then
                                document5.Dispose()
                            End If
                            ' Change value after print.
                            SetSourceDataSetIsOriginalValue(False)
                            ' One document rendered with IsOriginal 0 supplies both copy streams,
                            ' giving three streams in all for OriginalAndTwoCopies.
                            Dim document6 As New CrystalReportsDocument(filePath, dsSource, m_config)
                            streamCollection.Add(document6.ToStream)
                            streamCollection.Add(document6.ToStream)
                            If document6 IsNot Nothing Then
                                document6.Dispose()
                            End If
                    End Select
                    firstDocumentPrinted = True
                Else
                    Dim document7 As New CrystalReportsDocument(filePath, dsSource, m_config)
                    streamCollection.Add(document7.ToStream)
                    If document7 IsNot Nothing Then
                        document7.Dispose()
                    End If
                End If
            End If
        Next
        ' The collection is empty when the key is unknown or no Crystal document qualifies.
        Return streamCollection
    End Function

    ''' <summary>
    ''' Previews one document from the setup screens, resolving the stored file name through
    ''' FullPath. Failures, including a missing file, are reported and followed by a warning message
    ''' rather than thrown.
    ''' </summary>
    Public Sub Preview(ByVal documentFilePath As String, ByVal type As TExternalElementType)
        Try
            Dim filePath As String = FullPath(documentFilePath, type)
            If File.Exists(filePath) Then
                Select Case type
                    Case TExternalElementType.CrystalDocument
                        PreviewCrystalDocument(filePath)
                    Case TExternalElementType.ExcelDocument
                        PrintPreviewExcelDocument(filePath)
                    Case TExternalElementType.ExternalApplication
                        ' External applications have no preview here: the program is run through
                        ' Print with the default printer and one copy.
                        Dim externalApp As New ExternalApplication(filePath, dsSource)
                        externalApp.Print(GetDefaultPrinter, 1)
                    Case TExternalElementType.UserReportsDocument
                        PreviewUserReportsDocument(filePath)
                    Case Else
                        Throw New Exception("Unhandled document type.")
                End Select
            Else
                Throw New Exception("Document " & documentFilePath & " can't be found.")
            End If
        Catch ex As Exception
            Controls.ErrorReport.ShowError(ex, "Telbebex Warehouse.Documents.PrintCenter.PrintCenter()", "")
            MIMessageBox.Show(Resources.Dictionary.GetResource("strNotAvalableDocument"), Resources.Dictionary.GetResource("strAttention"), MIMessageBox.MIMessageBoxButtons.OK, MIMessageBox.MIMessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Document description exchanged with the setup screens. GetCurrentDocumentDetails fills only
    ''' ID, Path and DocumentType; AddDocument and EditDocument read Path, DocumentType and ID.
    ''' </summary>
    Public Structure DocumentDetails
        Public ID As Integer
        Public Name As String
        Public Path As String
        Public Description As String
        Public [Group] As String
        Public DocumentType As TExternalElementType
        Public Country As String
        Public VisualStyle As Commonmodule.TDocStyles
        Public UserLevel As Integer
        Public DatabaseType As Commonmodule.DatabaseType
        Public Author As String
    End Structure

    ''' <summary>
    ''' An ID with no Document row returns a default structure: ID 0, Path Nothing and DocumentType
    ''' CrystalDocument (0).
    ''' </summary>
    Public Function GetCurrentDocumentDetails(ByVal documentID As Integer) As DocumentDetails
        Dim details As New DocumentDetails
        Dim dvCurrentDocument As New DataView(dsConfig.Tables("Document"))
        dvCurrentDocument.RowFilter = "Document_Id = " & documentID

        If dvCurrentDocument.Count > 0 Then
            details.ID = documentID
            details.Path = CStr(dvCurrentDocument(0).Row("FilePath"))
            details.DocumentType = CType(CInt(dvCurrentDocument(0).Row("Type")), TExternalElementType)
        End If
        dvCurrentDocument.Dispose()

        Return details
    End Function

    ''' <summary>
    ''' Three-line tooltip text of caption, type and description. Types other than Excel, Crystal
    ''' and external application return an empty string.
    ''' </summary>
    Public Function GetDocumentToolTipDescription(ByVal filePath As String, ByVal type As TExternalElementType) As String
        Dim description As String = String.Empty
        Select Case type
            Case TExternalElementType.ExcelDocument
                Dim details As ExcelDocument.ExcelDocumentsDetails = ExcelDocument.GetExcelDocumentDetails(filePath, ExcelDocument.DocumentTypeStruct.All)
                description = details.Caption & vbNewLine & _
                details.Type & vbNewLine & _
                details.Description
            Case TExternalElementType.CrystalDocument
                Dim details As CrystalReportsDocument.CrystalDocumentsDetails
                Dim tmpCrystalDoc As New CrystalReportsDocument(filePath)
                details = tmpCrystalDoc.GetCrystalDocumentDetails()
                description = details.Caption & vbNewLine & _
                details.Type & vbNewLine & _
                details.Description
                tmpCrystalDoc.Dispose()
            Case TExternalElementType.ExternalApplication
                Dim details As ExternalApplication.ExternalExeDetails
                Dim externalApp As New ExternalApplication(filePath)
                details = externalApp.GetExternalExeDetails
                description = details.Caption & vbNewLine & _
                details.Type & vbNewLine & _
                details.Description
        End Select

        Return description
    End Function

    ''' <summary>
    ''' Adds a Document row for the entry plus one Printer row for it. A new document applies to all
    ''' users (UserID 0), starts as Preview, is marked available, and prints once on the default
    ''' printer ("0").
    ''' </summary>
    Public Sub AddDocument(ByVal details As DocumentDetails, ByVal entryID As Integer)
        Dim documentFile As String = FullPath(details.Path, details.DocumentType)
        Dim newRowDocument As DataRow = dsConfig.Tables("Document").NewRow
        With newRowDocument
            .Item("FilePath") = details.Path
            .Item("DocumentName") = GetDocumentName(documentFile, details.DocumentType)
            'This is made for backward capability with the older versions of the program
            .Item("Type") = CStr(details.DocumentType)
            .Item("DocumentType") = GetDocumentType(details.DocumentType)
            .Item("EntryID") = entryID
            .Item("UserID") = 0
            .Item("Action") = CInt(TDocumentAction.Preview)
            .Item("Available") = True
        End With
        dsConfig.Tables("Document").Rows.Add(newRowDocument)

        Dim newRowPrint As DataRow = dsConfig.Tables("Printer").NewRow
        With newRowPrint
            ' The new row is the last in the table because Rows.Add appends, so its Document_Id,
            ' which must be set by the time the row is added, links the printer row to it.
            .Item("Document_Id") = dsConfig.Tables("Document").Rows(dsConfig.Tables("Document").Rows.Count - 1).Item("Document_Id")
            .Item("Path") = "0"
            .Item("Copies") = 1
        End With
        dsConfig.Tables("Printer").Rows.Add(newRowPrint)
    End Sub

    ''' <summary>
    ''' Updates path, type, display name and action of an existing Document row; EntryID, UserID and
    ''' its Printer rows stay as they are.
    ''' </summary>
    Public Sub EditDocument(ByVal details As DocumentDetails, ByVal previousAction As Integer)
        Dim documentFile As String = FullPath(details.Path, details.DocumentType)
        ' Rows.Find searches the Document table's primary key, and details.ID is matched against
        ' it.
        Dim documentRow As DataRow = dsConfig.Tables("Document").Rows.Find(details.ID)

        With documentRow
            .Item("FilePath") = details.Path
            .Item("DocumentName") = GetDocumentName(documentFile, details.DocumentType)
            'This is made for backward capability with the older versions of the program
            .Item("Type") = CStr(details.DocumentType)
            .Item("DocumentType") = GetDocumentType(details.DocumentType)
            ' Action comes from previousAction, not from details, which carries no action field.
            .Item("Action") = previousAction
            .Item("Available") = True
        End With
    End Sub

    ''' <summary>
    ''' Sends every Printer row whose printer is no longer installed to the default printer ("0")
    ''' and shows a single warning however many rows were changed.
    ''' </summary>
    Public Sub CheckForMissingPrinters()
        Dim missingPrinter As Boolean = False
        For Each row As DataRow In dsConfig.Tables("Printer").Rows
            If Not IsPrinterActive(CStr(row("Path"))) Then
                row("Path") = "0"
                missingPrinter = True
            End If
        Next
        If missingPrinter Then
            MIMessageBox.Show(Resources.Dictionary.GetResource("strMissingPrintersRedirection"), Resources.Dictionary.GetResource("strWarning"), MIMessageBox.MIMessageBoxButtons.OK, MIMessageBox.MIMessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Shows one warning if any Document row is marked unavailable. The Available column exists
    ''' only after CustomizeConfigDataSet ran in editing mode.
    ''' </summary>
    Public Sub CheckForMissingDocuments()
        Dim missingDocument As Boolean = False
        For Each row As DataRow In dsConfig.Tables("Document").Rows
            If CBool(row("Available")) Then
                ' Available: the next row is looked at.
            Else
                missingDocument = True
                Exit For
            End If
        Next
        If missingDocument Then
            MIMessageBox.Show(Resources.Dictionary.GetResource("strMissingDocuments"), Resources.Dictionary.GetResource("strWarning"), MIMessageBox.MIMessageBoxButtons.OK, MIMessageBox.MIMessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Values stored in the Action column. ActiveDocuments relies on Print and Preview being the
    ''' adjacent values 0 and 1.
    ''' </summary>
    Public Enum TDocumentAction As Integer
        None = -1
        Print = 0
        Preview = 1
        Choose = 2
    End Enum

    ''' <summary>
    ''' Values stored in the Type column. UsersReport and DirectDBLGridReport reach the Throw
    ''' branches of the print, preview and type routines of this class.
    ''' </summary>
    Public Enum TExternalElementType As Integer
        CrystalDocument = 0
        ExcelDocument = 1
        ExternalApplication = 2
        UserReportsDocument = 3
        UsersReport = 4
        DirectDBLGridReport = 5
    End Enum

    ''' <summary>
    ''' Copy modes for the first printed document of an entry.
    ''' </summary>
    Public Enum TDocumentCopies As Integer
        Original = 0
        Copy = 1
        OriginalAndCopy = 2
        OriginalAndTwoCopies = 3
    End Enum

    ''' <summary>
    ''' Runs one document with its printer rows and returns True if an error was reported. Print
    ''' sends it to each printer row with a positive copy count; Preview opens the viewer once with
    ''' all rows; None, Choose and an empty printer table do nothing and return False.
    ''' </summary>
    Private Function PrintDocument(ByVal documentFilePath As String, ByVal type As TExternalElementType, ByVal action As TDocumentAction, ByVal printersTable As DataTable) As Boolean
        Dim errorFound As Boolean = False
        If printersTable.Rows.Count > 0 Then
            Select Case action
                Case TDocumentAction.None
                    ' Do nothing
                Case TDocumentAction.Print
                    Dim i As Integer
                    Dim printer As String
                    Dim copiesNumber As Integer
                    For i = 0 To printersTable.Rows.Count - 1
                        printer = CStr(printersTable.Rows(i)("Path"))
                        copiesNumber = CInt(printersTable.Rows(i)("Copies"))

                        ' "0" is the stored marker for the system default printer, resolved at
                        ' print time so a changed default is followed.
                        If printer = "0" Then
                            ' Default printer path.
                            printer = GetDefaultPrinter()
                        End If

                        ' Rows with zero or negative copies are skipped.
                        If copiesNumber > 0 Then
                            ' Each printer has its own handler, so one failing printer does not
                            ' keep the others from printing.
                            Try
                                PrintDocumentAnyType(documentFilePath, type, printer, copiesNumber)
                            Catch ex As Exception
                                errorFound = True
                                Controls.ErrorReport.ShowError(ex, "Telbebex.Documents.PrintCenter.PrintDocument()", "")
                            End Try
                        End If
                    Next
                Case TDocumentAction.Preview
                    Try
                        ' The rows are a copy made by ToTable, so writing the default printer name
                        ' here leaves the saved "0" marker untouched.
                        For Each row As DataRow In printersTable.Rows
                            ' If dealing with external application or user's repoprt document we let it do the work.
                            If CStr(row("Path")) = "0" Then
                                row("Path") = GetDefaultPrinter()
                            End If
                        Next

                        PrintPreviewDocumentAnyType(documentFilePath, type, printersTable)
                    Catch ex As Exception
                        errorFound = True
                        Controls.ErrorReport.ShowError(ex, "Telbebex.Documents.PrintCenter.PrintDocument()", "")
                    End Try
            End Select
        End If
        Return errorFound
    End Function

    ''' <summary>
    ''' Writes the IsOriginal flag into row 0 of the source's Configuration table, creating the
    ''' table, column and row as needed. True is stored as 1 and False as 0.
    ''' </summary>
    Private Sub SetSourceDataSetIsOriginalValue(ByVal value As Boolean)
        If Not dsSource.Tables.Contains("Configuration") Then
            dsSource.Tables.Add("Configuration")
        End If
        If dsSource.Tables("Configuration").Columns.Contains("IsOriginal") Then
            ' Before check is needed because the RO flag is set by default.
            dsSource.Tables("Configuration").Columns("IsOriginal").ReadOnly = False
            ' CInt(True) is -1 in Visual Basic, so Math.Abs turns True into 1; False stays 0. This
            ' branch expects row 0 to exist already.
            dsSource.Tables("Configuration").Rows(0).Item("IsOriginal") = Math.Abs(CInt(value))
        Else
            ' A new column gets a row only if the table is empty; an existing row 0 is reused.
            dsSource.Tables("Configuration").Columns.Add(New DataColumn("IsOriginal", GetType(Int32)))
            If dsSource.Tables("Configuration").Rows.Count < 1 Then
                dsSource.Tables("Configuration").Rows.Add(dsSource.Tables("Configuration").NewRow)
            End If
            dsSource.Tables("Configuration").Rows(0).Item("IsOriginal") = Math.Abs(CInt(value))
        End If
    End Sub

    ''' <summary>
    ''' Dispatches Print actions by type; exceptions propagate to PrintDocument, which reports them
    ''' per printer.
    ''' </summary>
    Private Sub PrintDocumentAnyType(ByVal filePath As String, ByVal type As TExternalElementType, ByVal printerPath As String, ByVal copiesNumber As Integer)
        Select Case type
            Case TExternalElementType.CrystalDocument
                PrintCrystalDocuments(filePath, printerPath, copiesNumber)
            Case TExternalElementType.ExcelDocument
                PrintExcelDocuments(filePath, printerPath, copiesNumber)
            Case TExternalElementType.ExternalApplication
                Dim externalApp As New ExternalApplication(filePath, dsSource)
                externalApp.Print(printerPath, copiesNumber)
            Case TExternalElementType.UserReportsDocument
                PrintUserReportsDocument(filePath, printerPath, copiesNumber)
            Case Else
                Throw New Exception("Unknown document type.")
        End Select
    End Sub

    ''' <summary>
    ''' Dispatches Preview actions by type, passing the printer rows on to the Crystal, Excel and
    ''' user-report preview routines.
    ''' </summary>
    Private Sub PrintPreviewDocumentAnyType(ByVal documentFilePath As String, ByVal type As TExternalElementType, ByVal printTable As DataTable)
        Select Case type
            Case TExternalElementType.CrystalDocument
                PrintPreviewCrystalDocument(documentFilePath, printTable)
            Case TExternalElementType.ExcelDocument
                PrintPreviewExcelDocument(documentFilePath, printTable)
            Case TExternalElementType.ExternalApplication
                Dim externalApp As New ExternalApplication(documentFilePath, dsSource)
                externalApp.Print(GetDefaultPrinter, 1)
            Case TExternalElementType.UserReportsDocument
                PrintPreviewUserReportsDocument(documentFilePath, printTable)
            Case Else
                Throw New Exception("Unhandled document type.")
        End Select
    End Sub

    ''' <summary>
    ''' Lookup list for the setup screens: a first row with ID "0" for all users, matching UserID 0
    ''' in the Document filter, then every user from the database. IDs are stored as strings. A read
    ''' error is reported and leaves the rows read so far.
    ''' </summary>
    Private Sub FillActiveUsersTable()
        Dim usersReader As IDataReader = Nothing
        Try
            If m_dbApp IsNot Nothing Then
                m_usersTable = New DataTable("ActiveUsers")
                m_usersTable.Columns.Add(New DataColumn("ID", GetType(System.String)))
                m_usersTable.Columns.Add(New DataColumn("Name", GetType(System.String)))

                'adding first row containing "ALL" text
                m_usersTable.Rows.Add("0", Resources.Dictionary.GetResource("strAll"))

                usersReader = m_dbApp.ExecuteReader("SELECT ID,Name FROM users")
                While usersReader.Read
                    m_usersTable.Rows.Add(CStr(usersReader("ID")), CStr(usersReader("Name")))
                End While
            End If
        Catch ex As Exception
            Telbebex.Controls.ErrorReport.ShowError(ex, "Telbebex Warehouse.Documents.PrintCenter.FillActiveUsersTable()", "")
        Finally
            ' The reader is closed in Finally, so it is released also when reading fails.
            If usersReader IsNot Nothing Then
                usersReader.Close()
                usersReader.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Action choices for the setup screens, with IDs as strings of the enum values, in display
    ''' order "-1", "1", "0" and "2".
    ''' </summary>
    Private Sub FillPossibleActions()
        m_possibleActions = New DataTable("PossibleActions")
        m_possibleActions.Columns.Add(New DataColumn("ID", GetType(System.String)))
        m_possibleActions.Columns.Add(New DataColumn("Name", GetType(System.String)))
        m_possibleActions.Rows.Add(CStr(TDocumentAction.None), Resources.Dictionary.GetResource("strNoPrint"))
        m_possibleActions.Rows.Add(CStr(TDocumentAction.Preview), Resources.Dictionary.GetResource("btnPreview.Text"))
        m_possibleActions.Rows.Add(CStr(TDocumentAction.Print), Resources.Dictionary.GetResource("strAutoPrint"))
        m_possibleActions.Rows.Add(CStr(TDocumentAction.Choose), Resources.Dictionary.GetResource("strUsersChoise"))
    End Sub

    ''' <summary>
    ''' Printer choices: "0" for the default printer, then each installed printer with its name as
    ''' both ID and display text, the same name the Printer table's Path holds.
    ''' </summary>
    Private Sub FillInstalledPrintersTable()
        m_printersTable = New DataTable("InstalledPrinters")
        m_printersTable.Columns.Add(New DataColumn("ID", GetType(System.String)))
        m_printersTable.Columns.Add(New DataColumn("Name", GetType(System.String)))

        'Add the defoulft value in the printers table
        m_printersTable.Rows.Add("0", Resources.Dictionary.GetResource("mnuDefault.Text"))

        Dim item As String
        For Each item In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            m_printersTable.Rows.Add(item, item)
        Next
    End Sub

    ''' <summary>
    ''' Reads the embedded entry point list, keeps the visible entries allowed for the active
    ''' country and translates their names through the resource dictionary.
    ''' </summary>
    Private Function ReadEntryPointTable() As DataTable
        Dim dsTemp As DataSet
        Dim fltTemp As String

        Dim dtEntryPoints As DataTable = Nothing
        Dim stEntryPoints As Stream = Me.GetType.Assembly.GetManifestResourceStream("Telbebex.Documents." & "EntryPoints.xml")

        dsTemp = New DataSet
        fltTemp = "Visible = True"
        dsTemp.ReadXml(stEntryPoints)
        ' EC_Classic hides Proform and InputControl, EC keeps both, and every other country hides
        ' InputControl.
        If m_config.Country = Commonmodule.TCountry.EC_Classic Then
            fltTemp &= " AND Key <> 'Proform' AND Key <> 'InputControl'"
        ElseIf m_config.Country <> Commonmodule.TCountry.EC Then
            fltTemp &= " AND Key <> 'InputControl'"
        End If
        Dim filter As New DataView(dsTemp.Tables("Entry"))
        filter.RowFilter = fltTemp
        dtEntryPoints = filter.ToTable
        filter.Dispose()
        dsTemp.Clear()
        dsTemp.Dispose()
        stEntryPoints.Close()
        stEntryPoints.Dispose()

        For Each row As DataRow In dtEntryPoints.Rows
            ' Name holds a resource key, replaced here by its translated text.
            row("Name") = Resources.Dictionary.GetResource(row("Name").ToString)
        Next row

        ' AcceptChanges marks the translated rows as unchanged.
        dtEntryPoints.AcceptChanges()

        Return dtEntryPoints
    End Function

    ''' <summary>
    ''' Completes a freshly loaded configuration for use by the screens and by printing. An
    ''' exception stops the remaining steps and is reported, not thrown.
    ''' </summary>
    Private Sub CustomizeConfigDataSet()
        Dim fullFilePath As String = ""
        Dim rowCustomIterator As DataRow
        Dim dtProperties As DataTable
        Dim rowProperties As DataRow
        Try
            ' Inject the translated entry point table.
            Dim tableFromRes As DataTable = ReadEntryPointTable()
            ' The Entry table is added from resources each time and removed again by
            ' ClearConfigDataSet before saving, so it is never stored in the file.
            dsConfig.Tables.Add(tableFromRes)

            ' Display-only columns for the setup screens; ClearConfigDataSet removes them before
            ' saving.
            If Not m_printMode Then
                ' Add row for the name of the document and additional information.
                dsConfig.Tables("Document").Columns.Add(New DataColumn("DocumentName", GetType(System.String)))
                dsConfig.Tables("Document").Columns.Add(New DataColumn("DocumentType", GetType(System.String)))
                dsConfig.Tables("Document").Columns.Add(New DataColumn("Available", GetType(System.Boolean)))

                For Each rowCustomIterator In dsConfig.Tables("Document").Rows
                    fullFilePath = FullPath(CStr(rowCustomIterator("FilePath")), CType(CInt(rowCustomIterator("Type")), TExternalElementType))
                    ' Available records whether the resolved file exists; CheckForMissingDocuments
                    ' warns about rows where it is False.
                    If File.Exists(fullFilePath) Then
                        rowCustomIterator("Available") = True
                    Else
                        rowCustomIterator("Available") = False
                    End If
                    ' GetDocumentName returns the full path when the file is missing, so such rows
                    ' still show something.
                    rowCustomIterator("DocumentName") = GetDocumentName(fullFilePath, CType(CInt(rowCustomIterator("Type")), TExternalElementType))
                    rowCustomIterator("DocumentType") = GetDocumentType(CType(CInt(rowCustomIterator("Type")), TExternalElementType))
                    Busy(True)
                Next
            End If
            ' Change the copies column of the printers table to have default value.
            dsConfig.Tables("Printer").Columns("Copies").DefaultValue = 1
            ' Relations
            dsConfig.Relations.Add(New DataRelation("Entry_Document", dsConfig.Tables("Entry").Columns("ID"), dsConfig.Tables("Document").Columns("EntryID"), False))

            ' Properties ends up with a row whose Version is the current assembly version, and
            ' this table is kept in the saved file. An existing table is expected to have row 0.
            If dsConfig.Tables.Contains("Properties") Then
                dsConfig.Tables("Properties").Rows(0).Item("Version") = Conversion.AssemblyVersion
            Else
                dtProperties = New DataTable("Properties")
                dtProperties.Columns.Add(New DataColumn("Version", GetType(System.String)))
                rowProperties = dtProperties.NewRow
                rowProperties("Version") = Conversion.AssemblyVersion
                dtProperties.Rows.Add(rowProperties)
                dsConfig.Tables.Add(dtProperties)
            End If
        Catch ex As Exception
            Controls.ErrorReport.ShowError(ex, "Telbebex Warehouse.Documents.PrintCenter.CustomizeConfigDataSet()", "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns a copy of dsConfig without the parts CustomizeConfigDataSet added (relation, Entry
    ''' table and the three display columns), leaving dsConfig itself intact for the screens.
    ''' </summary>
    Private Function ClearConfigDataSet() As DataSet
        Dim cleanDataSet As DataSet = dsConfig.Copy()

        With cleanDataSet
            ' The relation has to go before the Entry table, because a table that takes part in a
            ' relation cannot be removed from its DataSet.
            If .Relations.Contains("Entry_Document") Then
                .Relations.Remove("Entry_Document")
            End If

            If .Tables.Contains("Entry") Then
                .Tables.Remove("Entry")
            End If

            If .Tables("Document").Columns.Contains("DocumentName") Then
                .Tables("Document").Columns.Remove("DocumentName")
            End If

            If .Tables("Document").Columns.Contains("DocumentType") Then
                .Tables("Document").Columns.Remove("DocumentType")
            End If

            If .Tables("Document").Columns.Contains("Available") Then
                .Tables("Document").Columns.Remove("Available")
            End If
        End With
        Return cleanDataSet
    End Function

    ''' <summary>
    ''' Display name of a document. A missing file returns the path as given. Otherwise the name
    ''' comes from the cache or the external program's caption, a name beginning with "str" is
    ''' translated, and a style label is appended: a cached name strInvoice with style Styl02 gives
    ''' the translated invoice text followed by the translated strDocStyle02 text in parentheses.
    ''' </summary>
    Private Function GetDocumentName(ByVal filePath As String, ByVal type As TExternalElementType) As String
        Dim name As String = filePath
        Dim documentName As String
        If File.Exists(name) Then

            Dim visualStyle As Commonmodule.TDocStyles = Commonmodule.TDocStyles.None
            Dim details As DocumentDetails

            Select Case type
                Case TExternalElementType.CrystalDocument, TExternalElementType.ExcelDocument, TExternalElementType.UserReportsDocument
                    documentName = Path.GetFileName(filePath)
                    ' The cache is looked up by file name only, without the folder; an empty or
                    ' missing cached name falls back to the full path and no style.
                    details = m_cache.DocumentDetails(documentName)
                    If details.Name IsNot Nothing AndAlso details.Name <> String.Empty Then
                        name = details.Name
                        visualStyle = details.VisualStyle
                    Else
                        name = filePath
                    End If
                Case TExternalElementType.ExternalApplication
                    Dim externalApp As New ExternalApplication(name)

                    name = externalApp.GetExternalExeDetails.Caption
                Case Else
                    Throw New Exception("Unknown document type.")
            End Select

            If name.StartsWith("str") Then
                name = Resources.Dictionary.GetResource(name)
            End If

            ' Append the style name to the document name.
            Select Case visualStyle
                Case Commonmodule.TDocStyles.Styl01
                    name = name & " (" & Resources.Dictionary.GetResource("strDocStyle01") & ")"
                Case Commonmodule.TDocStyles.Styl02
                    name = name & " (" & Resources.Dictionary.GetResource("strDocStyle02") & ")"
                Case Commonmodule.TDocStyles.Styl03
                    name = name & " (" & Resources.Dictionary.GetResource("strDocStyle03") & ")"
                Case Commonmodule.TDocStyles.Styl04
                    name = name & " (" & Resources.Dictionary.GetResource("strDocStyle04") & ")"
                Case Commonmodule.TDocStyles.Styl05
                    name = name & " (" & Resources.Dictionary.GetResource("strDocStyle05") & ")"
                Case Commonmodule.TDocStyles.Styl06
                    name = name & " (" & Resources.Dictionary.GetResource("strDocStyle06") & ")"
                Case Commonmodule.TDocStyles.Styl07
                    name = name & " (" & Resources.Dictionary.GetResource("strDocStyle07") & ")"
                Case Commonmodule.TDocStyles.StylSpecial
                    name = name & " (" & Resources.Dictionary.GetResource("strSpecial") & ")"
            End Select

        End If
        Return name
    End Function

    ''' <summary>
    ''' Translated label for a document type; throws for types without a branch.
    ''' </summary>
    Public Shared Function GetDocumentType(ByVal type As TExternalElementType) As String
        Dim documentType As String = String.Empty
        Select Case type
            Case TExternalElementType.CrystalDocument
                documentType = Resources.Dictionary.GetResource("strStandartDocument")
            Case TExternalElementType.ExcelDocument
                documentType = Resources.Dictionary.GetResource("strExcelDocument")
            Case TExternalElementType.ExternalApplication
                documentType = Resources.Dictionary.GetResource("strExternalApplication")
            Case TExternalElementType.UserReportsDocument
                documentType = Resources.Dictionary.GetResource("tabUsersDocuments.Text")
            Case Else
                Throw New Exception("Unknown document type.")
        End Select
        Return documentType
    End Function

    ''' <summary>
    ''' A new PrinterSettings carries the name of the system default printer.
    ''' </summary>
    Friend Function GetDefaultPrinter() As String
        Dim settings As New PrinterSettings
        Return settings.PrinterName
    End Function

    ''' <summary>
    ''' Looks the key up in the embedded EntryPoints.xml, which is read again on every call. The
    ''' first matching entry's ID is returned, or -1 when none matches; unlike ReadEntryPointTable,
    ''' visibility and country rules are not applied.
    ''' </summary>
    Private Function GetEntryID(ByVal key As String) As Integer
        Dim entryID As Integer = -1
        Dim resourceStream As Stream = Me.GetType.Assembly.GetManifestResourceStream("Telbebex.Documents." & "EntryPoints.xml")
        Dim tempDataSet As New DataSet
        tempDataSet.ReadXml(resourceStream)
        Dim dvEntryPoint As New DataView(tempDataSet.Tables("Entry"))
        dvEntryPoint.RowFilter = "Key = '" & key & "'"
        If dvEntryPoint.Count > 0 Then
            entryID = CInt(dvEntryPoint(0).Row("ID"))
        End If
        Return entryID
    End Function

    ''' <summary>
    ''' True when at least one row is set to Print or Preview. Example: actions -1 and 2 give False,
    ''' actions -1 and 1 give True.
    ''' </summary>
    Private Function ActiveDocuments(ByVal documentsTable As DataTable) As Boolean
        Dim found As Boolean = False
        For Each row As DataRow In documentsTable.Rows
            ' The range 0 to 1 works because Print is 0 and Preview is 1 in TDocumentAction.
            If CInt(row("Action")) >= TDocumentAction.Print AndAlso CInt(row("Action")) <= TDocumentAction.Preview Then
                found = True
                Exit For
            End If
        Next
        Return found
    End Function

    ''' <summary>
    ''' Checks a stored printer path against the installed printers; "0", the default printer
    ''' marker, always counts as present.
    ''' </summary>
    Public Shared Function IsPrinterActive(ByVal printerName As String) As Boolean
        Dim found As Boolean = False
        If printerName = "0" Then
            found = True
        Else
            For Each installedPrinter As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                If installedPrinter = printerName Then
                    found = True
                    Exit For
                End If
            Next
        End If
        Return found
    End Function

    'A function that converts a bare filename in absolute file path 
    Private Function FullPath(ByVal fileName As String, ByVal type As TExternalElementType) As String
        ' Builds the document's location from the application path and a type folder: Crystal
        ' under Documents, Excel under Templates, user reports under UsersReports. A Crystal file
        ' inv.rpt resolves to ApplicationPath\Documents\inv.rpt.
        Dim documentPath As String
        Dim rootDirectory As String
        documentPath = String.Empty

        rootDirectory = m_config.ApplicationPath

        Select Case type
            Case TExternalElementType.CrystalDocument
                documentPath = Path.Combine(rootDirectory, "Documents")
            Case TExternalElementType.ExcelDocument
                documentPath = Path.Combine(rootDirectory, "Templates")
            Case TExternalElementType.UserReportsDocument
                documentPath = Path.Combine(rootDirectory, "UsersReports")
        End Select

        ' For external applications and other types the folder stays empty and Path.Combine
        ' returns the file name unchanged; an already rooted file name is also returned as is.
        documentPath = Path.Combine(documentPath, fileName)

        Return documentPath
    End Function

    ''' <summary>
    ''' Prints an Excel template with the operation number and, when e-mailing, an attachment path
    ''' under the application data folder named by EmailProperties. The current e-mail state is
    ''' handed on to ExcelDocument.
    ''' </summary>
    Private Sub PrintExcelDocuments(ByVal filePath As String, ByVal printerPath As String, ByVal copiesNumber As Integer)
        If m_printAndSendEmail = Commonmodule.PrintAndSendEmail.None_Exit Then
            Exit Sub
        End If
        Dim val As String = GetOperationAcct()
        Dim document As ExcelDocument
        document = New ExcelDocument(filePath, m_printAndSendEmail)
        Dim AttachmentxlsPath As String = String.Empty
        ' Only the e-mail modes need an attachment path; in None mode an empty path is passed.
        If m_printAndSendEmail = Commonmodule.PrintAndSendEmail.PrintAndSend OrElse m_printAndSendEmail = Commonmodule.PrintAndSendEmail.Send Then
            AttachmentxlsPath = Path.Combine(GetApplicationDataPath, EmailProperties.AttachmentFileName)
        End If

        document.PrintDocument(val, printerPath, copiesNumber, AttachmentxlsPath, m_printAndSendEmail)


        If document IsNot Nothing Then
            document.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Preview counterpart of PrintExcelDocuments, also used by Preview with no printer table.
    ''' </summary>
    Private Sub PrintPreviewExcelDocument(ByVal filePath As String, Optional ByVal printTable As DataTable = Nothing)
        If m_printAndSendEmail = Commonmodule.PrintAndSendEmail.None_Exit Then
            Exit Sub
        End If
        Dim val As String = GetOperationAcct()
        Dim document As New ExcelDocument(filePath, m_printAndSendEmail)
        Dim AttachmentxlsPath As String = String.Empty
        If m_printAndSendEmail = Commonmodule.PrintAndSendEmail.PrintAndSend OrElse m_printAndSendEmail = Commonmodule.PrintAndSendEmail.Send Then
            AttachmentxlsPath = Path.Combine(GetApplicationDataPath, EmailProperties.AttachmentFileName)
        End If
        document.PrintPreviewExcelDocument(val, printTable, AttachmentxlsPath, m_printAndSendEmail)
    End Sub

    ''' <summary>
    ''' Returns the trimmed invoice number for entries 19, 20, 21, 26 and 30 and the trimmed receipt
    ''' number for all others, or an empty string when the column is missing or blank. It reads row
    ''' 0 of OperationHeader, which must exist.
    ''' </summary>
    Private Function GetOperationAcct() As String
        Dim Opacct As String = String.Empty
        Select Case m_entryID
            Case 19, 20, 21, 26, 30 'print invoice in satic part wrehouse  'print reseve invoice 
                If dsSource.Tables("OperationHeader").Columns.Contains("InvoiceNo") Then
                    If dsSource.Tables("OperationHeader").Rows(0).Item("InvoiceNo").ToString.Trim <> String.Empty Then
                        Opacct = dsSource.Tables("OperationHeader").Rows(0).Item("InvoiceNo").ToString.Trim
                    End If
                End If
            Case Else
                If dsSource.Tables("OperationHeader").Columns.Contains("ReceiptNo") Then
                    If dsSource.Tables("OperationHeader").Rows(0).Item("ReceiptNo").ToString.Trim <> String.Empty Then
                        Opacct = dsSource.Tables("OperationHeader").Rows(0).Item("ReceiptNo").ToString.Trim
                    End If
                End If
        End Select
        Return Opacct
    End Function

    ''' <summary>
    ''' Fills the shared EmailProperties for the current entry: attachment file name, subject, and a
    ''' body of subject and file name on two lines.
    ''' </summary>
    Private Sub SetEmailProperties()
        Dim numberSuffix As String = String.Empty
        Dim operationAcct As Long
        If dsSource.Tables.Contains("OperationHeader") AndAlso dsSource.Tables("OperationHeader").Rows.Count > 0 _
            AndAlso Long.TryParse(GetOperationAcct(), operationAcct) Then
            ' The account number is padded to ten digits, so "123" becomes " 0000000123" and
            ' entry 2 then gives "Sale 0000000123.pdf". Without an OperationHeader row or a
            ' whole account number the suffix is empty and the result is "Sale.pdf".
            numberSuffix = " " & Format(operationAcct, "0000000000")
        End If
        EmailProperties.IsMessageBox = False
        ' Entry IDs without a case leave AttachmentFileName and Subject as they were; the body is
        ' still rebuilt from them.
        Select Case m_entryID
            Case 1
                EmailProperties.AttachmentFileName = String.Format("Purchase{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strDeliveryOp")
            Case 2
                EmailProperties.AttachmentFileName = String.Format("Sale{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strSaleOp")
            Case 3
                EmailProperties.AttachmentFileName = String.Format("Waste{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strWasteOp")
            Case 4
                EmailProperties.AttachmentFileName = String.Format("Stock Taking{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strRevisionTooltip")
            Case 5
                EmailProperties.AttachmentFileName = String.Format("Manufacture{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("ProductionCustomForm.Text")
            Case 6
                EmailProperties.AttachmentFileName = String.Format("Complex Manufacture{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strComplexProductionTooltip")
            Case 7
                EmailProperties.AttachmentFileName = String.Format("Total Production{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("mnuEditAdminAutoProduce.Text")
            Case 8
                EmailProperties.AttachmentFileName = String.Format("Transfer{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strTransferTooltip")
            Case 9
                EmailProperties.AttachmentFileName = String.Format("Write-Off{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strWriteoff")
            Case 10
                EmailProperties.AttachmentFileName = String.Format("Request for Purchase{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strRPTRequest")
            Case 11
                EmailProperties.AttachmentFileName = String.Format("Offer{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strRPTOffer")
            Case 12
                EmailProperties.AttachmentFileName = String.Format("Proforma Invoice{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strProform")
            Case 13
                EmailProperties.AttachmentFileName = String.Format("Consignment{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strConsigGivingTooltip")
            Case 14
                EmailProperties.AttachmentFileName = String.Format("Sales on Consignment{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strHelpConsigAcct")
            Case 15
                EmailProperties.AttachmentFileName = String.Format("Consignment return{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strConsignmentReturn")
            Case 16
                EmailProperties.AttachmentFileName = String.Format("Order{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strOrderOp")
            Case 17
                EmailProperties.AttachmentFileName = String.Format("Warranty Card{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strWarrantyCard")
            Case 18
                EmailProperties.AttachmentFileName = String.Format("Refund{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("mnuOperRefund.Text")
            Case 19
                EmailProperties.AttachmentFileName = String.Format("Invoice{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strInvoice")
            Case 20
                EmailProperties.AttachmentFileName = String.Format("Issued Debit Note{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("mnuOperDebitNote.Text")
            Case 21
                EmailProperties.AttachmentFileName = String.Format("Issued Credit Note{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strCreditNote")
            Case 22
                EmailProperties.AttachmentFileName = String.Format("Change Prices{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strChangePricesTooltip")
            Case 23
                EmailProperties.AttachmentFileName = String.Format("Lot list{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strLotList")
            Case 24
                EmailProperties.AttachmentFileName = String.Format("Payment{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("btnPay.Text")
            Case 25
                EmailProperties.AttachmentFileName = String.Format("Аdvance payment{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("AdvancePaymentForm.Text")
            Case 26, 30
                EmailProperties.AttachmentFileName = String.Format("Receive invoice{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strHelpReceiveInvoice")
            Case 27
                EmailProperties.AttachmentFileName = String.Format("Credit cash order{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strRPTCreditOrder")
            Case 28
                EmailProperties.AttachmentFileName = String.Format("Debit cash order{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strRPTExpenseOrder")
            Case 29
                EmailProperties.AttachmentFileName = String.Format("Revaluation{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strHelpRevaluation")
            Case 31
                EmailProperties.AttachmentFileName = String.Format("Price change after purchase{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strPurchasePriceChange")
            Case 32
                EmailProperties.AttachmentFileName = String.Format("Received Credit Note{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strReceivedCreditNote")
            Case 33
                EmailProperties.AttachmentFileName = String.Format("Received Debit Note{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strReceivedDebitNote")
            Case 34
                EmailProperties.AttachmentFileName = String.Format("Group payment{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("strGroupPayments")
            Case 35
                EmailProperties.AttachmentFileName = String.Format("Input control{0}.pdf", numberSuffix)
                EmailProperties.Subject = Resources.Dictionary.GetResource("mnuOperManagementInputControl.Text")
        End Select
        EmailProperties.Body = EmailProperties.Subject & ControlChars.NewLine & EmailProperties.AttachmentFileName
    End Sub

    ''' <summary>
    ''' Prints a Crystal report and, in the e-mail modes, exports and queues it for sending. None
    ''' and PrintAndSend print; PrintAndSend and Send e-mail.
    ''' </summary>
    Private Sub PrintCrystalDocuments(ByVal filePath As String, ByVal printerPath As String, ByVal copiesNumber As Integer)
        If m_printAndSendEmail = Commonmodule.PrintAndSendEmail.None_Exit Then
            Exit Sub
        End If

        Dim document As New CrystalReportsDocument(filePath, dsSource, m_config)
        Try
            If m_printAndSendEmail = Commonmodule.PrintAndSendEmail.PrintAndSend OrElse m_printAndSendEmail = Commonmodule.PrintAndSendEmail.None Then
                document.PrintDocument(printerPath, copiesNumber)
            End If
            If m_printAndSendEmail = Commonmodule.PrintAndSendEmail.PrintAndSend OrElse m_printAndSendEmail = Commonmodule.PrintAndSendEmail.Send Then
                ' A report with parameters is shown in the viewer first, so its parameters are set
                ' before the export.
                If document.ReportDocument.ParameterFields.Count > 0 Then
                    Dim crRep As New CrystalReportsForm(document, "")
                    crRep.ShowDialog()
                    crRep.Dispose()
                End If
                ' Exported in PortableDocFormat, matching the .pdf attachment names set by
                ' SetEmailProperties.
                EmailProperties.AttachmentStream = ExportCrystalReport(document.ReportDocument, ExportFormatType.PortableDocFormat)
                ' A clone is queued and EmailProperties replaced by a new EmailFields, so later
                ' assignments cannot reach the queued copy. The sending itself runs on a thread
                ' pool thread.
                EmailQueue.Enqueue(EmailProperties.Clone)
                EmailProperties = New EmailFields
                ThreadPool.QueueUserWorkItem(New Threading.WaitCallback(AddressOf Email.SendMailTask), Nothing)
                ' After queuing, PrintAndSend becomes None and Send becomes None_Exit, so the
                ' remaining documents of this Print call are printed only or skipped.
                EmailHasBeenSent(m_printAndSendEmail)
            End If
        Catch ex As Exception
            ' E-mail failures only show a red status text; a failure in pure printing is rethrown
            ' so PrintDocument can report it.
            If m_printAndSendEmail = Commonmodule.PrintAndSendEmail.PrintAndSend OrElse m_printAndSendEmail = Commonmodule.PrintAndSendEmail.Send Then
                SetMDITempStatusWithColor(String.Format(Resources.Dictionary.GetResource("strErrorEmailSend"), EmailProperties.AttachmentFileName), Color.Red)
            Else
                Throw
            End If
        Finally
            If document IsNot Nothing Then
                document.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Plain preview from the setup screens: the viewer shows the report without printer rows or
    ''' e-mail.
    ''' </summary>
    Private Sub PreviewCrystalDocument(ByVal filePath As String)
        Dim document As New CrystalReportsDocument(filePath, dsSource, m_config)
        Dim crRep As New CrystalReportsForm(document, "")
        crRep.ShowDialog()
        crRep.Dispose()
        If document IsNot Nothing Then
            document.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Preview action during printing. The viewer is shown in every mode but Send; in Send mode it
    ''' appears only when the report has parameters. E-mail then follows as in
    ''' PrintCrystalDocuments, and exceptions from the e-mail part are never rethrown.
    ''' </summary>
    Private Sub PrintPreviewCrystalDocument(ByVal filePath As String, ByVal printTable As DataTable)
        If m_printAndSendEmail = Commonmodule.PrintAndSendEmail.None_Exit Then
            Exit Sub
        End If
        Dim document As New CrystalReportsDocument(filePath, dsSource, m_config)
        If m_printAndSendEmail <> Commonmodule.PrintAndSendEmail.Send Then
            Dim crRep As New CrystalReportsForm(document, printTable)
            crRep.ShowDialog()
            crRep.Dispose()
        End If
        Try
            If m_printAndSendEmail = Commonmodule.PrintAndSendEmail.PrintAndSend OrElse m_printAndSendEmail = Commonmodule.PrintAndSendEmail.Send Then
                If m_printAndSendEmail = Commonmodule.PrintAndSendEmail.Send AndAlso document.ReportDocument.ParameterFields.Count > 0 Then
                    Dim crRep As New CrystalReportsForm(document, printTable)
                    crRep.ShowDialog()
                    crRep.Dispose()
                End If
                EmailProperties.AttachmentStream = ExportCrystalReport(document.ReportDocument, ExportFormatType.PortableDocFormat)
                EmailQueue.Enqueue(EmailProperties.Clone)
                EmailProperties = New EmailFields
                ThreadPool.QueueUserWorkItem(New Threading.WaitCallback(AddressOf Email.SendMailTask), Nothing)
                EmailHasBeenSent(m_printAndSendEmail)
            End If
        Catch ex As Exception
            If m_printAndSendEmail = Commonmodule.PrintAndSendEmail.PrintAndSend OrElse m_printAndSendEmail = Commonmodule.PrintAndSendEmail.Send Then
                SetMDITempStatusWithColor(String.Format(Resources.Dictionary.GetResource("strErrorEmailSend"), EmailProperties.AttachmentFileName), Color.Red)
            End If
        Finally
            If document IsNot Nothing Then
                document.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Prints a user report; unlike the other types its document is built with the database
    ''' connection as well.
    ''' </summary>
    Private Sub PrintUserReportsDocument(ByVal filePath As String, ByVal printerPath As String, ByVal copiesNumber As Integer)
        Dim document As New UserReportsDocument(filePath, m_config, m_dbApp)
        ' The current email mode is passed by reference, so a sent e-mail switches it as for the other types.
        document.Print(printerPath, copiesNumber, String.Empty, m_printAndSendEmail)
        If document IsNot Nothing Then
            document.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Setup-screen preview of a user report, with no printer table and e-mail turned off.
    ''' </summary>
    Private Sub PreviewUserReportsDocument(ByVal filePath As String)
        Dim document As New UserReportsDocument(filePath, m_config, m_dbApp)
        document.Preview(Nothing, Commonmodule.PrintAndSendEmail.None)
        If document IsNot Nothing Then
            document.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Preview action during printing; the printer rows and the current e-mail state go to the user
    ''' report.
    ''' </summary>
    Private Sub PrintPreviewUserReportsDocument(ByVal filePath As String, ByVal printTable As DataTable)
        Dim document As New UserReportsDocument(filePath, m_config, m_dbApp)
        document.Preview(printTable, m_printAndSendEmail)
        If document IsNot Nothing Then
            document.Dispose()
        End If
    End Sub

End Class
