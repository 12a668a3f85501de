Namespace Nomenclatures

    ''' <summary>
    ''' What every nomenclature (goods, partners, locations, users) offers the report forms: a
    ''' list loaded from the database, a current item set by Find, and the names for auto-complete.
    ''' </summary>
    Public Interface INomenclature

        ''' <summary>
        ''' The result of Find. Found and FoundById are one value (0): the report forms test a
        ''' Find by ID against either name, and against 0 (RevisionReport_Form).
        ''' </summary>
        Enum SearchResultsType
            Found = 0
            FoundById = 0
            NotFound = 1
        End Enum

        ''' <summary>
        ''' Makes the item with this ID the current one.
        ''' </summary>
        Function Find(ByVal id As Integer) As SearchResultsType

        ''' <summary>
        ''' Makes the first item whose code or name fits the text the current one.
        ''' </summary>
        Function Find(ByVal text As String, ByVal exactMatch As Boolean) As SearchResultsType

        ''' <summary>
        ''' The names of the loaded items, for a text box's auto-complete.
        ''' </summary>
        ReadOnly Property AutoCompleteSource() As AutoCompleteStringCollection

        ''' <summary>
        ''' The loaded items: Tables(0), one row per item, with the table's columns.
        ''' </summary>
        ReadOnly Property NomenclatureDataSet() As DataSet

    End Interface

    ''' <summary>
    ''' Sort orders of the analysis reports; the values are the indexes of AnalysisReport_Form's
    ''' sort combo (0 standard = by sold quantity ... 5 by user).
    ''' </summary>
    Public Enum NomenclatureSort
        BySaleQtty = 0
        ByGoodName = 1
        ByGoodCode = 2
        ByPartnerCompany = 3
        ByObject = 4
        ByUser = 5
    End Enum

    ''' <summary>
    ''' The price-change (revaluation) records: ecrreceipts.Description holds this key
    ''' (RaportDeGestiune matches it with = and LIKE).
    ''' </summary>
    Public Class Revaluation
        Public Const RevaluationKey As String = "Revaluation"
    End Class

End Namespace
