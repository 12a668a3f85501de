' Catalogues the .rpt, .xls and .xml/.mur files under the program's Documents, Templates and
' UsersReports folders as rows of descriptive metadata, and persists them as XML in the
' serialization folder. The constructor either rebuilds the table from an embedded default or
' loads the saved file, then adds a runtime Available column, keys rows by Path and rescans the
' folders. Stale or missing rows are re-read and upserted, while current ones are only marked
' Available; .rpt files are read on pool threads. A pending counter and two mutexes coordinate
' this work, and the decrement that reaches zero saves the table, dropping rows never marked
' Available, while the constructor waits.
Imports System.Globalization
Imports System.IO
Imports System.Xml
Imports System.Xml.Schema
Imports Telbebex.Common
Imports System.Threading
Imports Telbebex.Common.CommonModule

Public Class DocumentDetailsCache : Implements IDisposable
#Region "Private Properties"

    ''' <summary>
    ''' Compared with the Version value read from the saved file: a file whose version is lower than
    ''' this is rebuilt from the embedded default, while an equal or higher one is kept.
    ''' </summary>
    Private Const DocumentDetailsCacheVersion As Double = 3
    Private Const DocumentDetailsCacheFileName As String = "DocumentDescriptionCache.xml"
    ''' <summary>
    ''' Stamps have whole-second precision, so FileWasModified strips the sub-second part of file
    ''' times before comparing. They are written and parsed with the invariant culture, so the text
    ''' does not depend on the machine's regional settings.
    ''' </summary>
    Private Const TimeStampDateTimeFormat As String = "dd.MM.yyyy HH:mm:ss"

    ''' <summary>
    ''' Rows are keyed by the Path column, which the constructor sets as primary key and which
    ''' Rows.Find relies on. The table is shared between the constructor's thread and the pool
    ''' threads that read .rpt files.
    ''' </summary>
    Private m_cacheTable As DataTable = Nothing
    ''' <summary>
    ''' Set when a row is written, when the table was rebuilt from the default, or when reading an
    ''' .rpt file fails. It is checked only when the pending count reaches zero, to decide whether
    ''' to save.
    ''' </summary>
    Private m_saveFlag As Boolean
    ''' <summary>
    ''' Written by ValideTemplateXMLSchema and by ValidationCallBack, which clears it on any schema
    ''' error or warning raised while the reader walks the saved file.
    ''' </summary>
    Private m_cacheSchemaMatch As Boolean

    ''' <summary>
    ''' Number of pending units: one guard taken by LoadDocuments plus one per .rpt file found.
    ''' Units are released through DecreaseCrystalDocCount, either directly by the scan or by the
    ''' async completion callback, and zero means loading has finished.
    ''' </summary>
    Private m_CrystalDocCount As Integer

    ''' <summary>
    ''' Serializes the counter update and the save that follows it, since decrements arrive both
    ''' from the scanning thread and from async callbacks.
    ''' </summary>
    Private m_CrystalDocCountMutex As New Mutex()
    ''' <summary>
    ''' Taken around each read-and-write of m_cacheTable during the scan, so the scanning loops'
    ''' Find calls and the pool threads' WriteDocumentDetails do not run at the same time. A Mutex
    ''' is reentrant for its owning thread.
    ''' </summary>
    Private m_WriteDocumentDetailsMutex As New Mutex()

    ''' <summary>
    ''' BeginInvoke on this delegate runs one .rpt read on a thread-pool thread, with
    ''' DecreaseCrystalDocCount as the completion callback.
    ''' </summary>
    Private LoadCrystalDocumentAsync As LoadCrystalDocumentDelegate = AddressOf LoadCrystalDocument
    ''' <summary>
    ''' Starts True, so a scan with nothing to read asynchronously does not block. Each decrement
    ''' then sets it to whether the pending count has returned to zero.
    ''' </summary>
    Private m_IsLoadDocuments As Boolean = True
#End Region

#Region "Properties"
    ''' <summary>
    ''' The program folder whose Documents, Templates and UsersReports are catalogued: the configuration's
    ''' ApplicationPath, where PrintCenter and Conversion take the templates from (the start folder without one).
    ''' </summary>
    Private Shared ReadOnly Property ApplicationFolder() As String
        Get
            If Telbebex.Setup.Config.Current IsNot Nothing Then Return Telbebex.Setup.Config.Current.ApplicationPath
            Return Application.StartupPath
        End Get
    End Property

    ''' <summary>
    ''' Rebuilt on each access from the serialization folder and index, so it follows any change to
    ''' them. The same path is read at startup and written by SaveCacheFile.
    ''' </summary>
    Public ReadOnly Property DocumentDetailsCacheFilePath() As String
        Get
            Return System.IO.Path.Combine(System.IO.Path.Combine(Serialization.SerializationFolder, CStr(Serialization.SerializationIndex)), DocumentDetailsCacheFileName)
        End Get
    End Property

    ''' <summary>
    ''' Returns an independent DataTable.Copy, so callers can change it without affecting the cache.
    ''' </summary>
    Public ReadOnly Property CacheTableCopy() As DataTable
        Get
            Return m_cacheTable.Copy
        End Get
    End Property
#End Region

