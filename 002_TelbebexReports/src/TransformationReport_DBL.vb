' Builds the SQL for a report on transformations, giving root, source and target document numbers
' with each one's operation name. The three overrides fill separate select, from and where
' strings, and the where part adds one filter for each non-empty parameter.
Imports Telbebex.Reports.BaseClasses

Public Class TransformationReport_DBL
  Inherits BaseDBLayer


  Protected Overrides Sub GenerateSelectStatement()
    ' The name column comes from Config.CultureAbbreviation, so each operationtype alias gives a
    ' localized operation name.
    m_sSQL = "SELECT t.RootAcct AS RootDocNumber, " _
      & "operroot." & Config.CultureAbbreviation(False) & " AS RootOperation, " _
      & "t.FromAcct AS FromDocNumber, " _
      & "operfrom." & Config.CultureAbbreviation(False) & " AS FromOperation, " _
      & "t.ToAcct AS ToDocNumber, " _
      & "operto." & Config.CultureAbbreviation(False) & " AS ToOperation"
  End Sub


  Protected Overrides Sub GenerateFromStatement()
    m_fSQL = " FROM transformations t, " _
      & "operationtype operroot, " _
      & "operationtype operfrom, " _
      & "operationtype operto"
  End Sub


  Protected Overrides Sub GenerateWhereStatement()
    ' Every clause, join conditions included, ends in " AND", so filters can be appended in any
    ' combination.
    m_wSQL = " WHERE t.RootOperType = operroot.ID AND t.FromOperType = operfrom.ID" _
      & " AND t.ToOperType = operto.ID AND"
    If Not pDocNoFrom.Empty _
      Then m_wSQL += " t.RootAcct >= " + pDocNoFrom.ParameterText + " AND"
    If Not pDocNoTo.Empty _
      Then m_wSQL += " t.RootAcct <= " + pDocNoTo.ParameterText + " AND"
    If Not pOperationType.Empty Then _
       m_wSQL += " t.RootOperType = " + pOperationType.ParameterText + " AND"
    If Not pDocNoFrom2.Empty _
      Then m_wSQL += " t.FromAcct >= " + pDocNoFrom2.ParameterText + " AND"
    If Not pDocNoTo2.Empty _
       Then m_wSQL += " t.FromAcct <= " + pDocNoTo2.ParameterText + " AND"
    If Not pExtra.Empty _
      Then m_wSQL += " t.FromOperType = " + pExtra.ParameterText + " AND"
    If Not pInvoiceNoFrom.Empty Then _
       m_wSQL += " t.ToAcct >= " + pInvoiceNoFrom.ParameterText + " AND"
    If Not pInvoiceNoTo.Empty Then _
       m_wSQL += " t.ToAcct <= " + pInvoiceNoTo.ParameterText + " AND"
    If Not pExtra2.Empty _
      Then m_wSQL += " t.ToOperType = " + pExtra2.ParameterText + " AND"

    ' The string therefore always ends in " AND", and those four characters are cut; with no
    ' filters only the three join conditions remain.
    If m_wSQL.Substring(m_wSQL.Length - 4).Contains("AND") _
      Then m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 4)
  End Sub
End Class
