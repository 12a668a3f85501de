Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' Class containing filter options user can use for generating the charts
''' </summary>
<Serializable>
Public Class DataFilters

    ''' <summary>
    ''' Each filter is created by its initializer, so a definition missing a filter element still
    ''' has an empty DataTableFields, not Nothing.
    ''' </summary>
    Sub New()

    End Sub

    <XmlElement("DateFilter")>
    Public Property DateFilter As New DataTableFields

    <XmlElement("AcctFilter")>
    Public Property AcctFilter As New DataTableFields

    <XmlElement("GoodsFilter")>
    Public Property GoodsFilter As New DataTableFields

    <XmlElement("ObjectsFilter")>
    Public Property ObjectsFilter As New DataTableFields

    <XmlElement("UsersFilter")>
    Public Property UsersFilter As New DataTableFields

    <XmlElement("PartnersFilter")>
    Public Property PartnersFilter As New DataTableFields

End Class

''' <summary>
''' Will store the name of the database tables that will be used in the SQL select query for geeting the report data
''' </summary>
<Serializable>
Public Class DataTableFields

    ''' <summary>
    ''' Empty strings rather than Nothing, so an unused filter is written with empty TableName and
    ''' ColumnName attributes, and reading code tests only for empty.
    ''' </summary>
    Sub New()
        TableName = String.Empty
        ColumnName = String.Empty
    End Sub

    ''' <summary>
    ''' <para>
    ''' Represents the table name in the databse, from where the needed report data shall be retrived
    ''' </para>
    ''' </summary>
    <XmlAttribute("TableName")>
    Public Property TableName As String

    ''' <summary>
    ''' <para>
    ''' Represent the name of the column to be used in the GROUP BY statement prepared for geeting the report data
    ''' </para>
    ''' </summary>
    <XmlAttribute("ColumnName")>
    Public Property ColumnName As String

End Class