#Region "Constructor"

    ''' <summary>
    ''' The table must exist before the Available column and primary key are added, and both must
    ''' exist before LoadDocuments, whose Rows.Find calls need the key and whose writes set
    ''' Available. Any failure is reported and leaves the instance with whatever table state was
    ''' reached.
    ''' </summary>
    Sub New()
        Try
            m_cacheTable = Nothing

            ' Or does not short-circuit, so all three checks run even when the file is missing.
            ' For a missing file ValideTemplateXMLSchema returns False and FirstDocumentOutOfDate
            ' returns False, so the first test alone decides that case.
            If (Not IO.File.Exists(DocumentDetailsCacheFilePath) _
                Or Not ValideTemplateXMLSchema() _
                Or FirstDocumentOutOfDate()) Then
                CreateCacheFile()
                m_saveFlag = True
            Else
                LoadCacheFile()
                m_saveFlag = False
            End If

            ' Runtime-only flag: every loaded or created row starts False and is set True when its
            ' file is found or read during the scan. Rows still False at save time are removed.
            Dim columnAvailable As New DataColumn("Available", GetType(Boolean))
            columnAvailable.DefaultValue = False
            m_cacheTable.Columns.Add(columnAvailable)

            ' Rows.Find throws without a primary key. The scan looks rows up with FileInfo.Name,
            ' so Path holds the bare file name.
            Dim pk(0) As DataColumn
            pk(0) = m_cacheTable.Columns("Path")
            m_cacheTable.PrimaryKey = pk

            ' Blocks until the folder scans and every asynchronous .rpt read have completed.
            LoadDocuments()
        Catch ex As Exception
            Controls.ErrorReport.ShowError(ex, "Miterex.Documents.DocumentDetailsCache.New()", "")
        End Try
    End Sub

#End Region

