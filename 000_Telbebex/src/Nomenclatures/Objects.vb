Imports Telbebex.Common
Imports Telbebex.Data
Imports Telbebex.Setup

Namespace Nomenclatures

    ''' <summary>
    ''' The locations (table objects, groups objectsgroups). Object is the current item.
    ''' </summary>
    Public Class Objects
        Inherits Nomenclature

        Public Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByVal config As Configuration)
            MyBase.New(dbApp, dbRep, config)
        End Sub

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "objects"
            End Get
        End Property

        Public Overrides ReadOnly Property NameColumn() As String
            Get
                Return "Name"
            End Get
        End Property

        ''' <summary>
        ''' enNomencGroups.Objects ties this list to its groups. NomenclatureGroups.GroupsTable maps
        ''' it to objectsgroups, and every GroupInfo.Condition of this type is written on
        ''' objectsgroups.Code.
        ''' </summary>
        Public Overrides ReadOnly Property GroupType() As enNomencGroups
            Get
                Return enNomencGroups.Objects
            End Get
        End Property

        ''' <summary>
        ''' Columns has eight entries, but ListColumns and SearchColumns keep only Code, Name and
        ''' Name2. PriceGroup, GroupID, IsVeryUsed and Deleted are therefore neither shown in the
        ''' list nor matched by a search.
        ''' </summary>
        Protected Overrides ReadOnly Property Columns() As String()
            Get
                Return New String() {"ID", "Code", "Name", "Name2", "PriceGroup", "GroupID", "IsVeryUsed", "Deleted"}
            End Get
        End Property

        Protected Friend Overrides ReadOnly Property ListColumns() As String()
            Get
                Return New String() {"Code", "Name", "Name2"}
            End Get
        End Property

        Protected Overrides ReadOnly Property SearchColumns() As String()
            Get
                Return New String() {"Code", "Name", "Name2"}
            End Get
        End Property

        Protected Friend Overrides Function CreateSelectionForm() As NomenclatureForm
            Return New ObjectsForm(Me, False, True)
        End Function

        Protected Friend Overrides ReadOnly Property HasEditForm() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Friend Overrides Function CreateEditForm() As Form
            ' Hands the edit form this nomenclature together with Nomenclature_Groups, the same
            ' arguments PartnersEditForm gets apart from its extra last flag.
            Return New ObjectsEditForm(Me, Nomenclature_Groups, True)
        End Function

        ''' <summary>
        ''' The current location, or Nothing.
        ''' </summary>
        Public ReadOnly Property [Object]() As ObjectItem
            Get
                ' With no current row there is no location. Otherwise each read wraps CurrentRow
                ' in a new ObjectItem, so two reads give two distinct objects; keep the result
                ' when it is needed more than once.
                If CurrentRow Is Nothing Then Return Nothing
                Return New ObjectItem(CurrentRow)
            End Get
        End Property

    End Class

    Public Class ObjectItem
        Inherits NomenclatureItem

        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Public ReadOnly Property Name() As String
            Get
                ' Reads the column Name, which is also what NameColumn names for this
                ' nomenclature.
                Return Text("Name")
            End Get
        End Property

        ''' <summary>
        ''' The print name.
        ''' </summary>
        Public ReadOnly Property Name2() As String
            Get
                ' Name2 is one of the list and search columns, so a location can be found by its
                ' print name.
                Return Text("Name2")
            End Get
        End Property

    End Class

End Namespace
