Imports Telbebex.Common
Imports Telbebex.Common.CommonModule
Imports Telbebex.Setup
Imports System.IO
Imports System.Data
Imports Telbebex.Controls
Imports Telbebex.Data
Imports Telbebex.Resources
Imports System.Text.RegularExpressions
Imports System.Xml

Namespace UsersReports
''' <summary>Класс описывает структуру документа</summary>
Public Class MetaDocument
    ''' <summary>
    ''' Caption from the Report row, after "^key^" tokens are translated. ReportCaption falls back
    ''' to it when the file has no ReportCaption column.
    ''' </summary>
    Private m_sCaption As String
    Private m_sReportCaption As String
    ''' <summary>
    ''' Query template holding "$key" placeholders. GenerateSQL never alters it and writes its
    ''' result into m_sFinalSQL, so the template can be filled again after component values change.
    ''' </summary>
    Private m_sSQL As String
    Private m_Description As String
    Private m_Type As String
    ''' <summary>
    ''' Falls back to DatabaseType.NoType when the file has no DatabaseType column. ClearFields
    ''' resets it to the same value.
    ''' </summary>
    Private m_DBType As DatabaseType
    Private m_resultViewType As ReportResultViewType

    ''' <summary>
    ''' Holds MetaComponent objects in file order. Both Component indexers search it linearly and
    ''' return the first match, so a later entry with a duplicate Name or ID is never found.
    ''' </summary>
    Private m_colItems As Collection
    ''' <summary>
    ''' Holds MetaColumn objects that describe how result columns are shown. Only LoadDocument fills
    ''' it, and ClearFields leaves it untouched.
    ''' </summary>
    Private m_colColumns As Collection

    ''' <summary>
    ''' Output of GenerateSQL and input of GenerateDataSet. Clear empties it, so GenerateSQL has to
    ''' run again after Clear before data can be fetched.
    ''' </summary>
    Private m_sFinalSQL As String
    Private m_DataSet As DataSet
    ''' <summary>Текущие настройки приложения</summary>
    Private m_Config As Configuration
    ''' <summary>
    ''' Never empty: it starts as a one-element array holding NoCommand, and AddCommand overwrites
    ''' that slot with the first real command.
    ''' </summary>
    Private m_arrCommands() As ReportResultsCommands
    Private m_filePath As String
    ''' <summary>
    ''' Read from the file's UserLevel column, or 0 when that column is absent.
    ''' </summary>
    Private m_userLevel As Integer
    ''' <summary>
    ''' LoadDocument assigns this before the user-number restriction check, so the constructor's
    ''' restriction message can name the author.
    ''' </summary>
    Private m_author As String

#Region "Public Properties"
    ''' <summary>Название каталога в окне запросов</summary>
    Public Property Caption() As String
        Get
            Return m_sCaption
        End Get
        Set(ByVal value As String)
            m_sCaption = value
        End Set
    End Property

    ''' <summary>Название документа</summary>
    Public Property ReportCaption() As String
        Get
            Return m_sReportCaption
        End Get
        Set(ByVal value As String)
            m_sReportCaption = value
        End Set
    End Property

    ''' <summary>Выражение SQL</summary>
    Public Property SQL() As String
        Get
            Return m_sSQL
        End Get
        Set(ByVal value As String)
            m_sSQL = value
        End Set
    End Property

    ''' <summary>Описание документа</summary>
    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal value As String)
            m_Description = value
        End Set
    End Property

    ''' <summary>Тип документа</summary>
    Public Property Type() As String
        Get
            Return m_Type
        End Get
        Set(ByVal value As String)
            m_Type = value
        End Set
    End Property

    ''' <summary>База, к которой относится документ
    ''' </summary>
    Public Property DBType() As DatabaseType
        Get
            Return m_DBType
        End Get
        Set(ByVal value As DatabaseType)
            m_DBType = value
        End Set
    End Property

    Public Property UserLevel() As Integer
        Get
            Return m_userLevel
        End Get
        Set(ByVal value As Integer)
            m_userLevel = value
        End Set
    End Property

    ''' <summary>
    ''' LoadDocument sets this to the path it was given before anything is read, so it holds that
    ''' path even when loading later fails.
    ''' </summary>
    Public Property FilePath() As String
        Get
            Return m_filePath
        End Get
        Set(ByVal value As String)
            m_filePath = value
        End Set
    End Property

    Public Property Author() As String
        Get
            Return m_author
        End Get
        Set(ByVal value As String)
            m_author = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to ReportGridView when the file has no ResultViewType column.
    ''' </summary>
    Public Property ResultView() As Common.ReportResultViewType
        Get
            Return m_resultViewType
        End Get
        Set(ByVal value As Common.ReportResultViewType)
            m_resultViewType = value
        End Set
    End Property

    ''' <summary>Объект-компонент с заданным именем
    ''' </summary>
    ''' <param name="Name">Значение Name соответствующего компонента</param>
    Default Public ReadOnly Property Component(ByVal Name As String) As MetaComponent
        Get
            ' Returns Nothing when no component has this name, unlike the ID indexer.
            ' RetrieveValue relies on that Nothing to give an empty fragment for an unknown plain
            ' key.
            Dim mc As MetaComponent
            Dim result As MetaComponent = Nothing
            For Each mc In m_colItems
                If mc.Name = Name Then
                    result = mc
                    Return result
                End If
            Next
            Return result
        End Get
    End Property

    ''' <summary>Возвращает компонент по его номеру (ID). Если компонент не найден возвращает пустой объект Дата-компонент
    ''' </summary>
    ''' <param name="ID">Номер компонента</param>
    Default Public ReadOnly Property Component(ByVal ID As Integer) As MetaComponent
        Get
            Dim mc As MetaComponent
            ' For an unknown ID a fresh MetaComponent is returned instead of Nothing, so callers
            ' can use .Items or .Fields without a check. Anything added to that object is not held
            ' in Items.
            Dim result As New MetaComponent

            For Each mc In m_colItems
                If mc.ID = ID Then
                    result = mc
                    Return result
                End If
            Next
            Return result
        End Get
    End Property

    ''' <summary>Коллекция, которая содержит объекты-компоненты документа
    ''' </summary>
    Public Property Items() As Collection
        Get
            Return m_colItems
        End Get
        Set(ByVal value As Collection)
            m_colItems = value
        End Set
    End Property

    ''' <summary>Коллекция, которая содержит объекты-колонки для отчета
    ''' </summary>
    Public Property Columns() As Collection
        Get
            Return m_colColumns
        End Get
        Set(ByVal value As Collection)
            m_colColumns = value
        End Set
    End Property

    ''' <summary>Сгенерированный запрос после процесса генерации</summary>
    Public ReadOnly Property FinalSQL() As String
        Get
            Return m_sFinalSQL
        End Get
    End Property

    ''' <summary>Объект набора данных полученных в результате выполнения конечного запроса</summary>
    Public Property DataSet() As DataSet
        Get
            Return m_DataSet
        End Get
        Set(ByVal value As DataSet)
            m_DataSet = value
        End Set
    End Property

    ''' <summary>Текущие настройки приложения</summary>
    Public Property Config() As Configuration
        Get
            Return m_Config
        End Get
        Set(ByVal value As Configuration)
            m_Config = value
        End Set
    End Property

    ''' <summary>
    ''' Holds NoCommand alone when the file listed no result commands. Otherwise it holds the
    ''' commands in the order AddCommand received them.
    ''' </summary>
    Public ReadOnly Property DinamicCommands() As ReportResultsCommands()
        Get
            Return m_arrCommands
        End Get
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>Создает экземпляр тела отчета</summary>
    ''' <param name="currentConfig">Текущие настройки приложения</param>
    ''' <remarks>Создает пустое тело отчета</remarks>
    Public Sub New(ByRef currentConfig As Configuration)
        ' Empty strings keep GenerateSQL and the string properties usable on a document that never
        ' loaded a file.
        m_sCaption = ""
        m_sReportCaption = ""
        m_sSQL = ""
        m_colItems = New Collection
        m_colColumns = New Collection
        m_Config = currentConfig
        ' AddCommand checks for this NoCommand placeholder to decide whether to overwrite slot 0
        ' or grow the array.
        ReDim m_arrCommands(0)
        m_arrCommands(0) = ReportResultsCommands.NoCommand

        Me.Clear()
    End Sub

    ''' <summary>Создает экземпляр тела отчета</summary>
    ''' <param name="fileName">Полный путь к файлу из которого будет инициализирован объект тела отчета.
    ''' Файл в кодировке XML и содержит структуру документа</param>
    ''' <param name="currentConfig">Текущие настройки приложения</param>
    Public Sub New(ByVal fileName As String, ByVal currentConfig As Configuration)
        ' Errors are shown to the user and swallowed, so the object is always created. After a
        ' failure it holds whatever LoadDocument had set before the exception.
        Try
            m_Config = currentConfig
            m_sCaption = String.Empty
            m_sSQL = String.Empty
            m_colItems = New Collection
            m_colColumns = New Collection
            ReDim m_arrCommands(0)
            m_arrCommands(0) = ReportResultsCommands.NoCommand

            ' LoadDocument throws SecurityException when ChechForUserNumberCompability rejects the
            ' file's UNRestrictionList. Other read or format errors reach the general handler.
            LoadDocument(fileName)

            Me.Clear()
        Catch se As System.Security.SecurityException
            ' The message is formatted with Author, which LoadDocument set before it threw.
            MIMessageBox.Show(String.Format(Dictionary.GetResource("strUserReportRestriction"), Author),
                              Dictionary.GetResource("strError"),
                              MIMessageBox.MIMessageBoxButtons.OK,
                              MIMessageBox.MIMessageBoxIcon.Asterisk)
        Catch ex As Exception
            MIMessageBox.Show(Dictionary.GetResource("strErrorGenerateingReport"), Dictionary.GetResource("strErrorCaption"))
            ErrorReport.ShowError(ex, "Reports.UsersReports.New(" + fileName + ")", "")
        End Try
    End Sub

    Private Sub LoadDocument(ByVal fileName As String)
        FilePath = fileName
        Dim dsDocument As New DataSet
        ' The last three characters, compared without case, decide the format. A ".mur" file is
        ' decrypted into memory before ReadXml; any other file is read as plain XML.
        If fileName.Substring(fileName.Length - 3).ToLower = "mur" Then
            dsDocument.ReadXml(DecryptMURFile(fileName))
        Else
            dsDocument.ReadXml(fileName)
        End If

        ' The first Report row carries the document-level settings. Caption and SQL must exist as
        ' columns; every other setting below is optional and gets a default.
        Dim rowReport As DataRow = dsDocument.Tables("Report").Rows(0)

        If dsDocument.Tables("Report").Columns.Contains("Author") Then
            Author = dsDocument.Tables("Report").Rows(0)("Author")
        Else
            Author = String.Empty
        End If
        Dim userNumberRestriction As String
        ' An empty restriction list means no restriction. A non-empty list that the check rejects
        ' aborts the whole load.
        If dsDocument.Tables("Report").Columns.Contains("UNRestrictionList") Then
            userNumberRestriction = dsDocument.Tables("Report").Rows(0)("UNRestrictionList")
            If Not String.IsNullOrEmpty(userNumberRestriction) Then
                If Not ChechForUserNumberCompability(userNumberRestriction) Then
                    Throw New System.Security.SecurityException(fileName + " access denied.")
                End If
            End If
        End If

        ' Caption, SQL and the other text settings go through TranslateField, so "^key^" tokens in
        ' the file become resource strings at load time.
        m_sCaption = TranslateField(rowReport("Caption").ToString)
        m_sSQL = TranslateField(rowReport("SQL").ToString)

        If rowReport.Table.Columns.Contains("ReportCaption") Then
            m_sReportCaption = TranslateField(rowReport("ReportCaption").ToString)
        Else
            m_sReportCaption = Me.m_sCaption
        End If

        If rowReport.Table.Columns.Contains("Type") Then
            m_Type = TranslateField(rowReport("Type").ToString)
        Else
            m_Type = String.Empty
        End If

        If rowReport.Table.Columns.Contains("Description") Then
            m_Description = TranslateField(rowReport("Description").ToString)
        Else
            m_Description = String.Empty
        End If

        If rowReport.Table.Columns.Contains("DatabaseType") Then
            m_DBType = rowReport("DatabaseType")
        Else
            m_DBType = DatabaseType.NoType
        End If

        If rowReport.Table.Columns.Contains("ResultViewType") Then
            m_resultViewType = rowReport("ResultViewType")
        Else
            m_resultViewType = ReportResultViewType.ReportGridView
        End If

        If dsDocument.Tables("Report").Columns.Contains("UserLevel") Then
            UserLevel = dsDocument.Tables("Report").Rows(0)("UserLevel")
        Else
            UserLevel = 0
        End If

        rowReport = Nothing

        'заполнение ItemCollection
        If dsDocument.Tables.Contains("Component") Then
            ' Each Component row becomes one MetaComponent. Name, Caption, Type, Expression1 and
            ' Expression2 are required columns, and ID falls back to 0 when the table has no
            ' Component_Id column.
            For Each rowMetaItem As DataRow In dsDocument.Tables("Component").Rows
                Dim mitemX As New MetaComponent

                If dsDocument.Tables("Component").Columns.Contains("Component_Id") Then
                    mitemX.ID = rowMetaItem("Component_Id")
                Else
                    mitemX.ID = 0
                End If
                mitemX.Name = rowMetaItem("Name").ToString
                mitemX.Caption = TranslateField(rowMetaItem("Caption").ToString)
                mitemX.Type = rowMetaItem("Type")
                mitemX.Expression1 = TranslateField(rowMetaItem("Expression1").ToString)
                mitemX.Expression2 = TranslateField(rowMetaItem("Expression2").ToString)

                If dsDocument.Tables("Component").Columns.Contains("CheckBox") Then
                    ' A null or empty CheckBox cell means no checkbox. Checked is read only when a
                    ' CheckBox column exists, so without that column RetrieveValue never makes the
                    ' component depend on a check state.
                    If IsDBNull(rowMetaItem("Checkbox")) Or rowMetaItem("Checkbox").ToString = String.Empty Then
                        mitemX.ShowCheckbox = False
                    Else
                        mitemX.ShowCheckbox = CBool(rowMetaItem("Checkbox"))
                    End If

                    If dsDocument.Tables("Component").Columns.Contains("Checked") AndAlso Not IsDBNull(rowMetaItem("Checked")) Then
                        mitemX.Checked = CBool(rowMetaItem("Checked"))
                    End If
                Else
                    mitemX.ShowCheckbox = False
                End If

                Me.Items.Add(mitemX)
            Next
        End If

        If dsDocument.Tables.Contains("Item") Then
            ' Items are loaded after all components so each Component_Id can be looked up. An ID
            ' with no matching component puts the item on the fresh object returned by the ID
            ' indexer.
            For Each rowItem As DataRow In dsDocument.Tables("Item").Rows
                Dim mitemX As New MetaItem

                mitemX.ComponentID = rowItem("Component_Id")
                mitemX.Text = TranslateField(rowItem("Text").ToString)
                mitemX.Expression = TranslateField(rowItem("Expression").ToString)

                Me.Component(mitemX.ComponentID).Items.Add(mitemX)
            Next
        End If

        If dsDocument.Tables.Contains("Field") Then
            ' Field rows keep their table order in the component's Fields list, and that order is
            ' the index a "Name.x(n)" key selects in RetrieveValue. Rows with a null Expression
            ' are skipped, which moves later rows one index down.
            For Each rowField As DataRow In dsDocument.Tables("Field").Rows
                If Not IsDBNull(rowField("Expression")) Then
                    Me.Component(CInt(rowField("Component_Id"))).Fields.Add(CStr(rowField("Expression")))
                End If
            Next
        End If

        'заполенение ColumnsCollection
        If dsDocument.Tables.Contains("Column") Then
            ' Every Column attribute is optional. Missing or null cells get the defaults below:
            ' empty text, left alignment, not summed, visible, not translated.
            For Each rowColumn As DataRow In dsDocument.Tables("Column").Rows
                Dim mColumn As New MetaColumn
                With mColumn
                    If dsDocument.Tables("Column").Columns.Contains("Name") AndAlso
                    Not IsDBNull(rowColumn("Name")) Then
                        .Name = rowColumn("Name")
                    Else
                        .Name = String.Empty
                    End If

                    If dsDocument.Tables("Column").Columns.Contains("Caption") AndAlso
                    Not IsDBNull(rowColumn("Caption")) Then
                        .Caption = TranslateField(CStr(rowColumn("Caption")))
                    Else
                        .Caption = String.Empty
                    End If

                    If dsDocument.Tables("Column").Columns.Contains("Format") AndAlso
                    Not IsDBNull(rowColumn("Format")) Then
                        .Format = rowColumn("Format")
                    Else
                        .Format = String.Empty
                    End If

                    If dsDocument.Tables("Column").Columns.Contains("Aligment") AndAlso
                    Not IsDBNull(rowColumn("Aligment")) Then
                        .Aligment = rowColumn("Aligment")
                    Else
                        .Aligment = MetaColumn.ColumnAligment.Left
                    End If

                    If dsDocument.Tables("Column").Columns.Contains("IsSumColumn") AndAlso
                    Not IsDBNull(rowColumn("IsSumColumn")) Then
                        .IsSumColumn = rowColumn("IsSumColumn")
                    Else
                        .IsSumColumn = False
                    End If

                    If dsDocument.Tables("Column").Columns.Contains("NullText") AndAlso
                    Not IsDBNull(rowColumn("NullText")) Then
                        .NullValue = rowColumn("NullText")
                    Else
                        .NullValue = String.Empty
                    End If

                    If dsDocument.Tables("Column").Columns.Contains("Visible") AndAlso
                    Not IsDBNull(rowColumn("Visible")) Then
                        ' Visible goes through GetReportsValue, so a cell such as "$cmdVAT" is
                        ' resolved once, at load time, against the current configuration.
                        .Visible = GetReportsValue("Visible", rowColumn("Visible"))
                    Else
                        .Visible = True
                    End If

                    If dsDocument.Tables("Column").Columns.Contains("Translate") AndAlso
                     Not IsDBNull(rowColumn("Translate")) Then
                        .Translate = rowColumn("Translate")
                    Else
                        .Translate = False
                    End If

                End With
                Me.Columns.Add(mColumn)
            Next
        End If

        ' Commands are added in row order through AddCommand, so the first one replaces the
        ' NoCommand placeholder.
        If dsDocument.Tables.Contains("ResultCommands") AndAlso
         dsDocument.Tables("ResultCommands").Columns.Contains("CommandId") Then
            For Each editorCmd As DataRow In dsDocument.Tables("ResultCommands").Rows
                AddCommand(CInt(editorCmd("CommandID")))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Packs the loaded header values into a UserReportsDetails. The query, components and columns
    ''' are not included.
    ''' </summary>
    Public Function GetUserReportsDetails() As UserReportsDetails
        Return New UserReportsDetails() With {.FileName = FilePath,
                                            .Caption = Caption,
                                            .Description = Description,
                                            .Type = Type,
                                            .DBType = DBType,
                                            .UserLevel = UserLevel,
                                            .ViewType = ResultView}
    End Function

    Private Function DecryptMURFile(ByVal sFileName As String) As MemoryStream
        ' The whole file is read into one buffer and the stream is closed before decryption, so
        ' the file is not held open while the XML is parsed.
        Dim mrxStrX As New FileStream(sFileName, FileMode.Open)
        Dim arrBytes(mrxStrX.Length - 1) As Byte

        mrxStrX.Read(arrBytes, 0, arrBytes.Length)
        mrxStrX.Close()
        arrBytes = Crypto.DecryptArray(arrBytes)

        Dim result As New MemoryStream(arrBytes)
        result.Read(arrBytes, 0, arrBytes.Length)
        ' The Read above moves the stream to its end, so the position is reset to 0 for ReadXml to
        ' start at the first byte.
        result.Position = 0

        Return result
    End Function

    ''' <summary>
    ''' Replaces each "^key^" pair with Dictionary.GetResource(key), always working on the first
    ''' caret still present. For example, "Sum ^strTotal^" becomes "Sum " plus the resource text for
    ''' strTotal. Replace swaps every copy of the same token at once. A caret with no closing
    ''' partner ends the loop and stays in the text.
    ''' </summary>
    Private Function TranslateField(ByVal value As String) As String
        Dim result As String = String.Empty

        Dim posStart As Integer
        Dim posEnd As Integer

        ' posStart starts at 0, so the loop body runs at least once.
        While posStart > -1
            posStart = value.IndexOf("^")
            If posStart > -1 Then
                posEnd = value.IndexOf("^", posStart + 1)
            Else
                posEnd = posStart
            End If

            If posEnd > -1 Then
                value = value.Replace(value.Substring(posStart, posEnd - posStart + 1), Dictionary.GetResource(value.Substring(posStart + 1, posEnd - posStart - 1)))
            Else
                Exit While
            End If
        End While

        ' An empty input returns String.Empty.
        If value.Length > 0 Then result = value

        Return result
    End Function

    ''' <summary>
    ''' Turns one placeholder key from GenerateSQL into SQL text, in three forms. A configuration
    ''' command such as cmdvat or cmdlot wins first. "Name.x(n)" returns field n of component Name.
    ''' A plain name returns the component's Expression1 and Expression2 with "@" replaced by Value1
    ''' and Value2. The result is passed through TranslateField before it is returned.
    ''' </summary>
    Private Function RetrieveValue(ByVal keyword As String) As String
        Dim result As String = String.Empty
        Dim component As MetaComponent = Nothing
        Dim dinamicCommand As String = GetCommandValue(keyword)

        If dinamicCommand <> String.Empty Then
            result = dinamicCommand
        ElseIf keyword.Contains(".") Then
            ' A name matching no component gives Nothing here. The member access on the next line
            ' then raises an exception, which GenerateSQL catches, reports and turns into a False
            ' result.
            component = Me.Component(keyword.Substring(0, keyword.IndexOf(".")))
            ' A component with a checkbox contributes its field only while checked; one without a
            ' checkbox always contributes.
            If Not component.ShowCheckbox _
             Or (component.ShowCheckbox And component.Checked) Then
                ' The digits between the first "(" and ")" pick the field. For "Grp.Field(2)", Val
                ' gives 2. With only two fields the check below fails, and the key yields an empty
                ' string.
                Dim fieldIndex As Integer = Val(keyword.Substring(keyword.IndexOf("(") + 1, keyword.IndexOf(")") - keyword.IndexOf("(") - 1))
                If component.Fields.Count > fieldIndex Then
                    Dim fieldText As String = component.Fields(fieldIndex)
                    If fieldText.Contains("@") Then
                        ' "@" in the field text takes Value1, escaped by GetParsedParameter.
                        fieldText = fieldText.Replace("@", GetParsedParameter(component.Value1))
                    End If
                    result = fieldText
                End If
            End If
        Else
            component = Me.Component(keyword)
            If component IsNot Nothing Then
                Dim firstPart As String = String.Empty
                ' When Value1 is empty and Expression1 needs it, the whole first part is dropped
                ' instead of leaving an incomplete condition. ClearAND later tidies any "where" or
                ' leading "and" this leaves behind.
                If component.Value1 = "" And component.Expression1.IndexOf("@") > -1 Then
                    firstPart = ""
                Else
                    firstPart = component.Expression1
                    If firstPart = "" Then
                        'continue nothing
                    Else
                        ' MultiGoodsGroups values skip GetParsedParameter, so their text goes into
                        ' the query as it stands.
                        If component.Type = TItemType.MultiGoodsGroups Then
                            firstPart = firstPart.Replace("@", component.Value1)
                        Else
                            firstPart = firstPart.Replace("@", GetParsedParameter(component.Value1))
                        End If
                    End If
                End If

                ' The second part follows the same rules with Value2. With Expression1 " and d >=
                ' @", Value1 "'x'", Expression2 " and d <= @" and an empty Value2, the result is "
                ' and d >= 'x'".
                Dim secondPart As String = String.Empty
                If component.Value2 = "" And component.Expression2.IndexOf("@") > -1 Then
                    secondPart = ""
                Else
                    secondPart = component.Expression2
                    If secondPart = "" Then
                        'continue nothing
                    Else
                        If component.Type = TItemType.MultiGoodsGroups Then
                            secondPart = secondPart.Replace("@", component.Value2)
                        Else
                            secondPart = secondPart.Replace("@", GetParsedParameter(component.Value2))
                        End If
                    End If
                End If
                result = firstPart + secondPart
            Else
                result = String.Empty
            End If
        End If
        result = TranslateField(result)

        Return result
    End Function

    ''' <summary>
    ''' Escapes a component value according to m_Config.DatabaseType before it replaces "@" in an
    ''' expression. Database types not listed below get the value back unchanged.
    ''' </summary>
    Private Function GetParsedParameter(ByVal paramValue As String) As String
        ' Only a quoted value with nothing to escape inside (the dialog's dates and times) goes in
        ' as it is.
        If paramValue.StartsWith("'") AndAlso paramValue.Trim.EndsWith("'") _
            AndAlso paramValue.Trim.Trim("'"c).IndexOfAny({"'"c, "\"c}) < 0 Then
            Return paramValue
        Else
            Dim result As String = paramValue

            ' An empty value is returned as it is.
            If Not String.IsNullOrEmpty(result) Then
                'escape special characters to string using separate escape expresions for Access and MSSQL
                'Replace single quote symbol with two same symbol
                'Replace wild cards symbol with database wildcards (MS SQL two quote from MS Access)
                Select Case m_Config.DatabaseType
                    ' Access: "#", "%", "_", "*" and "[" are wrapped in brackets, then each single
                    ' quote is doubled. For example, "O'Ne_il" becomes "O''Ne[_]il".
                    Case TDBAccessType.Access2000
                        result = Regex.Replace(paramValue, "([\#])|([\%])|([_])|([*])|([\[])", "[$1$2$3$4$5]")
                        result = Regex.Replace(result, "([\'])", "'$1")

                        ' A leading "*" has become "[*]" by now and is turned into "%", so "*abc"
                        ' becomes "%abc".
                        If result.StartsWith("[*]") Then
                            result = "%" + result.Substring(3)
                        End If
                    Case TDBAccessType.MSSQL2005_2008,
                         TDBAccessType.MSSQL2012
                        ' SQL Server: "%", "_" and "[" are bracketed and quotes are doubled. "*"
                        ' stays a plain character except at the start, where it becomes "%";
                        ' "*a_b" gives "%a[_]b".
                        result = Regex.Replace(paramValue, "([\%])|([_])|([\[])", "[$1$2$3]")
                        result = Regex.Replace(result, "([\'])", "'$1")
                        If result.StartsWith("*") Then
                            result = "%" + result.Substring(1)
                        End If
                    Case TDBAccessType.MySQL5
                        ' MySQL: backslashes are escaped first, so the backslashes added next
                        ' before "_" and "%" are not escaped again. Quotes are then doubled, and a
                        ' leading "*" becomes "%".
                        result = Regex.Replace(paramValue, "([\\])", "\\\$1")
                        result = Regex.Replace(result, "([_])|([\%])", "\$1$2")
                        result = Regex.Replace(result, "([\'])", "'$1")
                        If result.StartsWith("*") Then
                            result = "%" + result.Substring(1)
                        End If
                End Select
            End If
            Return result
        End If
    End Function

    ''' <summary>
    ''' Replaces matches of oldValue, found without regard to case, only where the text from the
    ''' match to the next space equals oldValue. So "$grp" is replaced in "a $grp b" but not inside
    ''' "$grpX". A key followed directly by another character, such as ")", is not a whole token and
    ''' is left as is.
    ''' </summary>
    Private Function CaseInsensitiveReplace(ByVal source As String, ByVal oldValue As String, ByVal newValue As String) As String
        Dim result As String = source
        Dim length As Integer = 0
        Dim tempValue As String = String.Empty

        Dim index As Integer = result.ToLower.IndexOf(oldValue.ToLower)
        While index > 0
            length = result.Substring(index).IndexOf(" ")
            If length > 0 Then
                tempValue = result.Substring(index, length).ToLower.Trim()
            Else
                tempValue = result.Substring(index).ToLower.Trim()
            End If

            If tempValue = oldValue.ToLower Then
                result = result.Substring(0, index) + newValue + result.Substring(index + oldValue.Length)
            End If

            ' The next search starts one character past the current match position, in the already
            ' modified text.
            If index < result.Length Then
                index = result.ToLower.IndexOf(oldValue.ToLower, index + 1)
            Else
                index = -1
            End If
        End While

        Return result
    End Function

    ''' <summary>Генерирует запрос SQL</summary>
    ''' <returns>Возвращает True если успешно сгенерировано</returns>
    Public Function GenerateSQL() As Boolean

        ' Fills the template key by key. For "select * from t where $Period order by d" the key is
        ' "Period", and its RetrieveValue text replaces "$Period" wherever it stands as a whole
        ' token. Unknown keys become empty, and ClearAND then tidies the WHERE clause.
        GenerateSQL = True
        Dim strSQL As String
        Dim strKey As String
        Dim i1 As Integer
        Dim i2 As Integer
        ' A value may hold a "$" itself: the search goes on after what was put in.
        Dim searchFrom As Integer = 0

        strSQL = m_sSQL

        Try
            ' парсим
            Do

                i1 = strSQL.IndexOf("$", searchFrom)

                If i1 > 0 Then
                    i2 = strSQL.Substring(i1).IndexOf(" ")

                    If i2 > 0 Then
                        ' The key is the text after "$" up to the next space, or up to the end of
                        ' the query when no space follows.
                        strKey = strSQL.Substring(i1, i2).Trim.Substring(1)
                    Else
                        strKey = strSQL.Substring(i1).Trim.Substring(1)
                    End If
                    Dim retrievedValue As String = RetrieveValue(strKey)
                    Dim previousSQL As String = strSQL
                    strSQL = CaseInsensitiveReplace(strSQL, "$" + strKey, retrievedValue)
                    ' When nothing was replaced, the search moves one character on, so a "$" that
                    ' cannot be replaced does not stop the loop. The start is clamped so IndexOf
                    ' never gets a position beyond the string.
                    searchFrom = Math.Min(If(strSQL = previousSQL, i1 + 1, i1 + retrievedValue.Length), strSQL.Length)
                End If

            Loop While i1 >= 0

            ' ClearAND edits strSQL in place through ByRef and always returns True, so GenerateSQL
            ' returns False only when an exception was caught.
            GenerateSQL = ClearAND(strSQL)

        Catch ex As Exception
            ErrorReport.ShowError(ex, "Reports.UsersReports.MetaDocument.GenerateSQL", "")
            GenerateSQL = False
        End Try

        ' The query is stored even after an exception, so FinalSQL then holds the partly
        ' substituted text.
        m_sFinalSQL = strSQL
    End Function

    ''' <summary>
    ''' Only "visible" values are interpreted. A value starting with "$" is looked up as a
    ''' configuration command, so "$cmdVAT" gives "0" or "1" and an unknown name gives an empty
    ''' string. Any other column or value passes through unchanged.
    ''' </summary>
    Public Function GetReportsValue(ByVal columnName As String, ByVal cellValue As Object) As Object
        Dim result As Object

        Select Case columnName.ToLower
            Case "visible"
                If CStr(cellValue).StartsWith("$") Then
                    result = GetCommandValue(CStr(cellValue).Substring(1))
                Else
                    result = cellValue
                End If
            Case Else
                result = cellValue
        End Select

        Return result
    End Function
    ''' <summary>
    ''' Names are matched without case. "cmdvat" gives "0" when m_Config.VATPrice is set and "1"
    ''' otherwise, and "cmdlot" gives m_Config.Lot. Anything else gives an empty string, which
    ''' RetrieveValue reads as "not a command".
    ''' </summary>
    Private Function GetCommandValue(ByVal command As String) As String
        Dim result As String = String.Empty
        Select Case command.ToLower
            Case "cmdvat"
                If m_Config.VATPrice Then
                    result = "0"
                Else
                    result = "1"
                End If
            Case "cmdlot"
                result = m_Config.Lot
            Case Else
                result = String.Empty
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Tidies the first "where" left behind after empty fragments were dropped. "where" is removed
    ''' when nothing, or only an ORDER, GROUP or HAVING clause, follows it; otherwise one "and"
    ''' directly after it is removed. For example, "select * from t where order by a" loses its
    ''' "where", and "select * from t where and a=1" becomes "select * from t where  a=1".
    ''' </summary>
    Private Function ClearAND(ByRef sSQL As String) As Boolean
        Dim i1 As Integer
        ' IndexOf is case-sensitive, so only a lowercase "where" is found, while the checks below
        ' compare lowercased text.
        i1 = sSQL.IndexOf("where") + 5
        If i1 > 4 Then ' "where" found (IndexOf gives -1 + 5 when it is not)
            If (sSQL.ToLower.Trim.EndsWith("where") Or _
             sSQL.ToLower.Substring(i1).Trim.StartsWith("order") Or _
             sSQL.ToLower.Substring(i1).Trim.StartsWith("group") Or _
             sSQL.ToLower.Substring(i1).Trim.StartsWith("having")) Then

                sSQL = sSQL.Substring(0, sSQL.IndexOf("where")) + sSQL.Substring(sSQL.IndexOf("where") + 5)

                Return True

            ElseIf sSQL.ToLower.Substring(i1).Trim.StartsWith("and") Then
                ' Only one leading "and" is removed, and a space is put back between "where" and
                ' the remaining condition.
                sSQL = sSQL.Substring(0, i1) + " " + sSQL.Substring(i1).Trim.Substring(3)
            End If
        End If
        Return True
    End Function

    ''' <summary>Очищает объект</summary>
    Public Sub Clear()
        ' Resets only generated output, FinalSQL and the DataSet contents. Document settings,
        ' components and columns stay.
        m_sFinalSQL = ""
        ' The disposed DataSet stays referenced by m_DataSet until GenerateDataSet assigns a new
        ' one.
        If Not m_DataSet Is Nothing Then
            m_DataSet.Clear()
            m_DataSet.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Resets the header texts and DBType and removes all components. Columns, commands, FilePath,
    ''' Author, UserLevel and ResultView are kept.
    ''' </summary>
    Public Sub ClearFields()
        Caption = ""
        ReportCaption = ""
        Type = ""
        DBType = DatabaseType.NoType
        Description = ""
        SQL = ""
        Items.Clear()
    End Sub

    ''' <summary>Заполняет DataSet на основании заданного запроса</summary>
    ''' <param name="db">Source database instance to execute the query</param>
    ''' <returns>Возвращает True если данные получены без ошибок</returns>
    Public Function GenerateDataSet(ByVal db As Database) As Boolean
        ' GenerateSQL must have run first, since the query comes from m_sFinalSQL.
        Dim result As Boolean = False
        m_DataSet = New DataSet
        Try
            m_DataSet = db.ExecuteDataset(m_sFinalSQL)
            ' The first result table is renamed "Report" and gets an Int32 "IsTotal" column, whose
            ' default of 0 fills every existing row. Any further tables keep their names.
            m_DataSet.Tables(0).TableName = "Report"
            Dim column As New DataColumn("IsTotal")
            column.DefaultValue = 0
            column.DataType = System.Type.GetType("System.Int32")
            m_DataSet.Tables(0).Columns.Add(column)
            result = True
        Catch ex As Exception
            ' On failure the error is shown and False is returned. If the query itself failed,
            ' m_DataSet holds the empty DataSet created above.
            ErrorReport.ShowError(ex, "Reports.UsersReports.MetaDocument.GenerateDataSet", "")
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Grows the command list one slot per call, except for the first call. For example,
    ''' [NoCommand] becomes [A] after AddCommand(A), then [A, B] after AddCommand(B).
    ''' </summary>
    Public Sub AddCommand(ByVal cmdX As ReportResultsCommands)
        If m_arrCommands.Length = 1 AndAlso m_arrCommands(0) = ReportResultsCommands.NoCommand Then
            m_arrCommands(0) = cmdX
            Exit Sub
        End If

        Dim iL As Integer = m_arrCommands.Length

        ReDim Preserve m_arrCommands(iL)

        m_arrCommands(iL) = cmdX
    End Sub
#End Region

End Class
End Namespace
