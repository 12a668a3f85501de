Partial Class OperationsReport_Form
    Inherits Telbebex.Reports.BaseClasses.StandartReportsFilterForm

End Class
