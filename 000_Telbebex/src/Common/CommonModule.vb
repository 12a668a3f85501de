Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Common

    ''' <summary>
    ''' Program-wide state and helpers of the framework: the busy cursor, the focus stack of the
    ''' filter forms, help keywords, screen scaling, e-mail state, error log and small text helpers.
    ''' The enums are in CommonModule.Enums.vb and CommonModule.ReportType.vb.
    ''' </summary>
    Partial Public Module CommonModule

        Public Delegate Sub StatusWithColorHandler(ByVal text As String, ByVal color As Color)

        ''' <summary>
        ''' Shows a temporary message in the status bar of the main window. The host assigns it; until
        ''' then the message goes to the trace output.
        ''' </summary>
        Public SetMDITempStatusWithColor As StatusWithColorHandler = AddressOf TraceStatus

        ''' <summary>
        ''' The controls that last took focus in the filter forms (the forms push on Enter and pop on
        ''' Leave).
        ''' </summary>
        Public ReadOnly ControlOnFocus As New Stack(Of Control)

        ''' <summary>
        ''' The e-mail being prepared. Senders queue a copy (Clone) in EmailQueue and start a new one.
        ''' </summary>
        Public EmailProperties As New EmailFields

        ''' <summary>
        ''' E-mails waiting for Email.SendMailTask or EmailHelper.SendMailTask.
        ''' </summary>
        Public ReadOnly EmailQueue As New Queue(Of EmailFields)

        ''' <summary>
        ''' The address last typed in a report's e-mail box.
        ''' </summary>
        Public EmailTo As String = String.Empty

        ''' <summary>
        ''' The help file F1 opens (Nothing: no help file).
        ''' </summary>
        Public HelpFile As String

        ''' <summary>
        ''' The user number of this installation, checked against the user number lists of
        ''' user report files (ChechForUserNumberCompability). It comes with the installation's licence,
        ''' which can't be had here: 0, none, so a restricted report file is refused.
        ''' </summary>
        Public ReadOnly UserNumber As Integer

        Private m_ApplicationDataPath As String
        Private m_DpiX As Single
        Private m_DpiY As Single
        Private m_HelpProvider As HelpProvider

        Private Sub TraceStatus(ByVal text As String, ByVal color As Color)
            Trace.WriteLine(text, "Status")
        End Sub

#Region "Busy, DoEvents, help, screen"

        ''' <summary>
        ''' Shows the wait cursor for the work in hand (True) or the default cursor (False). The wait
        ''' cursor ends when the message loop is next idle, as .NET does by itself (Mono keeps it).
        ''' </summary>
        Public Sub Busy(ByVal isBusy As Boolean)
            Cursor.Current = If(isBusy, Cursors.WaitCursor, Cursors.Default)
            RemoveHandler Application.Idle, AddressOf BusyEnded
            If isBusy Then AddHandler Application.Idle, AddressOf BusyEnded
        End Sub

        Private Sub BusyEnded(ByVal sender As Object, ByVal e As EventArgs)
            Busy(False)
        End Sub

        Public Sub DoEvents()
            Application.DoEvents()
        End Sub

        ''' <summary>
        ''' Sets the help topic F1 opens on a form or control.
        ''' </summary>
        Public Sub SetHelpKeyword(ByVal control As Control, ByVal keyword As String)
            If control Is Nothing Then Return
            If m_HelpProvider Is Nothing Then m_HelpProvider = New HelpProvider
            m_HelpProvider.HelpNamespace = HelpFile
            m_HelpProvider.SetHelpKeyword(control, keyword)
            m_HelpProvider.SetHelpNavigator(control, HelpNavigator.KeywordIndex)
            m_HelpProvider.SetShowHelp(control, Not String.IsNullOrEmpty(HelpFile))
        End Sub

        ''' <summary>
        ''' Horizontal screen scale against the 96 DPI the forms are designed at (1 at 96 DPI).
        ''' </summary>
        Public ReadOnly Property DpiXRatio() As Single
            Get
                If m_DpiX = 0 Then ReadDpi()
                Return m_DpiX / 96.0F
            End Get
        End Property

        ''' <summary>
        ''' Vertical screen scale against 96 DPI.
        ''' </summary>
        Public ReadOnly Property DpiYRatio() As Single
            Get
                If m_DpiY = 0 Then ReadDpi()
                Return m_DpiY / 96.0F
            End Get
        End Property

        Private Sub ReadDpi()
            Try
                Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                    m_DpiX = g.DpiX
                    m_DpiY = g.DpiY
                End Using
            Catch
                m_DpiX = 0
            End Try
            If m_DpiX <= 0 OrElse m_DpiY <= 0 Then
                m_DpiX = 96
                m_DpiY = 96
            End If
        End Sub

        ''' <summary>
        ''' True when at least one printer is installed.
        ''' </summary>
        Public Function IsPrinterAvailable() As Boolean
            Try
                Return Printing.PrinterSettings.InstalledPrinters.Count > 0
            Catch
                Return False
            End Try
        End Function

