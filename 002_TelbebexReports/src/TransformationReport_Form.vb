' Filter form for the transformation report. It collects three document-number ranges, each paired
' with an operation-type combo, and hands them to a TransformationReport_DBL instance as typed
' parameters. The overridden hooks come from StandartReportsFilterForm. InitDBLayer must create
' m_dbLayer before FillDBLayer can write into it. All three combos are built the same way by
' FillOperationCombo, each with a leading "All" row that SetDefaults selects.
Imports Telbebex.Common
Public Class TransformationReport_Form
    Inherits BaseClasses.StandartReportsFilterForm

    Public Sub New(ByVal dbApp As Data.Database, ByVal dbRep As Data.Database, ByRef currentConfig As Setup.Configuration)
        MyBase.New(dbApp, dbRep, currentConfig)
        InitializeComponent()
    End Sub

    Protected Overrides Sub InitDBLayer()
        ' The concrete data layer is assigned before the base call, so any setup the base performs
        ' works on this report's layer.
        m_dbLayer = New TransformationReport_DBL

        MyBase.InitDBLayer()
    End Sub

    ''' <summary>
    ''' Each lower text box becomes an inclusive "&gt;=" Integer restriction and each upper box a
    ''' "&lt;=" one. Each combo's selected OperType becomes an Integer parameter. The root group
    ''' fills pDocNoFrom/pDocNoTo/pOperationType, the "From" group fills
    ''' pDocNoFrom2/pDocNoTo2/pExtra, and the "To" group fills pInvoiceNoFrom/pInvoiceNoTo/pExtra2.
    ''' </summary>
    Protected Overrides Sub FillDBLayer()
        m_dbLayer.pDocNoFrom = New BaseClasses.ReportParameterRestrictClass(Me.tbDocRootFrom.Text, GetType(Integer), ">=")
        m_dbLayer.pDocNoTo = New BaseClasses.ReportParameterRestrictClass(Me.tbDocRootTo.Text, GetType(Integer), "<=")
        ' When the All row is selected its OperType cell is DBNull, so ToString passes an empty
        ' string here.
        m_dbLayer.pOperationType = New BaseClasses.ReportParameterClass(Me.cmbOperationRoot.SelectedValue.ToString, GetType(Integer))

        m_dbLayer.pDocNoFrom2 = New BaseClasses.ReportParameterRestrictClass(Me.tbDocFromFrom.Text, GetType(Integer), ">=")
        m_dbLayer.pDocNoTo2 = New BaseClasses.ReportParameterRestrictClass(Me.tbDocFromTo.Text, GetType(Integer), "<=")
        m_dbLayer.pExtra = New BaseClasses.ReportParameterClass(Me.cmbOperationFrom.SelectedValue.ToString, GetType(Integer))

        m_dbLayer.pInvoiceNoFrom = New BaseClasses.ReportParameterRestrictClass(Me.tbDocToFrom.Text, GetType(Integer), ">=")
        m_dbLayer.pInvoiceNoTo = New BaseClasses.ReportParameterRestrictClass(Me.tbDocToTo.Text, GetType(Integer), "<=")
        m_dbLayer.pExtra2 = New BaseClasses.ReportParameterClass(Me.cmbOperationTo.SelectedValue.ToString, GetType(Integer))
    End Sub

#Region "Form Initialization"
   
    Protected Overrides Sub InitHelp()
        ' One localized string serves as both the help keyword and the window caption.
        Dim helpText As String = Resources.Dictionary.GetResource("strTransformationReport")
        Common.CommonModule.SetHelpKeyword(Me, helpText)
        Me.Text = helpText
    End Sub

    Protected Overrides Sub InitControls()
        FillOperationCombo(Me.cmbOperationRoot)
        FillOperationCombo(Me.cmbOperationFrom)
        FillOperationCombo(Me.cmbOperationTo)
    End Sub

    Protected Overrides Sub LoadNomenclatures()

    End Sub

    Protected Overrides Sub SetDefaults()
        ' Index 0 is the All row that FillOperationCombo adds before any database row, so every
        ' operation filter starts unrestricted.
        cmbOperationRoot.SelectedIndex = 0
        cmbOperationFrom.SelectedIndex = 0
        cmbOperationTo.SelectedIndex = 0
    End Sub
