Imports Telbebex.Reports.BaseClasses

''' <summary>
'''       ЗАПОЛНЯВАНЕ ИЗХОДНИЯ ЗАПИС ЗА ОТЧЕТА В ТАБЛИЦА.
''' </summary>
Public Class CurrenciesReport_DBL
  Inherits BaseDBLayer

  Sub New()
  End Sub


  Protected Overrides Sub GenerateSelectStatement()
    m_sSQL = "SELECT [Currency] AS [Currency], [Description], [ExchangeRate] "
    m_ColumnCounter = 3
  End Sub

  Protected Overrides Sub GenerateFromStatement()
    m_fSQL = " FROM currencies "
  End Sub

End Class