#End Region

#Region "Paths and error log"

        ''' <summary>
        ''' The folder of the program's own files (exports, document settings, error log). Created
        ''' when missing. Default: a Telbebex folder in the user's application data.
        ''' </summary>
        Public Property ApplicationDataPath() As String
            Get
                If String.IsNullOrEmpty(m_ApplicationDataPath) Then
                    m_ApplicationDataPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Telbebex")
                End If
                Return m_ApplicationDataPath
            End Get
            Set(ByVal value As String)
                m_ApplicationDataPath = value
            End Set
        End Property

        Public Function GetApplicationDataPath() As String
            Dim folder As String = ApplicationDataPath
            Try
                If Not Directory.Exists(folder) Then Directory.CreateDirectory(folder)
            Catch ex As Exception
                Trace.WriteLine(ex.Message, "GetApplicationDataPath")
            End Try
            Return folder
        End Function

        ''' <summary>
        ''' Writes an error to the program's error log (Controls.ErrorReport.LogFile) and the trace
        ''' output, without showing anything.
        ''' </summary>
        Public Sub WriteError(ByVal ex As Exception, ByVal source As String)
            Trace.WriteLine(String.Format(CultureInfo.InvariantCulture, "{0}: {1}", source, If(ex Is Nothing, String.Empty, ex.Message)), "Error")
            Try
                Global.Telbebex.Controls.ErrorReport.WriteError(ex, source)
            Catch logError As Exception
                Trace.WriteLine(logError.Message, "WriteError")
            End Try
        End Sub

#End Region

