Imports Telbebex.Common
Imports Telbebex.Resources
Imports System.IO
Imports System.Data

''' -----------------------------------------------------------------------------
''' <summary>
''' Represents a user report.
''' </summary>
''' -----------------------------------------------------------------------------
Public Class UserReport : Implements IDisposable

#Region " Definitions "

#Region " Declarations "

    Private m_filePath As String
    Private disposedValue As Boolean

#End Region ' Declarations

#Region " Structures "

    ''' <summary>
    ''' Filled by GetUserReportDetails. FilePath holds only the file name.
    ''' </summary>
    Public Structure UserReportDetails
        Dim Caption As String
        Dim Description As String
        Dim Type As String
        Dim FilePath As String
        Dim Country As String
        Dim DatabaseType As Common.DatabaseType
        Dim UserLevel As Integer
        Dim ViewType As ReportResultViewType
        Dim Author As String
    End Structure ' UserReportDetails

#End Region ' Structures

#End Region ' Definitions

#Region " Methods "

#Region " New "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Creates a new instance of the UserReport class.
    ''' </summary>
    ''' <param name="filePath">The path to the report file.</param>
    ''' <remarks>Throws an exception if the specified file does not exist.</remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByVal filePath As String)
        Me.disposedValue = False
        m_filePath = filePath
        ' Existence is checked only here, and GetUserReportDetails reads the file again later.
        If Not File.Exists(filePath) Then
            Throw New Exception("File " & filePath & " not found.")
        End If

    End Sub

#End Region ' New

#Region " Dispose "

    ''' <summary>
    ''' Safely releases the resources used by the current instance of 
    ''' the UserReport object.
    ''' </summary>
    ''' <param name="disposing">True indicates explicit call to this method.</param>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' Check to see if Dispose has already been called. 
        If Not (Me.disposedValue) Then
        End If
        ' Nothing is held to release, so the flag only records the call.
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Safely releases the resources used by the current instance 
    ''' of the UserReport object.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Call the overloaded Dispose(Boolean) method and specify
        ' that managed resources should be disposed as well
        Call Me.Dispose(True)
        ' Now the .NET garbage collector can reclaim the memory
        ' that was occupied by this object.
        GC.SuppressFinalize(Me)
    End Sub

#End Region ' Dispose

#Region " GetUserReportDetails "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets the user report details.
    ''' </summary>
    ''' <returns>Returns a UserReportDetails structure.</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetUserReportDetails() _
    As UserReportDetails
        Dim details As New UserReportDetails
        Dim ds As DataSet = New DataSet

        ' Only the last three characters are compared, ignoring case. Files ending in "mur"
        ' are decrypted first, and anything else is read as plain XML. A path shorter than
        ' three characters throws.
        If m_filePath.Substring(m_filePath.Length - 3).ToLower = "mur" Then
            ds.ReadXml(DecryptMURFile(m_filePath))
        Else
            ds.ReadXml(m_filePath)
        End If

        details.FilePath = Path.GetFileName(m_filePath)
        ' ViewType is always DBGrid and is not read from the file.
        details.ViewType = ReportResultViewType.DBGrid
        details.Country = String.Empty
        ' Only the first Report row is read. Caption has no column check, so a file without it
        ' throws. The other fields fall back to empty, 0 or unKnown.
        With ds.Tables("Report").Rows(0)

            details.Caption = GetResource(.Item("Caption").ToString)

            If .Table.Columns.Contains("Type") Then
                details.Type = GetResource(.Item("Type").ToString)
            Else
                details.Type = String.Empty
            End If

            If .Table.Columns.Contains("Description") Then
                details.Description = GetResource(.Item("Description").ToString)
            Else
                details.Description = String.Empty
            End If

            If .Table.Columns.Contains("DatabaseType") Then
                details.DatabaseType = CType(.Item("DatabaseType"), DatabaseType)
            Else
                details.DatabaseType = CommonModule.DatabaseType.unKnown
            End If

            If .Table.Columns.Contains("UserLevel") Then
                ' CInt throws on a DBNull or non-numeric UserLevel.
                details.UserLevel = CInt(ds.Tables("Report").Rows(0)("UserLevel"))
            Else
                details.UserLevel = 0
            End If

            If .Table.Columns.Contains("Author") Then
                details.Author = .Item("Author").ToString
            Else
                details.Author = String.Empty
            End If

            If .Table.Columns.Contains("Country") Then
                details.Country = .Item("Country").ToString
            Else
                details.Country = String.Empty
            End If

        End With
        Return details
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Removes the resource markers from a value.
    ''' </summary>
    ''' <param name="value">The string for searching.</param>
    ''' <returns>Returns the value without the ^ markers if it contains exactly two of them.</returns>
    ''' -----------------------------------------------------------------------------
    Private Function GetResource(ByVal value As String) As String
        ' Counts the ^ markers and removes them all only when there are exactly two. For
        ' example, "^Sales^" becomes "Sales", "x^y^z" becomes "xyz", and "^a^b^" is returned
        ' unchanged.
        Dim occurency As Integer
        Dim newVal As String = value

        Dim pos As Integer = 0
        occurency = 0

        While value.IndexOf("^", pos) > -1 Or pos > value.Length
            pos = value.IndexOf("^", pos) + 1
            occurency += 1
        End While

        If occurency = 2 Then

            newVal = value.Replace("^", "")

        End If

        Return newVal
    End Function


    Private Function DecryptMURFile(ByVal sFileName As String) As MemoryStream
        Dim fsMURFile As New FileStream(sFileName, FileMode.Open)
        ' The upper bound is Length - 1, so the array holds Length bytes; an empty file gives
        ' a zero-length array.
        Dim coded(CInt(fsMURFile.Length - 1)) As Byte
        fsMURFile.Read(coded, 0, coded.Length)
        fsMURFile.Close()
        coded = Crypto.DecryptArray(coded)
        Dim decoded As New MemoryStream(coded)
        decoded.Read(coded, 0, coded.Length)
        ' The Read above moves Position to the end. Without this reset, ReadXml would start at
        ' the end of the stream.
        decoded.Position = 0
        DecryptMURFile = decoded
    End Function
#End Region ' GetUserReportDetails

#End Region ' Methods

End Class ' UserReport