#Region "Public Functions"

    ''' <summary>
    ''' With no types, returns the live cache table itself rather than a copy. With types, returns a
    ''' new table of the matching rows, or Nothing when the cache is empty or absent; errors are
    ''' reported and also yield Nothing.
    ''' </summary>
    Public Function CacheTable(ByVal ParamArray types() As PrintCenter.TExternalElementType) As DataTable

        Dim DataResult As DataTable = Nothing
        Dim dView As DataView
        Dim rowFilterString As String

        Try
            If types.Length > 0 Then
                If m_cacheTable IsNot Nothing _
                AndAlso m_cacheTable.Rows.Count Then
                    rowFilterString = String.Empty
                    dView = New DataView(m_cacheTable)

                    For Each typeElement As PrintCenter.TExternalElementType In types
                        ' The enum value is concatenated as its number, building one equality
                        ' clause per requested type joined by OR.
                        rowFilterString &= "DocumentType = " & typeElement & " OR "
                    Next

                    ' Drops the trailing " OR " (four characters); for two types a and b the
                    ' filter becomes "DocumentType = a OR DocumentType = b".
                    dView.RowFilter = rowFilterString.Substring(0, rowFilterString.Length - 4)
                    DataResult = dView.ToTable()
                End If
            Else
                DataResult = m_cacheTable
            End If

        Catch ex As Exception
            Controls.ErrorReport.ShowError(ex, "Telbebex.Documents.DocumentDetailsCache.CacheTable()", "")
        End Try

        Return DataResult
    End Function
#End Region

#Region "Private Functions"

#Region "Load documents"

    Private Sub LoadDocuments()
        ' Guard unit: it keeps the count above zero while .rpt reads are still being queued, so an
        ' early-finishing read cannot trigger the save before the .xls and user report scans have
        ' run. The guard is released after those scans.
        m_CrystalDocCount += 1
        LoadCrystalDocuments()
        LoadExcelDocuments()
        LoadUsersReportsAndDocuments()
        DecreaseCrystalDocCount()
        ' Polls every 50 ms until the decrement that reaches zero has run, which also performs the
        ' save. With three .rpt files of which two are stale, the count goes 1, 4, then 3 (current
        ' file), and reaches 0 at whichever of the two callbacks and the guard release comes last.
        Do Until m_IsLoadDocuments
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>
    ''' Scans Documents for .rpt files: current rows are marked Available and released at once,
    ''' while stale or missing ones are read asynchronously. Folder-level errors are reported and
    ''' end the scan.
    ''' </summary>
    Private Sub LoadCrystalDocuments()
        Dim docsFolder As String
        Dim x As DirectoryInfo
        Dim xFiles() As FileInfo
        Dim crystalDocumentsRow As DataRow

        Try
            docsFolder = Path.Combine(ApplicationFolder, "Documents")

            If Directory.Exists(docsFolder) Then
                x = New DirectoryInfo(docsFolder)
                xFiles = x.GetFiles("*.rpt")

                ' Adds every file up front, so the counter can reach zero only after each file
                ' has decremented once, either synchronously in the Else branch or the Catch, or
                ' through the BeginInvoke callback.
                m_CrystalDocCount += xFiles.Length

                For Each xFile As FileInfo In xFiles
                    Busy(True)

                    ' Held while the row is looked up and the read is queued. The queued read
                    ' takes the same mutex before writing, so it cannot write until this iteration
                    ' releases it.
                    m_WriteDocumentDetailsMutex.WaitOne()
                    Try
                        crystalDocumentsRow = m_cacheTable.Rows.Find(xFile.Name)

                        ' A missing row, or a file newer than its stored stamp, needs a fresh
                        ' read; a row with an empty stamp counts as modified.
                        If crystalDocumentsRow Is Nothing OrElse FileWasModified(xFile, crystalDocumentsRow("LastChange").ToString) Then
                            m_IsLoadDocuments = False
                            ' LoadCrystalDocument runs on a pool thread, and
                            ' DecreaseCrystalDocCount is invoked on completion, releasing this
                            ' file's unit whether the read succeeded or failed and was reported.
                            LoadCrystalDocumentAsync.BeginInvoke(xFile, AddressOf DecreaseCrystalDocCount, Nothing)
                        Else
                            crystalDocumentsRow("Available") = True
                            DecreaseCrystalDocCount()
                        End If
                    Catch ex As Exception
                        Controls.ErrorReport.ShowError(ex, "Telbebex.Documents.DocumentDetailsCache.LoadCrystalDocuments(" & xFile.Name & ")", "")
                        ' The file was counted above, so it still counts down here.
                        DecreaseCrystalDocCount()
                    Finally
                        m_WriteDocumentDetailsMutex.ReleaseMutex()
                    End Try
                Next
            End If
        Catch ex As Exception
            Controls.ErrorReport.ShowError(ex, "Telbebex.Documents.DocumentDetailsCache.LoadCrystalDocuments", "")
        End Try
    End Sub

    ''' <summary>
    ''' Reads one .rpt file's details and upserts its row under the write mutex. Success and failure
    ''' both set m_saveFlag, so the final decrement saves either the new row or, after a failure,
    ''' drops the file's old row, which was never marked Available.
    ''' </summary>
    Private Sub LoadCrystalDocument(ByVal file As FileInfo)
        Try
            Dim documentDetailsInstance As PrintCenter.DocumentDetails
            documentDetailsInstance = New PrintCenter.DocumentDetails

            Using crystalDocument As New CrystalReportsDocument(file.FullName)
                documentDetailsInstance = CrystalDocumentDetailsToDocumentDetails(crystalDocument.GetCrystalDocumentDetails())
                ' Only the table write is locked; the document read above can run in parallel for
                ' other files.
                m_WriteDocumentDetailsMutex.WaitOne()
                Try
                    WriteDocumentDetails(documentDetailsInstance, file.LastWriteTime)
                Finally
                    m_WriteDocumentDetailsMutex.ReleaseMutex()
                End Try
                m_saveFlag = True
            End Using
        Catch ex As Exception
            Controls.ErrorReport.ShowError(ex, "Telbebex.Documents.DocumentDetailsCache.LoadCrystalDocument(" & file.Name & ")", "")
            m_saveFlag = True
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the scanning thread or on a pool thread as the BeginInvoke callback. Under the
    ''' counter mutex it releases one unit and records whether loading is complete. On reaching zero
    ''' it saves when something was written or any row is still unavailable, which purges rows for
    ''' files no longer present.
    ''' </summary>
    Public Sub DecreaseCrystalDocCount()
        m_CrystalDocCountMutex.WaitOne()
        m_CrystalDocCount -= 1
        m_IsLoadDocuments = (m_CrystalDocCount = 0)

        If m_saveFlag OrElse IsThereUnavailableDocs() Then
            If m_IsLoadDocuments Then
                SaveCacheFile(m_cacheTable)
            End If
        End If

        m_CrystalDocCountMutex.ReleaseMutex()
    End Sub

    ''' <summary>
    ''' Reads .xls files synchronously on the calling thread. Per-file errors are reported and leave
    ''' that file's existing row unavailable, so it is dropped at save; a folder-level error
    ''' propagates to the constructor's handler, which reports it.
    ''' </summary>
    Private Sub LoadExcelDocuments()
        Dim templatesFolder As String
        Dim x As DirectoryInfo
        Dim xFiles() As FileInfo
        Dim excelDocumentsRow As DataRow
        Dim documentDetailsInstance As PrintCenter.DocumentDetails

        templatesFolder = Path.Combine(ApplicationFolder, "Templates")

        If Directory.Exists(templatesFolder) Then
            x = New DirectoryInfo(templatesFolder)
            documentDetailsInstance = New PrintCenter.DocumentDetails
            excelDocumentsRow = Nothing

            ' GetFiles treats a three-letter extension pattern as also matching longer extensions
            ' that start with it, so this pattern matches .xlsx files too.
            xFiles = x.GetFiles("*.xls")

            For Each xFile As FileInfo In xFiles
                Busy(True)

                m_WriteDocumentDetailsMutex.WaitOne()
                Try
                    excelDocumentsRow = m_cacheTable.Rows.Find(xFile.Name)

                    ' The .xls read and the row write both happen while the mutex is held, unlike
                    ' the .rpt path, which writes from a separate thread.
                    If excelDocumentsRow Is Nothing OrElse FileWasModified(xFile, excelDocumentsRow("LastChange").ToString) Then
                        documentDetailsInstance = ExcelDocumentDetailsToDocumentDetails(ExcelDocument.GetExcelDocumentDetails(xFile.FullName, ExcelDocument.DocumentTypeStruct.All))
                        WriteDocumentDetails(documentDetailsInstance, xFile.LastWriteTime)
                        m_saveFlag = True
                    Else
                        excelDocumentsRow("Available") = True
                    End If
                Catch ex As Exception
                    Controls.ErrorReport.ShowError(ex, "Telbebex.Documents.DocumentDetailsCache.LoadExcelDocuments(" & xFile.Name & ")", "")
                Finally
                    m_WriteDocumentDetailsMutex.ReleaseMutex()
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Scans UsersReports for .xml and .mur files and classifies each one by whether an .rpt file
    ''' with the same base name sits beside it. Per-file errors are reported and the file is
    ''' skipped.
    ''' </summary>
    Private Sub LoadUsersReportsAndDocuments()
        Dim usersReportFolder As String
        Dim x As DirectoryInfo
        Dim xFiles() As FileInfo
        Dim userReportsRow As DataRow
        Dim documentDetailsInstance As PrintCenter.DocumentDetails
        Dim documentInstance As UserReportsDocument
        Dim reportInstance As UserReport

        usersReportFolder = Path.Combine(ApplicationFolder, "UsersReports")

        If Directory.Exists(usersReportFolder) Then
            documentDetailsInstance = New PrintCenter.DocumentDetails

            x = New DirectoryInfo(usersReportFolder)
            userReportsRow = Nothing
            xFiles = x.GetFiles()

            For Each xFile As FileInfo In xFiles
                ' Extension includes the leading dot; other files in the folder are ignored.
                If xFile.Extension = ".xml" Or xFile.Extension = ".mur" Then
                    ' Check if the file is User Report or User Document
                    Busy(True)

                    ' Try to use the file only if the type is Ok
                    m_WriteDocumentDetailsMutex.WaitOne()
                    Try
                        userReportsRow = m_cacheTable.Rows.Find(xFile.Name)

                        If userReportsRow Is Nothing OrElse FileWasModified(xFile, userReportsRow("LastChange").ToString) Then
                            ' Replaces the last three characters of the full name, which works
                            ' because both accepted extensions have three letters: Sales.mur is
                            ' checked as Sales.rpt.
                            If File.Exists(xFile.FullName.Substring(0, xFile.FullName.Length - 3) & "rpt") Then
                                ' is UsersReportsDocument
                                documentInstance = New UserReportsDocument(xFile.FullName, Nothing, Nothing)

                                ' Get report details
                                documentDetailsInstance = UserDocumentDetailsToDocumentDetails(documentInstance.GetUserDocumentsDetails())
                                ' have to provide the correct user report document type
                                documentDetailsInstance.DocumentType = PrintCenter.TExternalElementType.UserReportsDocument
                                documentInstance.Dispose()
                            Else
                                reportInstance = New UserReport(xFile.FullName)
                                documentDetailsInstance = UserReportDetailsToDocumentDetails(reportInstance.GetUserReportDetails)
                                ' have to provide the correct user report type
                                documentDetailsInstance.DocumentType = PrintCenter.TExternalElementType.UsersReport
                                reportInstance.Dispose()
                            End If

                            ' The DocumentType set above decides how DocumentDetails and
                            ' CacheTable filtering see this row later.
                            WriteDocumentDetails(documentDetailsInstance, xFile.LastWriteTime)
                            m_saveFlag = True
                        Else
                            userReportsRow("Available") = True
                        End If
                    Catch ex As Exception
                        Controls.ErrorReport.ShowError(ex, "Telbebex.Documents.DocumentDetailsCache.LoadUsersReportsAndDocuments(" & xFile.Name & ")", "")
                    Finally
                        m_WriteDocumentDetailsMutex.ReleaseMutex()
                    End Try
                End If
            Next
        End If
    End Sub