#Region "Numbers, dates and text"

        ''' <summary>
        ''' Reads a number typed in the current culture or with either decimal separator.
        ''' </summary>
        Public Function MINumericParse(ByVal text As String, ByRef value As Double) As Boolean
            If text Is Nothing Then Return False
            Dim trimmed As String = text.Trim()
            If trimmed.Length = 0 Then Return False
            If Double.TryParse(trimmed, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, value) Then Return True
            Return Double.TryParse(trimmed.Replace(","c, "."c), NumberStyles.Float, CultureInfo.InvariantCulture, value)
        End Function

        ''' <summary>
        ''' Rounds half away from zero (2.345 gives 2.35 at 2 digits).
        ''' </summary>
        Public Function MIRound(ByVal value As Double, ByVal digits As Integer) As Double
            Return Math.Round(CDec(value), digits, MidpointRounding.AwayFromZero)
        End Function

        ''' <summary>
        ''' The date and time formats of the current culture.
        ''' </summary>
        Public Function SystemDTFI() As DateTimeFormatInfo
            Return CultureInfo.CurrentCulture.DateTimeFormat
        End Function

        ''' <summary>
        ''' A time typed in a HH:mm (or HH:mm:ss) box, made valid: hours above 23 become 23, minutes
        ''' and seconds above 59 become 59, missing digits 0.
        ''' </summary>
        Public Function ValidateTime(ByVal text As String) As String
            Dim parts() As String = If(text, String.Empty).Split(":"c)
            Dim count As Integer = Math.Max(2, Math.Min(3, parts.Length))
            Dim limits() As Integer = {23, 59, 59}
            Dim result(count - 1) As String
            For index As Integer = 0 To count - 1
                Dim digits As String = If(index < parts.Length, New String(parts(index).Where(Function(c) Char.IsDigit(c)).ToArray()), String.Empty)
                Dim number As Integer = 0
                If digits.Length > 0 Then Integer.TryParse(digits, number)
                result(index) = Math.Min(number, limits(index)).ToString("00", CultureInfo.InvariantCulture)
            Next
            Return String.Join(":", result)
        End Function

        Public Function IsNullOrWhiteSpace(ByVal value As String) As Boolean
            Return String.IsNullOrWhiteSpace(value)
        End Function

        ''' <summary>
        ''' True for one address, or several separated by ';' or ',', each of the form name@domain.tld.
        ''' </summary>
        Public Function IsValidEmail(ByVal address As String) As Boolean
            If String.IsNullOrWhiteSpace(address) Then Return False
            For Each part As String In address.Split({";"c, ","c}, StringSplitOptions.RemoveEmptyEntries)
                If Not Regex.IsMatch(part.Trim(), "^[^@\s]+@[^@\s]+\.[^@\s]+$") Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' A text to be written between single quotes in SQL: quotes are doubled.
        ''' </summary>
        Public Function QualifySQL(ByVal text As String) As String
            If text Is Nothing Then Return String.Empty
            Return text.Replace("'", "''")
        End Function

        ''' <summary>
        ''' A name to be used as (part of) a column alias: quotes, brackets and back quotes removed.
        ''' </summary>
        Public Function QualifySQLAllias(ByVal name As String) As String
            If name Is Nothing Then Return String.Empty
            Dim result As New StringBuilder
            For Each c As Char In name
                If c <> "'"c AndAlso c <> """"c AndAlso c <> "["c AndAlso c <> "]"c AndAlso c <> "`"c Then result.Append(c)
            Next
            Return result.ToString().Trim()
        End Function

        ''' <summary>
        ''' A text to be written inside LIKE '...' of a DataView RowFilter: quotes doubled and the
        ''' wildcard characters * % [ ] taken literally.
        ''' </summary>
        Public Function QualifyRowFilter(ByVal text As String) As String
            If text Is Nothing Then Return String.Empty
            Dim result As New StringBuilder
            For Each c As Char In text
                Select Case c
                    Case "'"c
                        result.Append("''")
                    Case "*"c, "%"c, "["c, "]"c
                        result.Append("["c).Append(c).Append("]"c)
                    Case Else
                        result.Append(c)
                End Select
            Next
            Return result.ToString()
        End Function

#End Region

#Region "Countries, operations, licence"

        ''' <summary>
        ''' True when the country belongs to the group.
        ''' NoAmount: countries whose report window offers to create only stock operations (no
        ''' sales, proformas, consignments, notes or refunds): Russia, Ukraine, Kazakhstan,
        ''' Kyrgyzstan, Belarus, Armenia, Moldova.
        ''' </summary>
        Public Function CountryGroup(ByVal country As TCountry, ByVal group As TCountryGroups) As Boolean
            Select Case group
                Case TCountryGroups.NoAmount
                    Select Case country
                        Case TCountry.Russia, TCountry.Ukraine, TCountry.Kazakhstan, TCountry.Kyrgyzstan,
                             TCountry.Belarus, TCountry.Armenia, TCountry.Moldova
                            Return True
                    End Select
            End Select
            Return False
        End Function

        ''' <summary>
        ''' The name of an operation type in the language of the current configuration (the
        ''' operationtype table); the member name when it can't be read.
        ''' </summary>
        Public Function GetOperationName(ByVal operType As TOperType) As String
            Dim config As Setup.Configuration = Setup.Config.Current
            If config IsNot Nothing AndAlso config.Database IsNot Nothing Then
                Try
                    Dim name As Object = config.Database.ExecuteScalar(
                        "SELECT " & config.CultureAbbreviation(False) & " FROM operationtype WHERE ID = ?", CInt(operType))
                    If name IsNot Nothing AndAlso Not IsDBNull(name) AndAlso CStr(name).Length > 0 Then Return CStr(name)
                Catch ex As Exception
                    WriteError(ex, "CommonModule.GetOperationName")
                End Try
            End If
            Return operType.ToString()
        End Function

        ''' <summary>
        ''' Licence check of a user report: the report file lists the user numbers (licences) it is
        ''' made for, separated by ',', ';' or spaces, single numbers or ranges "from-to". The report
        ''' may be used only when UserNumber is one of them.
        ''' </summary>
        Public Function ChechForUserNumberCompability(ByVal userNumberList As String) As Boolean
            If String.IsNullOrWhiteSpace(userNumberList) Then Return True
            If UserNumber <= 0 Then Return False
            For Each item As String In userNumberList.Split({","c, ";"c, " "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                Dim bounds() As String = item.Split("-"c)
                Dim low, high As Long
                If bounds.Length = 1 Then
                    If Long.TryParse(bounds(0).Trim(), low) AndAlso low = UserNumber Then Return True
                ElseIf bounds.Length = 2 Then
                    If Long.TryParse(bounds(0).Trim(), low) AndAlso Long.TryParse(bounds(1).Trim(), high) AndAlso
                       UserNumber >= low AndAlso UserNumber <= high Then Return True
                End If
            Next
            Return False
        End Function

#End Region

#Region "Export"

        ''' <summary>
        ''' Exports a Crystal report to a stream (for e-mail attachments), positioned at its start.
        ''' </summary>
        Public Function ExportCrystalReport(ByVal document As CrystalDecisions.CrystalReports.Engine.ReportDocument,
                                            ByVal format As CrystalDecisions.Shared.ExportFormatType) As MemoryStream
            Dim exported As Stream = document.ExportToStream(format)
            Dim result As New MemoryStream
            exported.CopyTo(result)
            exported.Dispose()
            result.Position = 0
            Return result
        End Function

        ''' <summary>
        ''' Writes the data of the grid of the active report window into stream, in the format the
        ''' e-mail box offers ("Excel Workbook (*.xls)", "PDF (*.pdf)", ...: see ReportExport), and
        ''' with preview True also opens the written file. False when there is no grid or the export
        ''' failed (the error is shown).
        ''' </summary>
        Public Function ExportToPDFAsStream(ByRef stream As MemoryStream, ByVal preview As Boolean, ByVal fileFormat As String) As Boolean
            Try
                Dim grid As DataGridView = ReportExport.ActiveGrid()
                If grid Is Nothing Then Return False
                If stream Is Nothing Then stream = New MemoryStream Else stream.SetLength(0)
                Dim extension As String = ReportExport.Write(grid, stream, fileFormat)
                stream.Position = 0
                If preview Then
                    Dim file As String = Path.Combine(GetApplicationDataPath(), "TelbebexReport" & extension)
                    IO.File.WriteAllBytes(file, stream.ToArray())
                    Try
                        Process.Start(file)
                    Catch ex As System.ComponentModel.Win32Exception
                        ' written, but no program opens it: a warning, as the report export gives
                        Controls.MIMessageBox.Show(Resources.Dictionary.GetResource("strCannotStartProcess"), Resources.Dictionary.GetResource("strAttention"),
                                                   Controls.MIMessageBox.MIMessageBoxButtons.OK, Controls.MIMessageBox.MIMessageBoxIcon.Warning)
                    End Try
                End If
                Return True
            Catch ex As Exception
                Controls.ErrorReport.ShowError(ex, "CommonModule.ExportToPDFAsStream")
                Return False
            End Try
        End Function

#End Region

    End Module

End Namespace
