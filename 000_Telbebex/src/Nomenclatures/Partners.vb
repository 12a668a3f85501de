Imports Telbebex.Common
Imports Telbebex.Data
Imports Telbebex.Setup

Namespace Nomenclatures

    ''' <summary>
    ''' The partners (table partners, groups partnersgroups). Partner is the current item.
    ''' </summary>
    Public Class Partners
        Inherits Nomenclature

        ''' <summary>
        ''' Passes both databases and the configuration straight to Nomenclature; Partners keeps no
        ''' state of its own.
        ''' </summary>
        Public Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByVal config As Configuration)
            MyBase.New(dbApp, dbRep, config)
        End Sub

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "partners"
            End Get
        End Property

        ''' <summary>
        ''' Partners are named by Company, while objects and users use Name. Code that shows an
        ''' item's name for any nomenclature has to go through NameColumn rather than assume a Name
        ''' column.
        ''' </summary>
        Public Overrides ReadOnly Property NameColumn() As String
            Get
                Return "Company"
            End Get
        End Property

        ''' <summary>
        ''' enNomencGroups.Partners makes NomenclatureGroups.GroupsTable give partnersgroups, so
        ''' group conditions for partners are written on partnersgroups.Code.
        ''' </summary>
        Public Overrides ReadOnly Property GroupType() As enNomencGroups
            Get
                Return enNomencGroups.Partners
            End Get
        End Property

        Protected Overrides ReadOnly Property Columns() As String()
            Get
                ' Of these fourteen columns the list shows five, while the search covers six.
                ' Company2 and TaxNo are searched but not listed, so a search can find a partner
                ' through a value the list doesn't show.
                Return New String() {"ID", "Code", "Company", "Company2", "MOL", "City", "Address", "Phone", "Email", "TaxNo", _
                                     "Bulstat", "GroupID", "IsVeryUsed", "Deleted"}
            End Get
        End Property

        Protected Friend Overrides ReadOnly Property ListColumns() As String()
            Get
                Return New String() {"Code", "Company", "MOL", "City", "Bulstat"}
            End Get
        End Property

        Protected Overrides ReadOnly Property SearchColumns() As String()
            Get
                Return New String() {"Code", "Company", "Company2", "MOL", "Bulstat", "TaxNo"}
            End Get
        End Property

        Protected Friend Overrides Function CreateSelectionForm() As NomenclatureForm
            Return New PartnersForm(Me, False, True)
        End Function

        Protected Friend Overrides ReadOnly Property HasEditForm() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Friend Overrides Function CreateEditForm() As Form
            ' The edit form gets Nomenclature_Groups and two flags, one more argument than
            ' ObjectsEditForm takes.
            Return New PartnersEditForm(Me, Nomenclature_Groups, True, False)
        End Function

        ''' <summary>
        ''' The current partner, or Nothing.
        ''' </summary>
        Public ReadOnly Property Partner() As PartnerItem
            Get
                ' Returns Nothing without a current row; each read builds a new PartnerItem around
                ' CurrentRow.
                If CurrentRow Is Nothing Then Return Nothing
                Return New PartnerItem(CurrentRow)
            End Get
        End Property

    End Class

    Public Class PartnerItem
        Inherits NomenclatureItem

        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Public ReadOnly Property Company() As String
            Get
                ' Company is the column NameColumn names, so this is the partner's display name.
                Return Text("Company")
            End Get
        End Property

        ''' <summary>
        ''' The print name.
        ''' </summary>
        Public ReadOnly Property Company2() As String
            Get
                Return Text("Company2")
            End Get
        End Property

        ''' <summary>
        ''' The responsible person.
        ''' </summary>
        Public ReadOnly Property MOL() As String
            Get
                ' MOL appears in ListColumns and SearchColumns, so the responsible person is both
                ' shown and searchable.
                Return Text("MOL")
            End Get
        End Property

    End Class

End Namespace
