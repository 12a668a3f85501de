Imports System.Globalization
Imports Telbebex.Common
Imports Telbebex.Common.CommonModule

Namespace Setup

    ''' <summary>
    ''' The configuration of the program for the active user. The start gives the database and sets
    ''' what it reads from its own settings (connection, active user, language, country, SMTP
    ''' server); the rest comes from the configuration table of the database (rows of UserID 0 for
    ''' everybody, rows of the active user over them; `Key` is the property name, Value its text:
    ''' -1/1/True for Boolean, the number or member name for enums) with the defaults below. The
    ''' location and company of a user are the rows 'configkey47' (objects.ID) and 'configkey49'
    ''' (registration.ID).
    ''' </summary>
    Public Class Configuration

        ''' <summary>Number formats of exported numbers (ExportReport).</summary>
        Public Enum TNumericPrecision As Integer
            [DEFAULT] = 0
            NONE = 1
            ONE_POINT = 2
            FOUR = 3
            THREE = 4
            ONE = 5
            TWO = 6
            FIVE = 7
        End Enum

        ''' <summary>The price a revision is valued at.</summary>
        Public Enum TRevisionPaymentType As Integer
            PurchasePrice = 0
            rptPurchase = 0
            SellingPrice = 1
        End Enum

        ''' <summary>
        ''' Item types (goods.Type). The report SQL writes them with String.Format, so they are
        ''' Integer properties, read on the configuration: Config.GoodTypes.Products.
        ''' </summary>
        Public NotInheritable Class TGoodTypes
            Public ReadOnly Property Products As Integer = 0
            Public ReadOnly Property Excise As Integer = 1
            Public ReadOnly Property WorkInProgress As Integer = 2
            Public ReadOnly Property Service As Integer = 3
            Public ReadOnly Property DraughtBeer As Integer = 4
            Public ReadOnly Property LottoTickets As Integer = 5
            Public ReadOnly Property StandardWithPacking As Integer = 6
            Public ReadOnly Property Coupon As Integer = 7
            Public ReadOnly Property Packing As Integer = 8
            Public ReadOnly Property Other As Integer = 9

            Friend Sub New()
            End Sub
        End Class

        Private Const LocationKey As String = "configkey47"
        Private Const CompanyKey As String = "configkey49"

        Private ReadOnly m_Database As Data.Database
        Private ReadOnly m_Values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly m_GoodTypes As New TGoodTypes()
        Private m_ActiveUserID As Integer = 1
        Private m_Language As TLanguage = TLanguage.English
        Private m_Country As TCountry = TCountry.Bulgaria
        Private m_ApplicationPath As String

        ''' <summary>
        ''' A configuration read from db (Nothing: defaults only). The first configuration made
        ''' becomes Config.Current.
        ''' </summary>
        Public Sub New(ByVal db As Data.Database)
            m_Database = db
            Reload()
            If Config.Current Is Nothing Then Config.Current = Me
        End Sub

        ''' <summary>The database the configuration is read from.</summary>
        Public ReadOnly Property Database As Data.Database
            Get
                Return m_Database
            End Get
        End Property

        ''' <summary>
        ''' Reads the configuration rows again (UserID 0 and the active user). Read errors are
        ''' logged and leave the defaults.
        ''' </summary>
        Public Sub Reload()
            m_Values.Clear()
            If m_Database Is Nothing Then Return
            Try
                Dim table As DataTable = m_Database.ExecuteDataset(
                    "SELECT [Key], Value, UserID FROM configuration WHERE UserID = 0 OR UserID = ? ORDER BY UserID", m_ActiveUserID).Tables(0)
                For Each row As DataRow In table.Rows
                    If IsDBNull(row("Key")) Then Continue For
                    m_Values(CStr(row("Key"))) = If(IsDBNull(row("Value")), String.Empty, CStr(row("Value")))
                Next
            Catch ex As Exception
                WriteError(ex, "Configuration.Reload")
            End Try
        End Sub

