' Builds the SQL for a report of outstanding consignment value per partner, optionally split by
' user and by location. The constructor flag picks one of two sets of three operation types:
' supplier consignments or sale consignments. The SELECT, WHERE and HAVING parts all use that same
' set. The InSELECT flags of the user and object parameters must add matching columns to both
' SELECT and GROUP BY. GenerateSelectStatement has to run before GenerateOrderbyStatement, because
' ORDER BY refers to the balance column by the position counted in m_ColumnCounter.
Imports Telbebex.Common.LocalizationModule
Imports Telbebex.Common
Public Class ConsignmentDueReport_DBL

    Inherits BaseClasses.BaseDBLayer

    ''' <summary>
    ''' Set only by the constructor. True picks the supplier-side operation types and PriceIn/VatIN;
    ''' false picks the sale-side types and PriceOut/VatOUT.
    ''' </summary>
    Private m_isConsignBySupplier As Boolean

    Public Sub New(ByVal isConsignBySupplier As Boolean)
        m_isConsignBySupplier = isConsignBySupplier
    End Sub

    Protected Overrides Sub  GenerateSelectStatement()

        Dim sumExp As String

        ' m_ColumnCounter counts the selected columns, so that the balance column's position is
        ' known later. With no user or object columns it ends at 3; with both it ends at 6.
        m_ColumnCounter = 0

        m_sSQL = "SELECT "

        m_sSQL &= "partners.ID AS PartnerID, "
        m_ColumnCounter += 1

        m_sSQL &= "partners.Company AS Partner, "
        m_ColumnCounter += 1

        ' Not binds looser than =, so this reads as Not (InSELECT = False). The column is added
        ' only when InSELECT is true.
        If Not pUserName.InSELECT = False Then
            m_sSQL &= "users.Name AS UserName, "
            m_ColumnCounter += 1
        End If

        If Not pObjectName.InSELECT = False Then
            m_sSQL &= "objects.ID AS LocationID, "
            m_ColumnCounter += 1
            m_sSQL &= "objects.Name AS ObjectName, "
            m_ColumnCounter += 1
        End If

        ' When VATPrice is set, each row is valued as price times quantity. Otherwise the VAT
        ' amount times quantity is added to that.
        If Config.VATPrice Then
            sumExp = If(m_isConsignBySupplier, "operations.PriceIn*Qtty", "PriceOut*Qtty")
        Else
            sumExp = If(m_isConsignBySupplier, "operations.PriceIn*Qtty+operations.VatIN*Qtty", "PriceOut*Qtty+VatOUT*Qtty")
        End If
        ' RestSUM is the consigned value minus the returned value minus the value sold (or
        ' returned by the client) from consignment. Operation types outside these three add 0.
        m_sSQL &= "SUM(CASE operations.OperType WHEN " & CStr(If(m_isConsignBySupplier, OperationTypes.optSupplierConsignment, OperationTypes.optSaleConsignment)) & " " & "THEN " & sumExp & " ELSE 0 END) - " & "SUM(CASE operations.OperType WHEN " & CStr(If(m_isConsignBySupplier, OperationTypes.optReturnFromSupplierConsignment, OperationTypes.optReturnFromSaleConsignment)) & " THEN " & sumExp & " ELSE 0 END) - " & "SUM(CASE operations.OperType WHEN " & CStr(If(m_isConsignBySupplier, OperationTypes.optSaleFromSupplierConsignment, OperationTypes.optClientDevolutionFromConsignment)) & " THEN " & sumExp & " ELSE 0 END) AS RestSUM "
        m_ColumnCounter += 1

    End Sub

    Protected Overrides Sub  GenerateFromStatement()
        ' The caller has to initialise SELECT statement first

        m_fSQL = " FROM ((operations LEFT JOIN partners ON operations.PartnerID = partners.ID) LEFT JOIN users ON operations.OperatorID = users.ID)  LEFT JOIN objects ON operations.ObjectID = objects.ID  "

    End Sub

    Protected Overrides Sub  GenerateWhereStatement()

        ' Every optional filter ends in AND, and the OperType IN clause always comes last. This
        ' keeps the condition chain complete. Each filter is a prefix LIKE match on the parsed
        ' parameter text.
        m_wSQL = "WHERE operations.PartnerID <> 0 AND "
        If Not pPartnerCompany.Empty Then _
            m_wSQL &= "partners.Company LIKE '" & m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) & "%' AND "

        If Not pUserName.Empty Then _
            m_wSQL &= "users.Name LIKE '" & m_dbApplication.ParseInputParameter(pUserName.ParameterText, False) & "%' AND "

        If Not pObjectName.Empty Then _
            m_wSQL &= "objects.Name LIKE '" & m_dbApplication.ParseInputParameter(pObjectName.ParameterText, False) & "%' AND "

        m_wSQL &= "operations.OperType IN (" & CStr(If(m_isConsignBySupplier, OperationTypes.optSupplierConsignment, OperationTypes.optSaleConsignment)) & "," & CStr(If(m_isConsignBySupplier, OperationTypes.optReturnFromSupplierConsignment, OperationTypes.optReturnFromSaleConsignment)) & "," & CStr(If(m_isConsignBySupplier, OperationTypes.optSaleFromSupplierConsignment, OperationTypes.optClientDevolutionFromConsignment)) & ") "

    End Sub

    Protected Overrides Sub GenerateGroupByStatement()

        m_gSQL = "GROUP BY "
        m_gSQL &= "partners.ID, "
        m_gSQL &= "partners.Company, "
        If pUserName.InSELECT Then _
            m_gSQL &= "users.Name, "
        If pObjectName.InSELECT Then _
            m_gSQL &= "objects.ID, objects.Name, "
        ' The partner columns are always present, so the trailing ", " is always cut off. For
        ' example, "GROUP BY partners.ID, partners.Company, " becomes "GROUP BY partners.ID,
        ' partners.Company ".
        If Not m_gSQL = "GROUP BY " Then _
            m_gSQL = m_gSQL.Substring(0, m_gSQL.Length - 2) & " "

    End Sub
    Protected Overrides Sub  GenerateHavingStatement()
        Dim sumExp As String

        If Config.VATPrice Then
            sumExp = If(m_isConsignBySupplier, "operations.PriceIn*Qtty", "PriceOut*Qtty")
        Else
            sumExp = If(m_isConsignBySupplier, "operations.PriceIn*Qtty+operations.VatIN*Qtty", "PriceOut*Qtty+VatOUT*Qtty")
        End If

        ' Repeats the RestSUM expression so that the balance can be compared in HAVING.
        Dim FROM_UP_TO As String = "HAVING SUM(CASE operations.OperType WHEN " & CStr(If(m_isConsignBySupplier, OperationTypes.optSupplierConsignment, OperationTypes.optSaleConsignment)) & " " & "THEN " & sumExp & " ELSE 0 END) - " & "SUM(CASE operations.OperType WHEN " & CStr(If(m_isConsignBySupplier, OperationTypes.optReturnFromSupplierConsignment, OperationTypes.optReturnFromSaleConsignment)) & " THEN " & sumExp & " ELSE 0 END) - " & "SUM(CASE operations.OperType WHEN " & CStr(If(m_isConsignBySupplier, OperationTypes.optSaleFromSupplierConsignment, OperationTypes.optClientDevolutionFromConsignment)) & " THEN " & sumExp & " ELSE 0 END)"


        m_hSQL = String.Empty
        ' The HAVING clause is built only when a quantity is given and MINumericParse accepts it.
        ' The sign and number are appended directly, for example "...END)>100". Otherwise m_hSQL
        ' stays empty.
        If Not pQuantity.Empty Then
            If Common.CommonModule.MINumericParse(pQuantity.ParameterText, 0) Then
                m_hSQL = FROM_UP_TO & pQuantity.Sign & pQuantity.ParameterText
            End If
        End If
    End Sub
    Protected Overrides Sub  GenerateOrderbyStatement()
        ' Any other value leaves m_oSQL unchanged.
        Select Case CInt(pSortBy.Parameter)
            Case 0 'ПАРТНЬОР 
                ' Column 1 is PartnerID, and m_ColumnCounter is the position of RestSUM.
                m_oSQL = " ORDER BY 1, " & m_ColumnCounter.ToString
            Case 1 'ЗАЛИХА 
                m_oSQL = " ORDER BY " & m_ColumnCounter.ToString & ", 1 "
            Case 2 'ОБКЕКТ
                ' Sorting by object or by user falls back to partner order when that column isn't
                ' selected.
                If pObjectName.InSELECT Then
                    m_oSQL = " ORDER BY objects.Name, 1, " & m_ColumnCounter.ToString
                Else
                    m_oSQL = " ORDER BY 1, " & m_ColumnCounter.ToString
                End If

            Case 3 'ПОТРЕБИТЕЛ
                If pUserName.InSELECT Then
                    m_oSQL = " ORDER BY users.Name, 1, " & m_ColumnCounter.ToString
                Else
                    m_oSQL = " ORDER BY 1, " & m_ColumnCounter.ToString
                End If

        End Select
    End Sub
End Class
