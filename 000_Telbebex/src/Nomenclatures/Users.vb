Imports Telbebex.Common
Imports Telbebex.Data
Imports Telbebex.Setup

Namespace Nomenclatures

    ''' <summary>
    ''' The users (operators; table users, groups usersgroups). User is the current item.
    ''' </summary>
    Public Class Users
        Inherits Nomenclature

        ''' <summary>
        ''' Passes both databases and the configuration straight to Nomenclature; Users adds no
        ''' state of its own.
        ''' </summary>
        Public Sub New(ByVal dbApp As Database, ByVal dbRep As Database, ByVal config As Configuration)
            MyBase.New(dbApp, dbRep, config)
        End Sub

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "users"
            End Get
        End Property

        Public Overrides ReadOnly Property NameColumn() As String
            Get
                Return "Name"
            End Get
        End Property

        ''' <summary>
        ''' enNomencGroups.Users makes NomenclatureGroups.GroupsTable give usersgroups for the
        ''' groups of users.
        ''' </summary>
        Public Overrides ReadOnly Property GroupType() As enNomencGroups
            Get
                Return enNomencGroups.Users
            End Get
        End Property

        Protected Overrides ReadOnly Property Columns() As String()
            Get
                ' UserLevel has to stay among these columns for rows given to UserItem. Its
                ' UserLevel property reads that column by name, and a DataRow lookup of a column
                ' its table lacks throws.
                Return New String() {"ID", "Code", "Name", "Name2", "GroupID", "UserLevel", "IsVeryUsed", "Deleted"}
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
            ' Unlike Objects and Partners, this class overrides neither HasEditForm nor
            ' CreateEditForm; only the selection form is made here.
            Return New UsersForm(Me, False, True)
        End Function

        ''' <summary>
        ''' The current user, or Nothing.
        ''' </summary>
        Public ReadOnly Property User() As UserItem
            Get
                ' Returns Nothing without a current row; each read wraps CurrentRow in a new
                ' UserItem.
                If CurrentRow Is Nothing Then Return Nothing
                Return New UserItem(CurrentRow)
            End Get
        End Property

    End Class

    Public Class UserItem
        Inherits NomenclatureItem

        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Public ReadOnly Property Name() As String
            Get
                ' Reads the column Name, the one NameColumn names for users.
                Return Text("Name")
            End Get
        End Property

        ''' <summary>
        ''' The print name.
        ''' </summary>
        Public ReadOnly Property Name2() As String
            Get
                Return Text("Name2")
            End Get
        End Property

        ''' <summary>
        ''' users.UserLevel as the CommonModule enum.
        ''' </summary>
        Public ReadOnly Property UserLevel() As CommonModule.UserLevel
            Get
                ' A NULL level counts as Seller. Any other value is converted to Integer and cast
                ' without a check that the enum defines it. For example, a stored 7 gives a
                ' UserLevel of 7 even when no member has that value, and text that isn't a number
                ' makes Convert.ToInt32 throw.
                If TypeOf m_row("UserLevel") Is DBNull Then Return CommonModule.UserLevel.Seller
                Return CType(Convert.ToInt32(m_row("UserLevel")), CommonModule.UserLevel)
            End Get
        End Property

    End Class

End Namespace