#End Region

#Region "Cache table"

    ''' <summary>
    ''' Looks a row up by its Path key and copies it into a new DocumentDetails. An unknown key, or
    ''' an empty or absent table, returns the new instance with default values. Optional columns
    ''' fall back to empty, None, unKnown or 0 when the table lacks them.
    ''' </summary>
    Public Function DocumentDetails(ByVal key As String) As PrintCenter.DocumentDetails
        Dim documentDetailsCacheTable As DataTable
        Dim documentDetailsCacheRow As DataRow
        Dim documentDetailsInstance As PrintCenter.DocumentDetails

        documentDetailsInstance = New PrintCenter.DocumentDetails
        documentDetailsCacheTable = m_cacheTable

        If documentDetailsCacheTable IsNot Nothing AndAlso documentDetailsCacheTable.Rows.Count > 0 Then
            documentDetailsCacheRow = documentDetailsCacheTable.Rows.Find(key)

            If documentDetailsCacheRow IsNot Nothing Then
                With documentDetailsInstance
                    .ID = 0
                    .Path = key
                    .Name = CStr(documentDetailsCacheRow("Name"))

                    If String.IsNullOrEmpty(CStr(documentDetailsCacheRow("Group"))) Then
                        .Group = String.Empty
                    Else
                        .Group = CStr(documentDetailsCacheRow("Group"))
                    End If

                    If String.IsNullOrEmpty(CStr(documentDetailsCacheRow("Description"))) Then
                        .Description = String.Empty
                    Else
                        .Description = CStr(documentDetailsCacheRow("Description"))
                    End If

                    ' Get DocType
                    Select Case CInt(documentDetailsCacheRow("DocumentType"))
                        ' Only these four stored values are mapped; any other stored value leaves
                        ' DocumentType as the new instance's default.
                        Case CInt(PrintCenter.TExternalElementType.CrystalDocument)
                            .DocumentType = PrintCenter.TExternalElementType.CrystalDocument

                        Case CInt(PrintCenter.TExternalElementType.ExcelDocument)
                            .DocumentType = PrintCenter.TExternalElementType.ExcelDocument

                        Case CInt(PrintCenter.TExternalElementType.ExternalApplication)
                            .DocumentType = PrintCenter.TExternalElementType.ExternalApplication

                        Case CInt(PrintCenter.TExternalElementType.UserReportsDocument)
                            .DocumentType = PrintCenter.TExternalElementType.UserReportsDocument

                    End Select

                    If documentDetailsCacheTable.Columns.Contains("Country") Then
                        .Country = CStr(documentDetailsCacheRow("Country"))
                    Else
                        .Country = String.Empty
                    End If

                    If documentDetailsCacheTable.Columns.Contains("VisualStyle") Then
                        .VisualStyle = CType(CInt(documentDetailsCacheRow("VisualStyle")), CommonModule.TDocStyles)
                    Else
                        .VisualStyle = CommonModule.TDocStyles.None
                    End If

                    'in some situation documentDetailsCacheTable does not contain column "DatabaseType"
                    If documentDetailsCacheTable.Columns.Contains("DatabaseType") Then
                        .DatabaseType = CType(CInt(documentDetailsCacheRow("DatabaseType")), DatabaseType)
                    Else
                        .DatabaseType = DatabaseType.unKnown
                    End If

                    If documentDetailsCacheTable.Columns.Contains("UserLevel") Then
                        .UserLevel = CInt(documentDetailsCacheRow("UserLevel"))
                    Else
                        .UserLevel = 0
                    End If

                    ' SaveCacheFile removes the Available column from the live table, so after the
                    ' save this write is skipped.
                    If documentDetailsCacheTable.Columns.Contains("Available") Then
                        documentDetailsCacheRow("Available") = True
                    End If
                End With
            End If
        End If

        Return documentDetailsInstance
    End Function

    ''' <summary>
    ''' Upserts one row by details.Path: it finds the existing row or creates one, fills every
    ''' column, and adds the row only when it is new, since an existing row is edited in place.
    ''' Details with an empty Path, or a missing table, are ignored. All callers hold
    ''' m_WriteDocumentDetailsMutex.
    ''' </summary>
    Private Sub WriteDocumentDetails(ByVal details As PrintCenter.DocumentDetails, ByVal lastChange As DateTime)
        Dim documentDetailsCacheTable As DataTable
        Dim documentDetailsCacheRow As DataRow
        Dim newDocumentDetails As Boolean

        documentDetailsCacheTable = m_cacheTable

        If documentDetailsCacheTable IsNot Nothing AndAlso details.Path <> String.Empty Then
            documentDetailsCacheRow = documentDetailsCacheTable.Rows.Find(details.Path)
            newDocumentDetails = documentDetailsCacheRow Is Nothing

            If newDocumentDetails Then
                documentDetailsCacheRow = documentDetailsCacheTable.NewRow
            End If

            documentDetailsCacheRow("Path") = details.Path
            documentDetailsCacheRow("Name") = details.Name
            documentDetailsCacheRow("Group") = details.Group
            documentDetailsCacheRow("Description") = details.Description
            documentDetailsCacheRow("DocumentType") = CInt(details.DocumentType)
            documentDetailsCacheRow("Country") = details.Country
            documentDetailsCacheRow("Available") = True
            ' Enum and integer values are stored as text and parsed back with CInt in
            ' DocumentDetails.
            documentDetailsCacheRow("VisualStyle") = CStr(details.VisualStyle)
            documentDetailsCacheRow("DatabaseType") = CStr(details.DatabaseType)
            documentDetailsCacheRow("UserLevel") = CStr(details.UserLevel)
            ' Stores the file's time at whole seconds, in the fixed format that FileWasModified
            ' parses with ParseExact.
            documentDetailsCacheRow("LastChange") = lastChange.ToString(TimeStampDateTimeFormat, CultureInfo.InvariantCulture)
            documentDetailsCacheRow("Author") = details.Author

            If newDocumentDetails Then
                documentDetailsCacheTable.Rows.Add(documentDetailsCacheRow)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the file is newer than the stored stamp, or when no stamp is stored. A
    ''' stamp not in the expected format throws FormatException to the caller's handler.
    ''' </summary>
    Private Function FileWasModified(ByVal fileX As FileInfo, ByVal lastChange As String) As Boolean
        Dim result As Boolean = True
        Dim culture As CultureInfo
        Dim fileLastChange As DateTime
        Dim lastChangeDatetime As DateTime

        If lastChange <> String.Empty Then
            culture = System.Globalization.CultureInfo.InvariantCulture
            fileLastChange = fileX.LastWriteTime
            lastChangeDatetime = DateTime.ParseExact(lastChange, TimeStampDateTimeFormat, culture)
            ' Trim ticks from milliseconds
            fileLastChange = fileLastChange.AddTicks(-fileLastChange.Ticks Mod 10000000)
            ' Only a strictly later time counts; a file whose time equals or precedes its stamp is
            ' treated as current.
            result = fileLastChange.CompareTo(lastChangeDatetime) > 0
        End If

        Return result
    End Function

    ''' <summary>
    ''' Builds the table from the embedded default cache, copying its Documents table so the table
    ''' outlives the disposed DataSet, then stamps LastChange from the files actually present.
    ''' </summary>
    Private Sub CreateCacheFile()
        Dim dataSetCacheFile As DataSet
        Dim templateDetailsCache As Stream
        Dim documentDetailsTable As DataTable

        dataSetCacheFile = New DataSet
        templateDetailsCache = Me.GetType.Assembly.GetManifestResourceStream("Telbebex.Documents.DefaultDocumentDetailsCache.xml")
        dataSetCacheFile.ReadXml(templateDetailsCache)

        documentDetailsTable = dataSetCacheFile.Tables("Documents")
        m_cacheTable = documentDetailsTable.Copy()
        ' Without this step, rows from the default would carry the resource's stamps, and every
        ' matching file newer than those stamps would be re-read during the scan.
        SetFirstTimeDate()
        dataSetCacheFile.Dispose()
    End Sub

    ''' <summary>
    ''' Maps each row's DocumentType to a folder (0 Documents, 1 Templates, 3 and 4 UsersReports).
    ''' Where the file exists there, it overwrites LastChange with the file's write time; rows whose
    ''' file is absent keep their stamp.
    ''' </summary>
    Private Sub SetFirstTimeDate()
        Dim Folder As String = String.Empty
        Dim result As String = String.Empty

        If m_cacheTable.Rows.Count > 0 Then
            For Each Row As DataRow In m_cacheTable.Rows
                Select Case CStr(Row("DocumentType"))
                    Case "0"
                        Folder = Path.Combine(ApplicationFolder, "Documents")
                    Case "1"
                        Folder = Path.Combine(ApplicationFolder, "Templates")
                    Case "3", "4"
                        Folder = Path.Combine(ApplicationFolder, "UsersReports")
                End Select

                result = Path.Combine(Folder, CStr(Row("Path")))

                If File.Exists(result) Then
                    Dim fileX As FileInfo
                    fileX = New FileInfo(result)
                    Row("LastChange") = fileX.LastWriteTime.ToString(TimeStampDateTimeFormat, CultureInfo.InvariantCulture)
                End If
            Next
        End If
    End Sub

    ' Check if the first element is out of date
    Private Function FirstDocumentOutOfDate() As Boolean
        ' Opens the saved cache, takes the first row whose DocumentType is 1 (a Templates file),
        ' and returns True when that file is gone or newer than its stamp. A cache with no such
        ' row leaves nothing for File.Exists to find, so it also yields True. Any read or parse
        ' error is reported and returns True, so the caller rebuilds.
        Dim result As Boolean = False
        Dim FirstFile As String = String.Empty
        Dim XLSFolder As String = String.Empty
        Dim lastChange As String = String.Empty

        Try
            If IO.File.Exists(DocumentDetailsCacheFilePath) Then
                Dim dataSetCacheFile As New DataSet
                dataSetCacheFile.ReadXml(DocumentDetailsCacheFilePath)

                Dim documentDetailsTable As DataTable
                documentDetailsTable = dataSetCacheFile.Tables("Documents")

                ' Read the first XLS file from the CAche
                lastChange = String.Empty
                XLSFolder = IO.Path.Combine(ApplicationFolder, "Templates")

                For Each Row As DataRow In documentDetailsTable.Rows
                    If CStr(Row("DocumentType")) = "1" Then
                        FirstFile = Path.Combine(XLSFolder, CStr(Row("Path")))
                        lastChange = CStr(Row("LastChange"))
                        Exit For
                    End If
                Next

                If File.Exists(FirstFile) Then
                    Dim fileX As FileInfo
                    fileX = New FileInfo(FirstFile)

                    If FileWasModified(fileX, lastChange) Then result = True
                Else
                    result = True
                End If

                dataSetCacheFile.Dispose()
            End If
        Catch ex As Exception
            Controls.ErrorReport.ShowError(ex, "Miterex.Documents.DocumentDetailsCache.FirstDocumentOutOfDate()", "")
            result = True
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Replaces m_cacheTable with a copy of the saved Documents table. On failure it reports the
    ''' error and leaves m_cacheTable Nothing, so the constructor's next step fails into its own
    ''' handler.
    ''' </summary>
    Private Sub LoadCacheFile()
        Try
            Dim dataSetCacheFile As DataSet
            Dim documentDetailsTable As DataTable

            dataSetCacheFile = New DataSet
            dataSetCacheFile.ReadXml(DocumentDetailsCacheFilePath)

            documentDetailsTable = dataSetCacheFile.Tables("Documents")
            m_cacheTable = documentDetailsTable.Copy()
            dataSetCacheFile.Dispose()
        Catch ex As Exception
            Controls.ErrorReport.ShowError(ex, "Miterex.Documents.DocumentDetailsCache.LoadCacheFile()", "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the table it is given; its only caller passes m_cacheTable ByRef, so the live table
    ''' is changed in place before writing, losing its unavailable rows and the Available column.
    ''' </summary>
    Private Sub SaveCacheFile(ByRef tableX As DataTable)
        Dim docsDetailsDataSet As DataSet
        Dim docsPropertiesRow As DataRow
        Dim docsPropertiesTable As DataTable
        Dim SerialFolder As String

        Try
            SerialFolder = IO.Path.Combine(Serialization.SerializationFolder, Serialization.SerializationIndex)

            If Not Directory.Exists(SerialFolder) Then
                Directory.CreateDirectory(SerialFolder)
            End If

            If Not Directory.Exists(SerialFolder) Then
                Directory.CreateDirectory(SerialFolder)
            End If

            ' Dropping the runtime-only column keeps it out of the written XML, which
            ' ValideTemplateXMLSchema checks against the embedded default's schema on the next
            ' start.
            If tableX.Columns.Contains("Available") Then
                RemoveUnavailableRows(tableX)
                tableX.Columns.Remove(tableX.Columns("Available"))
            End If

            ' The file holds two tables: CacheProperties, with one Version and LastUpdate row
            ' whose Version text ValideTemplateXMLSchema reads back, and a copy of Documents.
            docsDetailsDataSet = New DataSet("DocumentDetailsCache")

            docsPropertiesTable = New DataTable("CacheProperties")
            docsPropertiesTable.Columns.Add(New DataColumn("Version"))
            docsPropertiesTable.Columns.Add(New DataColumn("LastUpdate"))
            docsPropertiesRow = docsPropertiesTable.NewRow
            docsPropertiesRow("Version") = CStr(DocumentDetailsCacheVersion)
            docsPropertiesRow("LastUpdate") = Now.ToString(TimeStampDateTimeFormat, CultureInfo.InvariantCulture)
            docsPropertiesTable.Rows.Add(docsPropertiesRow)

            docsDetailsDataSet.Tables.Add(docsPropertiesTable)
            docsDetailsDataSet.Tables.Add(tableX.Copy)
            docsDetailsDataSet.WriteXml(DocumentDetailsCacheFilePath)
            docsDetailsDataSet.Dispose()
        Catch ex As Exception
            Controls.ErrorReport.ShowError(ex, "Miterex.Documents.DocumentDetailsCache.SaveCacheFile()", "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the saved file exists, validates against the schema derived from the
    ''' embedded default without any error or warning, and carries a Version of at least
    ''' DocumentDetailsCacheVersion. A file with no Version element keeps -1 and fails, as does one
    ''' that raises any XML or schema exception.
    ''' </summary>
    Private Function ValideTemplateXMLSchema() As Boolean
        Dim cacheSchema As XmlSchema
        Dim tempScheme As Byte()
        Dim vdsValidSettings As XmlReaderSettings
        Dim msValidationStream As MemoryStream
        Dim srXMLStream As XmlReader
        Dim vsdFileVersionValue As Double
        Dim vsdCurrentElement As String
        Dim memTemplateDetailsCache As Stream

        m_cacheSchemaMatch = False
        vsdFileVersionValue = -1

        If IO.File.Exists(DocumentDetailsCacheFilePath) Then
            m_cacheSchemaMatch = True

            Try
                ' get the supported schema version
                Dim schemaSet As New DataSet
                memTemplateDetailsCache = Me.GetType.Assembly.GetManifestResourceStream("Telbebex.Documents.DefaultDocumentDetailsCache.xml")
                schemaSet.ReadXml(memTemplateDetailsCache)
                schemaSet.Dispose()

                'Validate the XML Schema
                msValidationStream = New MemoryStream
                ' GetXmlSchema returns the schema as a string; it is encoded as UTF-16 bytes into
                ' a stream so that XmlSchema.Read can parse it.
                tempScheme = Text.Encoding.Unicode.GetBytes(schemaSet.GetXmlSchema)
                msValidationStream.Write(tempScheme, 0, tempScheme.Length)

                msValidationStream.Flush()
                msValidationStream.Position = 0
                cacheSchema = XmlSchema.Read(msValidationStream, Nothing)
                msValidationStream.Close()

                msValidationStream.Dispose()
                vdsValidSettings = New XmlReaderSettings
                vdsValidSettings.Schemas.Add(cacheSchema)
                vdsValidSettings.ValidationType = ValidationType.Schema
                vdsValidSettings.ValidationFlags = vdsValidSettings.ValidationFlags _
                    Or System.Xml.Schema.XmlSchemaValidationFlags.ReportValidationWarnings
                ' Any validation error, or any warning (enabled above), clears m_cacheSchemaMatch
                ' through ValidationCallBack while the reader advances.
                AddHandler vdsValidSettings.ValidationEventHandler, AddressOf ValidationCallBack

                srXMLStream = XmlReader.Create(DocumentDetailsCacheFilePath, vdsValidSettings)
                vsdCurrentElement = String.Empty

                ' Reading the whole file drives validation. The same pass tracks the last element
                ' name, so the text inside Version is captured as a number.
                While srXMLStream.Read
                    Select Case srXMLStream.NodeType
                        Case XmlNodeType.Element
                            vsdCurrentElement = srXMLStream.Name
                        Case XmlNodeType.Text
                            If vsdCurrentElement = "Version" Then
                                vsdFileVersionValue = CDbl(srXMLStream.Value)
                            End If
                    End Select
                End While

                srXMLStream.Close()
                srXMLStream = Nothing

                ' With the constant 3, a saved Version of 2 marks the file stale and forces a
                ' rebuild, while 3 or higher passes.
                If DocumentDetailsCacheVersion > vsdFileVersionValue Then
                    m_cacheSchemaMatch = False
                End If
            Catch xmlEx As XmlException
                m_cacheSchemaMatch = False
            Catch xmlEx As XmlSchemaException
                m_cacheSchemaMatch = False
            Catch ex As Exception
                m_cacheSchemaMatch = False
                Controls.ErrorReport.ShowError(ex, "Miterex.Documents.DocumentDetailsCache.ValidationCallBack()", "")
            End Try
        End If

        Return m_cacheSchemaMatch
    End Function

    ''' <summary>
    ''' Invoked by the validating reader for each error or warning; any call marks the saved file as
    ''' not matching.
    ''' </summary>
    Private Sub ValidationCallBack(ByVal sender As Object, ByVal args As ValidationEventArgs)
        m_cacheSchemaMatch = False
    End Sub
#Region "ToDocumentDetails"

    ''' <summary>
    ''' Each converter maps one source's details onto DocumentDetails with a fixed DocumentType and
    ''' ID 0. The .xls and .rpt details supply no database type or user level, so those get unKnown
    ''' and 0.
    ''' </summary>
    Private Function ExcelDocumentDetailsToDocumentDetails(ByVal value As ExcelDocument.ExcelDocumentsDetails) As PrintCenter.DocumentDetails
        Return New PrintCenter.DocumentDetails With {.Name = value.Caption, .Path = value.FilePath, .Group = value.Type, _
                                         .Description = value.Description, _
                                         .DocumentType = PrintCenter.TExternalElementType.ExcelDocument, _
                                         .Country = value.Country, .VisualStyle = value.VisualStyle, _
                                         .DatabaseType = DatabaseType.unKnown, .UserLevel = 0, .ID = 0, _
                                         .Author = value.Author}
    End Function

    Private Function CrystalDocumentDetailsToDocumentDetails(ByVal value As CrystalReportsDocument.CrystalDocumentsDetails) As PrintCenter.DocumentDetails
        Return New PrintCenter.DocumentDetails With {.Name = value.Caption, .Path = value.FilePath, .Group = value.Type, _
                                         .Description = value.Description, _
                                         .DocumentType = PrintCenter.TExternalElementType.CrystalDocument, _
                                         .Country = value.Country, .VisualStyle = value.VisualStyle, _
                                         .DatabaseType = DatabaseType.unKnown, .UserLevel = 0, .ID = 0, _
                                         .Author = value.Author}
    End Function

    Private Function UserDocumentDetailsToDocumentDetails(ByVal value As UserReportsDocument.UserDocumentDetails) As PrintCenter.DocumentDetails
        Return New PrintCenter.DocumentDetails With {.Name = value.Caption, .Path = value.FilePath, .Group = value.Type, _
                                         .Description = value.Description, _
                                         .DocumentType = PrintCenter.TExternalElementType.UserReportsDocument, _
                                         .Country = value.Country, .VisualStyle = value.VisualStyle, _
                                         .DatabaseType = value.DatabaseType, .UserLevel = value.UserLevel, .ID = 0}
    End Function

    ''' <summary>
    ''' User reports supply no visual style, so None is used.
    ''' </summary>
    Private Function UserReportDetailsToDocumentDetails(ByVal value As UserReport.UserReportDetails) As PrintCenter.DocumentDetails
        Return New PrintCenter.DocumentDetails With {.Name = value.Caption, .Path = value.FilePath, .Group = value.Type, _
                                         .Description = value.Description, _
                                         .DocumentType = PrintCenter.TExternalElementType.UsersReport, _
                                         .Country = value.Country, .VisualStyle = CommonModule.TDocStyles.None, _
                                         .DatabaseType = value.DatabaseType, .UserLevel = value.UserLevel, .ID = 0, _
                                         .Author = value.Author}
    End Function

#End Region

    ''' <summary>
    ''' Removes rows whose Available is False. The index advances only past kept rows, because
    ''' RemoveAt shifts later rows down: for [False, True, False] it removes index 0, keeps the True
    ''' row now at 0, then removes the row now at 1, leaving one row. The outer check avoids
    ''' indexing an empty table.
    ''' </summary>
    Private Sub RemoveUnavailableRows(ByRef tableX As DataTable)
        If tableX.Rows.Count > 0 Then
            Dim i As Integer = 0
            Do
                If Not CBool(tableX.Rows(i)("Available")) Then
                    tableX.Rows.RemoveAt(i)
                Else
                    i += 1
                End If
            Loop While i < tableX.Rows.Count
        End If
    End Sub

    ''' <summary>
    ''' Used by the final decrement to force a save even when nothing new was read, so rows whose
    ''' files have disappeared are purged. It returns False once a save has removed the Available
    ''' column.
    ''' </summary>
    Private Function IsThereUnavailableDocs() As Boolean
        Dim result As Boolean = False
        If m_cacheTable.Columns.Contains("Available") Then
            For Each Row As DataRow In m_cacheTable.Rows
                If Not CBool(Row("Available")) Then
                    result = True
                    Exit For
                End If
            Next
        End If

        Return result
    End Function
#End Region

#End Region

#Region " IDisposable Support "

    Private disposedValue As Boolean = False

    ''' <summary>
    ''' Clears and disposes the cache table on an explicit Dispose; the disposedValue flag makes
    ''' repeated calls do nothing further.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                If Not m_cacheTable Is Nothing Then
                    m_cacheTable.Clear()
                    m_cacheTable.Dispose()
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub


#Region " IDisposable Support "

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#End Region
    ''' <summary>
    ''' Signature of LoadCrystalDocumentAsync, which lets LoadCrystalDocument be queued with
    ''' BeginInvoke.
    ''' </summary>
    Private Delegate Sub LoadCrystalDocumentDelegate(ByVal file As FileInfo)
End Class
