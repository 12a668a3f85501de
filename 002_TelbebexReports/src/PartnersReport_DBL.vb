' Builds the SQL text for a partner list report in four pieces: the column list (m_sSQL), the
' source tables (m_fSQL), the filter (m_wSQL) and the sort order (m_oSQL). Each piece is derived
' from the p* report parameters and from Config. The column list and the filter are built by
' appending fragments that each end in a separator, then cutting off the final separator. The sort
' order refers to columns 1 and 2 by position, so CodeSort and Code must stay the first two
' selected columns.
Imports System.Globalization
Imports Telbebex.Common
Imports Telbebex.Reports.Classes
Imports Telbebex.Reports.BaseClasses
Imports Telbebex.Resources


''' <summary>
''' prepare SELECT, FROM, WHERE, ORDER BY for selecting data for report "Списък с адресати"
''' </summary>
''' <inherits>Telbebex.Reports.BaseClasses.BaseDBLayer</inherits>

Public Class PartnersReport_DBL
    Inherits BaseDBLayer

    ''' <summary>
    ''' prepare SELECT
    ''' </summary>
    Protected Overrides Sub GenerateSelectStatement()
        m_sSQL = "SELECT "

        ' With CodeSort on, numeric codes sort as numbers and any non-numeric code sorts as 0,
        ' e.g. "9" before "10" and "A5" first.
        If Config.CodeSort Then
            m_sSQL += "CASE IsNumeric(partners.Code) WHEN 1 THEN CAST(partners.Code AS float) ELSE 0 END AS CodeSort, "
        Else
            ' Without CodeSort, codes sort as text, so "10" comes before "9".
            m_sSQL += "partners.Code AS CodeSort, "
        End If

        ' Code is always the second column, which ORDER BY position 2 relies on.
        m_sSQL += "partners.Code, "
        m_sSQL += "partners.ID AS CompanyID, "
        m_sSQL += "partners.Company AS Company, "
        m_sSQL += "partners.Company2 AS Company2, "
        m_sSQL += "partners.MOL, "

        ' Optional columns are added only when their parameter is marked InSELECT.
        If pPartnerCity.InSELECT Then
            m_sSQL += "partners.City, "
        End If
        If pPartnerAddress.InSELECT Then
            m_sSQL += "partners.Address, "
        End If
        If pPartnerPhone.InSELECT Then
            m_sSQL += "partners.Phone, "
        End If
        If pPartnerFax.InSELECT Then
            m_sSQL += "partners.Fax, "
        End If

        ' For Kazakhstan the same columns are exposed under country-specific aliases, and
        ' BankVATName is added. For every other country TaxNo is always selected under its own
        ' name.
        If Config.Country = TCountry.cnKazakhstan Then
            If pPartnerBulstat.InSELECT Then
                m_sSQL += "partners.Bulstat AS KazakhstanRNN, "
            End If
            m_sSQL += "partners.BankVATName AS KazakhstanBIN, "
            m_sSQL += "partners.TaxNo AS KazakhstanVATCertificate, "
        Else
            If pPartnerBulstat.InSELECT Then
                m_sSQL += "partners.Bulstat, "
            End If
            m_sSQL += "partners.TaxNo, "
        End If

        If pPartnerMail.InSELECT Then
            m_sSQL += "partners.eMail, "
        End If
        If pPartnerBankName.InSELECT Then
            m_sSQL += "partners.BankName, "
        End If
        If pPartnerBankCode.InSELECT Then
            m_sSQL += "partners.BankCode, "
        End If
        If pPartnerBankAcct.InSELECT Then
            m_sSQL += "partners.BankAcct, "
        End If
        If pPartnerBankVATAcct.InSELECT Then
            m_sSQL += "partners.BankVATAcct, "
        End If

        ' Adds country-specific extra columns; Ukraine and any unlisted country add nothing here.
        Select Case Config.Country
            ''' <incertion date="10/16/2007">
            ''' <comment>Code standarts. Changed Condition</comment>
            Case TCountry.cnBulgaria, TCountry.cnMacedonia
                ''' </incertion>
                m_sSQL += "partners.Note1 AS PartnersUserField1, "
                ' This fragment has no trailing space, but the next fragment starts with one, so
                ' the SQL stays well formed.
                m_sSQL += "partners.Note2 AS PartnersUserField2,"
                m_sSQL += " partners.BankVATCode AS [Birthday], "

            Case TCountry.cnKyrgyzstan, TCountry.cnKazakhstan, TCountry.cnMoldova, TCountry.cnRussia
                m_sSQL += " partners.BankVATCode AS [Birthday], "

            Case TCountry.cnRomania
                ''' <incertion date="10/16/2007">
                ''' <comment>We handle only Romanian Version because we want to use the fields in other language version too </comment>
                If Config.Language = Common.CommonModule.TLanguage.lgRomanian Then
                    ' For Romania the user fields are added only when the interface language is
                    ' Romanian.
                    m_sSQL += "partners.Note1 AS PartnersUserField1, "
                    m_sSQL += "partners.Note2 AS PartnersUserField2,"
                End If
                ''' </incertion>

                ''' <incertion date="01/09/2008">
                ''' <comment>Ukrainian version</comment>
            Case TCountry.cnUkraine
                ''' </incertion>
        End Select

        ' A GroupID of -1 shows a blank group name instead of the joined group's name.
        If pPartnerGroup.InSELECT Then
            m_sSQL += " partnersgroups.Code AS [PartnerGroupCode],"
            m_sSQL += "(CASE partners.GroupID "
            m_sSQL += "WHEN -1 THEN ' ' "
            m_sSQL += "ELSE partnersgroups.Name "
            m_sSQL += "END) AS PartnerGroupName, "
        End If

        ' Localized resource strings are embedded as quoted literals in the SQL. Deleted = 0 shows
        ' the enabled text and any other value the disabled text; IsVeryUsed = -1 shows yes and
        ' anything else no.
        If pPartnerIsVeryUsed.InSELECT Then
            m_sSQL += "(CASE partners.Deleted"
            m_sSQL += " WHEN 0 THEN '" + Dictionary.GetResource("strStateEnabledPartner") + "'"
            m_sSQL += " ELSE '" + Dictionary.GetResource("strStateDisabledPartner") + "'"
            m_sSQL += " END) AS StatusColumn,"

            m_sSQL += " (CASE partners.IsVeryUsed"
            m_sSQL += " WHEN -1 THEN '" + Dictionary.GetResource("strYes") + "'"
            m_sSQL += " ELSE '" + Dictionary.GetResource("strNot") + "'"
            m_sSQL += " END) AS IsVeryUsed, "
        End If

        If pPartnerType.InSELECT Then
            ' Type is stored from 0, and adding 1 maps 0..3 onto the four labels. Any other value
            ' has no WHEN branch, so the column is NULL.
            m_sSQL += "(CASE partners.Type +1 "
            m_sSQL += "WHEN 1 THEN '" + Dictionary.GetResource("strUniversalType") + "' "
            m_sSQL += "WHEN 2 THEN '" + Dictionary.GetResource("strRPTDeliverer") + "' "
            m_sSQL += "WHEN 3 THEN '" + Dictionary.GetResource("strRPTClient") + "' "
            m_sSQL += "WHEN 4 THEN '" + Dictionary.GetResource("strRPTTourist") + "' "
            m_sSQL += "END) AS Type, "
        End If

        If pPartnerPriceGroup.InSELECT Then
            ' PriceGroup 0..9 is shown as strPrice1..strPrice10; other values give NULL.
            m_sSQL += "(CASE partners.PriceGroup+1 "
            m_sSQL += "WHEN 1 THEN '" + Dictionary.GetResource("strPrice1") + "' "
            m_sSQL += "WHEN 2 THEN '" + Dictionary.GetResource("strPrice2") + "' "
            m_sSQL += "WHEN 3 THEN '" + Dictionary.GetResource("strPrice3") + "' "
            m_sSQL += "WHEN 4 THEN '" + Dictionary.GetResource("strPrice4") + "' "
            m_sSQL += "WHEN 5 THEN '" + Dictionary.GetResource("strPrice5") + "' "
            m_sSQL += "WHEN 6 THEN '" + Dictionary.GetResource("strPrice6") + "' "
            m_sSQL += "WHEN 7 THEN '" + Dictionary.GetResource("strPrice7") + "' "
            m_sSQL += "WHEN 8 THEN '" + Dictionary.GetResource("strPrice8") + "' "
            m_sSQL += "WHEN 9 THEN '" + Dictionary.GetResource("strPrice9") + "' "
            m_sSQL += "WHEN 10 THEN '" + Dictionary.GetResource("strPrice10") + "' "
            m_sSQL += "END) AS PriceGroup, "
        End If

        If pPartnerDiscount.InSELECT Then
            m_sSQL += "partners.Discount, "
        End If

        If pExtra3.InSELECT Then
            m_sSQL += "partners.CardNumber, "
        End If

        ' PaymentDays is always appended last and ends in ", ", so the trim below always removes a
        ' real separator.
        m_sSQL += "partners.PaymentDays, "

        ' Drops the trailing ", " left by the last column.
        m_sSQL = m_sSQL.Substring(0, m_sSQL.Length - 2) + " "
    End Sub

    ''' <summary>
    ''' prepare FROM
    ''' </summary>
    Protected Overrides Sub GenerateFromStatement()
        ' The LEFT JOIN keeps partners without a matching group. ABS lets a negative GroupID match
        ' a positive group ID, e.g. -1 joins group 1.
        m_fSQL = " FROM partners LEFT JOIN partnersgroups " + _
                         " ON ABS(partners.GroupID) = partnersgroups.ID "
    End Sub

    ''' <summary>
    ''' prepare WHERE
    ''' </summary>
    Protected Overrides Sub GenerateWhereStatement()
        ' Every condition below ends with " AND "; the trailing one is removed at the end.
        m_wSQL = "WHERE "

        ' Text filters are prefix matches: the input goes through ParseInputParameter and gets "%"
        ' appended, so "So" matches "Sofia".
        If Not pExtra.Empty Then
            m_wSQL += " partners.Code LIKE '" + m_dbApplication.ParseInputParameter(pExtra.ParameterText, False) + "%' AND "
        End If

        If Not pPartnerCompany.Empty Then
            m_wSQL += " partners.Company LIKE '" + m_dbApplication.ParseInputParameter(pPartnerCompany.ParameterText, False) + "%' AND "
        End If
        If Not pExtra2.Empty Then
            m_wSQL += " partners.Company2 LIKE '" + m_dbApplication.ParseInputParameter(pExtra2.ParameterText, False) + "%' AND "
        End If
        If Not pPartnerMOL.Empty Then
            m_wSQL += " partners.MOL LIKE '" + m_dbApplication.ParseInputParameter(pPartnerMOL.ParameterText, False) + "%' AND "
        End If
        If Not pPartnerCity.Empty Then
            m_wSQL += " partners.City LIKE '" + m_dbApplication.ParseInputParameter(pPartnerCity.ParameterText, False) + "%' AND "
        End If
        If Not pPartnerAddress.Empty Then
            m_wSQL += " partners.Address LIKE '" + m_dbApplication.ParseInputParameter(pPartnerAddress.ParameterText, False) + "%' AND "
        End If
        If Not pPartnerPhone.Empty Then
            m_wSQL += " partners.Phone LIKE '" + m_dbApplication.ParseInputParameter(pPartnerPhone.ParameterText, False) + "%' AND "
        End If
        If Not pPartnerFax.Empty Then
            m_wSQL += " partners.Fax LIKE '" + m_dbApplication.ParseInputParameter(pPartnerFax.ParameterText, False) + "%' AND "
        End If
        If Not pPartnerBulstat.Empty Then
            ' The Bulstat filter applies to the Bulstat column for every country, including
            ' Kazakhstan, where that column is shown as KazakhstanRNN.
            m_wSQL += " partners.Bulstat LIKE '" + m_dbApplication.ParseInputParameter(pPartnerBulstat.ParameterText, False) + "%' AND "
        End If
        If Not pPartnerMail.Empty Then
            m_wSQL += " partners.eMail LIKE '" + m_dbApplication.ParseInputParameter(pPartnerMail.ParameterText, False) + "%' AND "
        End If
        If Not pPartnerBankName.Empty Then
            m_wSQL += " partners.BankName LIKE '" + m_dbApplication.ParseInputParameter(pPartnerBankName.ParameterText, False) + "%' AND "
        End If
        If Not pPartnerBankCode.Empty Then
            m_wSQL += " partners.BankCode LIKE '" + m_dbApplication.ParseInputParameter(pPartnerBankCode.ParameterText, False) + "%' AND "
        End If
        If Not pPartnerBankAcct.Empty Then
            m_wSQL += " partners.BankAcct LIKE '" + m_dbApplication.ParseInputParameter(pPartnerBankAcct.ParameterText, False) + "%' AND "
        End If
        If Not pPartnerBankVATAcct.Empty Then
            m_wSQL += " partners.BankVATAcct LIKE '" + m_dbApplication.ParseInputParameter(pPartnerBankVATAcct.ParameterText, False) + "%' AND "
        End If
        ' The group filter uses EmptyGroup rather than Empty and matches on the joined group's
        ' code.
        If Not pPartnerGroup.EmptyGroup Then
            m_wSQL += "partnersgroups.Code LIKE '" + m_dbApplication.ParseInputParameter(pPartnerGroup.ParameterText, False) + "%' AND "
        End If


        ' The parameter is 1-based while stored Type is 0-based, e.g. 3 filters Type = 2. Any
        ' other value adds no condition, and CInt throws if the text is not numeric.
        Select Case CInt(pPartnerType.ParameterText)
            Case 1
                m_wSQL += "partners.Type = 0 AND "
            Case 2
                m_wSQL += "partners.Type = 1 AND "
            Case 3
                m_wSQL += "partners.Type = 2 AND "
            Case 4
                m_wSQL += "partners.Type = 3 AND "
        End Select


        ' Same 1-based to 0-based mapping for price groups 1..10; other values leave price group
        ' unfiltered.
        Select Case CInt(pPartnerPriceGroup.ParameterText)
            Case 1
                m_wSQL += "partners.PriceGroup = 0 AND "
            Case 2
                m_wSQL += "partners.PriceGroup = 1 AND "
            Case 3
                m_wSQL += "partners.PriceGroup = 2 AND "
            Case 4
                m_wSQL += "partners.PriceGroup = 3 AND "
            Case 5
                m_wSQL += "partners.PriceGroup = 4 AND "
            Case 6
                m_wSQL += "partners.PriceGroup = 5 AND "
            Case 7
                m_wSQL += "partners.PriceGroup = 6 AND "
            Case 8
                m_wSQL += "partners.PriceGroup = 7 AND "
            Case 9
                m_wSQL += "partners.PriceGroup = 8 AND "
            Case 10
                m_wSQL += "partners.PriceGroup = 9 AND "
        End Select

        If Not pPartnerDiscount.Empty Then
            ' Parsing and printing with the invariant culture keeps "." as the decimal separator
            ' in the SQL whatever the user's locale, e.g. "2.5" becomes 2.5. Invalid text makes
            ' Decimal.Parse throw. Sign supplies the comparison operator.
            Dim discountValue As Decimal = Decimal.Parse(pPartnerDiscount.ParameterText.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture)
            m_wSQL += "partners.Discount" + pPartnerDiscount.Sign + discountValue.ToString(CultureInfo.InvariantCulture) + " AND "
        End If

        If Not pExtra3.Empty Then
            m_wSQL += "partners.CardNumber LIKE '" + m_dbApplication.ParseInputParameter(pExtra3.ParameterText, False) + "%' AND "
        End If

        ' Status filter: 1 keeps active partners, 2 keeps active frequently used ones, 3 keeps
        ' deleted ones; any other value adds nothing. This reads Parameter, not ParameterText.
        Select Case CInt(pPartnerIsVeryUsed.Parameter)
            Case 1
                m_wSQL += "partners.Deleted = 0 AND "

            Case 2
                m_wSQL += "partners.Deleted = 0 AND partners.IsVeryUsed = -1 AND "

            Case 3
                m_wSQL += "partners.Deleted = -1 AND "
        End Select


        ' Removes the trailing " AND " (five characters).
        m_wSQL = m_wSQL.Substring(0, m_wSQL.Length - 5) + " "
        ' With no conditions the text is "WHERE ", which the cut above reduces to "W ", so the
        ' clause is dropped entirely.
        If m_wSQL.Trim = "W" Then m_wSQL = ""
    End Sub

    ''' <summary>
    ''' prepare ORDER BY
    ''' </summary>
    Protected Overrides Sub GenerateOrderbyStatement()
        ' Positions 1 and 2 are CodeSort and Code. A value outside 0..2 leaves m_oSQL as it was.
        Select Case CInt(pSortBy.ParameterText)
            Case 0
                m_oSQL = "ORDER BY partners.Company, partners.MOL, 1, 2 "
            Case 1
                m_oSQL = "ORDER BY partners.MOL, partners.Company, 1, 2 "
            Case 2
                m_oSQL = "ORDER BY 1, 2, partners.Company, partners.MOL "
        End Select
    End Sub

End Class