#Region "Settings of the start"

        ''' <summary>users.ID of the active user. Setting it reads that user's rows.</summary>
        Public Property ActiveUserID As Integer
            Get
                Return m_ActiveUserID
            End Get
            Set(ByVal value As Integer)
                If value = m_ActiveUserID Then Return
                m_ActiveUserID = value
                Reload()
            End Set
        End Property

        Public Property Language As TLanguage
            Get
                Return m_Language
            End Get
            Set(ByVal value As TLanguage)
                m_Language = value
            End Set
        End Property

        Public Property Country As TCountry
            Get
                Return m_Country
            End Get
            Set(ByVal value As TCountry)
                m_Country = value
            End Set
        End Property

        Public Property ServerName As String = String.Empty
        Public Property Port As Integer = 3306
        Public Property DatabaseName As String = String.Empty
        Public Property UserName As String = String.Empty
        Public Property UserPassword As String = String.Empty

        ''' <summary>The SMTP server and sender of e-mails.</summary>
        Public Property EmailSetup As New EmailSettings

        ''' <summary>The program's folder (documents and report files are under it).</summary>
        Public Property ApplicationPath As String
            Get
                If String.IsNullOrEmpty(m_ApplicationPath) Then
                    Try
                        Return Application.StartupPath
                    Catch
                        Return AppDomain.CurrentDomain.BaseDirectory
                    End Try
                End If
                Return m_ApplicationPath
            End Get
            Set(ByVal value As String)
                m_ApplicationPath = value
            End Set
        End Property

        ''' <summary>The kind of database: MariaDB is the MySQL kind.</summary>
        Public ReadOnly Property DatabaseType As TDBAccessType
            Get
                Return TDBAccessType.MySQL
            End Get
        End Property

#End Region

