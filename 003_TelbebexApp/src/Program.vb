Imports Telbebex.Common
Imports Telbebex.Common.CommonModule
Imports Telbebex.Data
Imports Telbebex.Setup

''' <summary>
''' The start: reads the settings, creates the configuration, the database, the host delegates and
''' the main window.
''' </summary>
Public Module Program

    <STAThread()>
    Public Sub Main()
        Application.EnableVisualStyles()
        Dim server As String = Setting("DbHost", "TELBEBEX_DB_HOST")
        Dim port As Integer = CInt(Setting("DbPort", "TELBEBEX_DB_PORT"))
        Dim databaseName As String = Setting("DbName", "TELBEBEX_DB")
        Dim user As String = Setting("DbUser", "TELBEBEX_DB_USER")
        Dim password As String = Setting("DbPassword", "TELBEBEX_DB_PASSWORD")
        Dim db As New Database(server, port, databaseName, user, password)
        Dim currentConfig As New Configuration(db)
        With currentConfig
            .ServerName = server
            .Port = port
            .DatabaseName = databaseName
            .UserName = user
            .UserPassword = password
            .ActiveUserID = CInt(Setting("ActiveUserID", Nothing))
            .Language = CType([Enum].Parse(GetType(TLanguage), Setting("Language", Nothing)), TLanguage)
            .Country = CType([Enum].Parse(GetType(TCountry), Setting("Country", Nothing)), TCountry)
            .EmailSetup.SmtpServer = Setting("SmtpHost", Nothing)
            .EmailSetup.SmtpPort = CInt(Setting("SmtpPort", Nothing))
        End With
        Config.Current = currentConfig

        Dim main As New MainForm(db, currentConfig)
        Delegates.GetMDIParent = Function() main
        Delegates.CreateOperationFromReportResult = Sub(result) Call New OperationWindow(main, CType(result, Telbebex.Reports.ReportsResultStructure)).Show()
        SetMDITempStatusWithColor = AddressOf main.SetStatus
        ' An exception of a window's handler is reported as the menu's are (Mono closes every window otherwise).
        AddHandler Application.ThreadException, Sub(sender, e) Telbebex.Controls.ErrorReport.ShowError(e.Exception, "MainForm", "")
        Application.Run(main)
    End Sub

    ''' <summary>The environment variable, when it is set, else the appSettings value.</summary>
    Private Function Setting(ByVal key As String, ByVal environmentName As String) As String
        Dim value As String = Nothing
        If environmentName IsNot Nothing Then value = Environment.GetEnvironmentVariable(environmentName)
        If String.IsNullOrEmpty(value) Then value = System.Configuration.ConfigurationManager.AppSettings(key)
        Return value
    End Function

End Module