#End Region
    ''' <summary>
    ''' Builds a two-column table (OperName, OperType) from the operationtype table and binds it to
    ''' the given combo. The combo displays the name and uses the type as its value.
    ''' </summary>
    Private Sub FillOperationCombo(ByRef cmbControl As Controls.MIComboBox)
        Dim sqlOperationTypeString As String
        ' Selects the ID and the name column chosen by the configured culture, limited to the
        ' operation types passed below. The twenty placeholders must stay in step with the twenty
        ' arguments, one per TOperType.
        sqlOperationTypeString = "SELECT ID, " & _
        m_Config.CultureAbbreviation(False) & _
        " FROM operationtype WHERE ID IN (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)" & _
        " ORDER BY ID"
        Dim ODT As IDataReader = m_dbApplication.ExecuteReader(sqlOperationTypeString, TOperType.otFromSalesRetail, _
                                                                           TOperType.otToSalesRetail, _
                                                                           TOperType.otMoneyToConsignator, _
                                                                           TOperType.otSendStorageStorage, _
                                                                           TOperType.otIncomeProduction, _
                                                                           TOperType.otOutcomeProduction, _
                                                                           TOperType.otNormativeProduction, _
                                                                           TOperType.otInvToProduction, _
                                                                           TOperType.otInvFromProduction, _
                                                                           TOperType.otScrap, _
                                                                           TOperType.otInventory, _
                                                                           TOperType.otOutcomeFromClient, _
                                                                           TOperType.otOutcomeFromClient_AV, _
                                                                           TOperType.otOutcomeFromClient_EI, _
                                                                           TOperType.otSaleSpecs, _
                                                                           TOperType.otToPurveyor, _
                                                                           TOperType.otFromPurveyor, _
                                                                           TOperType.otBusinessPayment, _
                                                                           TOperType.otLeasingPayment, _
                                                                           TOperType.otTransformation)
        Dim dtPaymentOperations As New DataTable
        dtPaymentOperations.Columns.AddRange(New DataColumn() {New DataColumn("OperName", GetType(String)), New DataColumn("OperType", GetType(TOperType))})
        ' The All row gets only a name, so its OperType stays DBNull.
        Dim drAll As DataRow = dtPaymentOperations.NewRow
        drAll("OperName") = Resources.Dictionary.GetResource("strAll")
        dtPaymentOperations.Rows.Add(drAll)
        While ODT.Read
            Dim iOperType As TOperType = CInt(ODT.Item(0))
            Dim drOperation As DataRow = dtPaymentOperations.NewRow
            drOperation("OperType") = iOperType
            drOperation("OperName") = ODT.Item(1)

            ' Rows otherwise keep the query's ID order. otTransformation is moved to just after
            ' otMoneyToConsignator, and otLeasingPayment to just after otTransformation, so those
            ' three appear consecutively. Each insert finds its anchor row with Select, so the
            ' anchor must already have been read. An empty Select result would make the (0) index
            ' throw.
            If iOperType = TOperType.otTransformation Then
                dtPaymentOperations.Rows.InsertAt(drOperation, dtPaymentOperations.Rows.IndexOf(dtPaymentOperations.Select("OperType = " & CInt(TOperType.otMoneyToConsignator))(0)) + 1)
            ElseIf iOperType = TOperType.otLeasingPayment Then
                dtPaymentOperations.Rows.InsertAt(drOperation, dtPaymentOperations.Rows.IndexOf(dtPaymentOperations.Select("OperType = " & CInt(TOperType.otTransformation))(0)) + 1)
            Else
                dtPaymentOperations.Rows.Add(drOperation)
            End If

        End While

        ' Binding happens only after every row is placed, so the combo shows the final order. The
        ' reader is closed after the loop has consumed it.
        cmbControl.DataSource = dtPaymentOperations
        cmbControl.DisplayMember = "OperName"
        cmbControl.ValueMember = "OperType"

        ODT.Close()
    End Sub
End Class