#Region "Settings of the database"

        Public ReadOnly Property Lot As Boolean
            Get
                Return GetBoolean("Lot", False)
            End Get
        End Property

        ''' <summary>Prices are entered with VAT.</summary>
        Public ReadOnly Property VATPrice As Boolean
            Get
                Return GetBoolean("VATPrice", False)
            End Get
        End Property

        ''' <summary>Goods codes sort as numbers.</summary>
        Public ReadOnly Property CodeSort As Boolean
            Get
                Return GetBoolean("CodeSort", False)
            End Get
        End Property

        ''' <summary>The company is registered for VAT.</summary>
        Public ReadOnly Property VATRegistration As Boolean
            Get
                Return GetBoolean("VATRegistration", True)
            End Get
        End Property

        Public ReadOnly Property HideDeliveryPrices As Boolean
            Get
                Return GetBoolean("HideDeliveryPrices", False)
            End Get
        End Property

        Public ReadOnly Property HideDocumentFooter As Boolean
            Get
                Return GetBoolean("HideDocumentFooter", False)
            End Get
        End Property

        ''' <summary>Transfers are valued at sale prices.</summary>
        Public ReadOnly Property TransferPriceOut As Boolean
            Get
                Return GetBoolean("TransferPriceOut", False)
            End Get
        End Property

        ''' <summary>Write-offs are valued at sale prices.</summary>
        Public ReadOnly Property WriteOffByPriceOut As Boolean
            Get
                Return GetBoolean("WriteOffByPriceOut", False)
            End Get
        End Property

        Public ReadOnly Property isRegulation18 As Boolean
            Get
                Return GetBoolean("isRegulation18", False)
            End Get
        End Property

        Public ReadOnly Property PrintPreview As Boolean
            Get
                Return GetBoolean("PrintPreview", False)
            End Get
        End Property

        ''' <summary>Reports print landscape. Setting it stores it for the active user.</summary>
        Public Property PrintLandscape As Boolean
            Get
                Return GetBoolean("PrintLandscape", False)
            End Get
            Set(ByVal value As Boolean)
                SaveSetting("PrintLandscape", If(value, "-1", "0"))
            End Set
        End Property

        ''' <summary>Printed reports list their filters. Setting it stores it for the active user.</summary>
        Public Property ReportPrintFilters As Boolean
            Get
                Return GetBoolean("ReportPrintFilters", True)
            End Get
            Set(ByVal value As Boolean)
                SaveSetting("ReportPrintFilters", If(value, "-1", "0"))
            End Set
        End Property

        Public ReadOnly Property DiscountCalculation As TDiscountMethod
            Get
                Return CType(GetInteger("DiscountCalculation", GetType(TDiscountMethod), TDiscountMethod.BeforeVAT), TDiscountMethod)
            End Get
        End Property

        Public ReadOnly Property RevisionPaymentType As TRevisionPaymentType
            Get
                Return CType(GetInteger("RevisionPaymentType", GetType(TRevisionPaymentType), TRevisionPaymentType.PurchasePrice), TRevisionPaymentType)
            End Get
        End Property

        Public ReadOnly Property DocStyle As TDocStyles
            Get
                Return CType(GetInteger("DocStyle", GetType(TDocStyles), TDocStyles.None), TDocStyles)
            End Get
        End Property

        Public ReadOnly Property PriceFormat As TNumericPrecision
            Get
                Return CType(GetInteger("PriceFormat", GetType(TNumericPrecision), TNumericPrecision.DEFAULT), TNumericPrecision)
            End Get
        End Property

        Public ReadOnly Property QttyFormat As TNumericPrecision
            Get
                Return CType(GetInteger("QttyFormat", GetType(TNumericPrecision), TNumericPrecision.DEFAULT), TNumericPrecision)
            End Get
        End Property

        ''' <summary>Decimal places of prices (documents, revaluations).</summary>
        Public ReadOnly Property DecimalPlacesPrice As Integer
            Get
                Return GetInteger("DecimalPlacesPrice", Nothing, 2)
            End Get
        End Property

        Public ReadOnly Property DecimalPlacesQuantity As Integer
            Get
                Return GetInteger("DecimalPlacesQuantity", Nothing, 3)
            End Get
        End Property

        Public ReadOnly Property CrystalFormatPrice As Integer
            Get
                Return DecimalPlacesPrice
            End Get
        End Property

        Public ReadOnly Property CrystalFormatQuantity As Integer
            Get
                Return DecimalPlacesQuantity
            End Get
        End Property

        Public ReadOnly Property CrystalRoundingPrice As CrystalDecisions.Shared.RoundingFormat
            Get
                Return Rounding(DecimalPlacesPrice)
            End Get
        End Property

        Public ReadOnly Property CrystalRoundingQuantity As CrystalDecisions.Shared.RoundingFormat
            Get
                Return Rounding(DecimalPlacesQuantity)
            End Get
        End Property

        Private Shared Function Rounding(ByVal digits As Integer) As CrystalDecisions.Shared.RoundingFormat
            Return CType(Math.Max(0, Math.Min(6, digits)), CrystalDecisions.Shared.RoundingFormat)
        End Function

        ''' <summary>Grid format of prices, e.g. "0.00".</summary>
        Public ReadOnly Property StringFormatPrice As String
            Get
                Return DecimalFormat(DecimalPlacesPrice)
            End Get
        End Property

        ''' <summary>Grid format of quantities, e.g. "0.000".</summary>
        Public ReadOnly Property StringFormatQuantity As String
            Get
                Return DecimalFormat(DecimalPlacesQuantity)
            End Get
        End Property

        ''' <summary>Grid format of document numbers (zero-padded to 10 digits).</summary>
        Public ReadOnly Property StringFormatDocument As String
            Get
                Dim value As String = GetString("StringFormatDocument", Nothing)
                Return If(String.IsNullOrEmpty(value), "0000000000", value)
            End Get
        End Property

        Private Shared Function DecimalFormat(ByVal digits As Integer) As String
            If digits <= 0 Then Return "0"
            Return "0." & New String("0"c, Math.Min(digits, 10))
        End Function

        ''' <summary>
        ''' The old printer set-up of the documents ("&lt;operation type&gt;&lt;printer&gt;copies&lt;/printer&gt;...").
        ''' </summary>
        Public ReadOnly Property PrintController As String
            Get
                Return GetString("PrintController", String.Empty)
            End Get
        End Property

        ''' <summary>The item types of the report SQL (Integer members).</summary>
        Public ReadOnly Property GoodTypes As TGoodTypes
            Get
                Return m_GoodTypes
            End Get
        End Property

#End Region

#Region "Lookups"

        ''' <summary>
        ''' The column of the operationtype table for the language (SQ, EN, BG, DE, GR, RO, RU, SR,
        ''' TR; other languages EN); with culture True, the culture name (e.g. "bg-BG").
        ''' </summary>
        Public Function CultureAbbreviation(Optional ByVal culture As Boolean = False) As String
            If culture Then Return CultureName(m_Language)
            Select Case m_Language
                Case TLanguage.Albanian : Return "SQ"
                Case TLanguage.Bulgarian : Return "BG"
                Case TLanguage.German : Return "DE"
                Case TLanguage.Greek : Return "GR"
                Case TLanguage.Romanian : Return "RO"
                Case TLanguage.Russian : Return "RU"
                Case TLanguage.Serbian : Return "SR"
                Case TLanguage.Turkish : Return "TR"
                Case Else : Return "EN"
            End Select
        End Function

        Private Shared Function CultureName(ByVal language As TLanguage) As String
            Select Case language
                Case TLanguage.Bulgarian : Return "bg-BG"
                Case TLanguage.Russian : Return "ru-RU"
                Case TLanguage.Greek : Return "el-GR"
                Case TLanguage.Romanian : Return "ro-RO"
                Case TLanguage.Turkish : Return "tr-TR"
                Case TLanguage.Serbian : Return "sr-Latn-RS"
                Case TLanguage.Macedonian : Return "mk-MK"
                Case TLanguage.Albanian : Return "sq-AL"
                Case TLanguage.German : Return "de-DE"
                Case TLanguage.Polish : Return "pl-PL"
                Case TLanguage.Spanish : Return "es-ES"
                Case TLanguage.French_Language : Return "fr-FR"
                Case TLanguage.Italian : Return "it-IT"
                Case TLanguage.Croatian : Return "hr-HR"
                Case TLanguage.Dutch : Return "nl-NL"
                Case TLanguage.Czech : Return "cs-CZ"
                Case TLanguage.Hungarian : Return "hu-HU"
                Case TLanguage.Norwegian : Return "nb-NO"
                Case TLanguage.Ukrainian : Return "uk-UA"
                Case TLanguage.Armenian : Return "hy-AM"
                Case TLanguage.Arabic : Return "ar-SA"
                Case TLanguage.Vietnamese : Return "vi-VN"
                Case TLanguage.Latvian : Return "lv-LV"
                Case TLanguage.Danish : Return "da-DK"
                Case Else : Return "en-US"
            End Select
        End Function

        ''' <summary>
        ''' The short name of the country the document sets are chosen by ("BG", "RU", "US", ...).
        ''' </summary>
        Public Function ActiveCountryAbbreviation() As String
            Select Case m_Country
                Case TCountry.Bulgaria : Return "BG"
                Case TCountry.Russia : Return "RU"
                Case TCountry.Romania : Return "RO"
                Case TCountry.Kazakhstan : Return "KZ"
                Case TCountry.USA : Return "US"
                Case TCountry.Canada : Return "CA"
                Case TCountry.Ukraine : Return "UA"
                Case TCountry.Moldova : Return "MD"
                Case TCountry.Macedonia : Return "MK"
                Case TCountry.Kyrgyzstan : Return "KG"
                Case TCountry.Armenia : Return "AM"
                Case TCountry.Belarus : Return "BY"
                Case TCountry.Greece : Return "GR"
                Case TCountry.SouthAfrica : Return "ZA"
                Case TCountry.EN : Return "EN"
                Case TCountry.EC, TCountry.EC_Classic : Return "EC"
                Case Else : Return "EN"
            End Select
        End Function

        ''' <summary>
        ''' The location (objects.ID) a user works in ('configkey47'); 0 when none. userID Nothing:
        ''' the active user. reload False takes the value read with the configuration (for the
        ''' active user), True asks the database.
        ''' </summary>
        Public Function GetObjectID(Optional ByVal userID As Object = Nothing, Optional ByVal reload As Boolean = True) As Integer
            Return UserSetting(LocationKey, userID, reload)
        End Function

        ''' <summary>
        ''' The company (registration.ID) of a user ('configkey49'); 0 when none (the callers then
        ''' take the default company).
        ''' </summary>
        Public Function GetObjectRegID(ByVal userID As Integer) As Integer
            Return UserSetting(CompanyKey, userID, True)
        End Function

        Private Function UserSetting(ByVal key As String, ByVal userID As Object, ByVal reload As Boolean) As Integer
            Dim id As Integer = If(userID Is Nothing OrElse IsDBNull(userID), m_ActiveUserID, CInt(userID))
            Dim text As String = Nothing
            If id = m_ActiveUserID AndAlso Not reload Then
                text = GetString(key, Nothing)
            ElseIf m_Database IsNot Nothing Then
                Try
                    Dim value As Object = m_Database.ExecuteScalar(
                        "SELECT Value FROM configuration WHERE [Key] = ? AND UserID = ?", key, id)
                    If value IsNot Nothing AndAlso Not IsDBNull(value) Then text = CStr(value)
                Catch ex As Exception
                    WriteError(ex, "Configuration.UserSetting")
                End Try
            End If
            Dim result As Integer
            If text IsNot Nothing AndAlso Integer.TryParse(text.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, result) Then Return result
            Return 0
        End Function

        ''' <summary>
        ''' The step between consecutive operations.ID values (@@auto_increment_increment; 1 when
        ''' it can't be read).
        ''' </summary>
        Public Shared Function GetAutoIncrementOffset(ByVal db As Data.Database) As Integer
            If db Is Nothing Then Return 1
            Try
                Dim value As Object = db.ExecuteScalar("SELECT @@auto_increment_increment")
                If value IsNot Nothing AndAlso Not IsDBNull(value) Then Return Math.Max(1, CInt(value))
            Catch ex As Exception
                WriteError(ex, "Configuration.GetAutoIncrementOffset")
            End Try
            Return 1
        End Function

        ''' <summary>
        ''' The file of the company logo printed on documents ('LogoName', relative to
        ''' ApplicationPath or full); empty when none is set or the file is missing.
        ''' </summary>
        Public Function LogoName() As String
            Dim name As String = GetString("LogoName", String.Empty)
            If String.IsNullOrWhiteSpace(name) Then Return String.Empty
            If Not IO.Path.IsPathRooted(name) Then name = IO.Path.Combine(ApplicationPath, name)
            Return If(IO.File.Exists(name), name, String.Empty)
        End Function

#End Region

#Region "Values"

        ''' <summary>The text of a setting in the database, or defaultValue.</summary>
        Public Function GetString(ByVal key As String, ByVal defaultValue As String) As String
            Dim text As String = Nothing
            If m_Values.TryGetValue(key, text) Then Return text
            Return defaultValue
        End Function

        Private Function GetBoolean(ByVal key As String, ByVal defaultValue As Boolean) As Boolean
            Dim text As String = GetString(key, Nothing)
            If String.IsNullOrWhiteSpace(text) Then Return defaultValue
            text = text.Trim()
            Dim number As Integer
            If Integer.TryParse(text, number) Then Return number <> 0
            Dim flag As Boolean
            If Boolean.TryParse(text, flag) Then Return flag
            Return defaultValue
        End Function

        Private Function GetInteger(ByVal key As String, ByVal enumType As Type, ByVal defaultValue As Integer) As Integer
            Dim text As String = GetString(key, Nothing)
            If String.IsNullOrWhiteSpace(text) Then Return defaultValue
            text = text.Trim()
            Dim number As Integer
            If Integer.TryParse(text, NumberStyles.Integer, CultureInfo.InvariantCulture, number) Then Return number
            If enumType IsNot Nothing Then
                Try
                    Return CInt([Enum].Parse(enumType, text, True))
                Catch
                End Try
            End If
            Return defaultValue
        End Function

        ''' <summary>
        ''' Sets a setting and stores it in the configuration table for the active user (the value
        ''' stays set when the database can't be written).
        ''' </summary>
        Public Sub SaveSetting(ByVal key As String, ByVal value As String)
            m_Values(key) = value
            If m_Database Is Nothing Then Return
            Try
                If m_Database.ExecuteNonQuery("UPDATE configuration SET Value = ? WHERE [Key] = ? AND UserID = ?", value, key, m_ActiveUserID) = 0 Then
                    m_Database.ExecuteNonQuery("INSERT INTO configuration ([Key], Value, UserID) VALUES (?, ?, ?)", key, value, m_ActiveUserID)
                End If
            Catch ex As Exception
                WriteError(ex, "Configuration.SaveSetting")
            End Try
        End Sub

#End Region

    End Class

End Namespace
