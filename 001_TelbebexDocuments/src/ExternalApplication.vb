Imports System.IO
Imports System.Diagnostics
Imports Microsoft.Win32
Imports System.Data
Imports Telbebex.Controls.ErrorReport

''' -----------------------------------------------------------------------------
''' <summary>
''' Represents an external application.
''' </summary>
''' -----------------------------------------------------------------------------
Public Class ExternalApplication


#Region " Declarations "

    Private m_filePath As String
    Private m_dsSource As DataSet

#End Region ' Declarations

#Region " Structures "

    Public Structure ExternalExeDetails
        Dim Caption As String
        Dim Description As String
        Dim Type As String
        Dim FileName As String
    End Structure

#End Region ' Structures

#Region " Methods "

#Region " New "

    ''' <summary>
    ''' Without a data set this is enough for GetExternalExeDetails. Print, however, reads
    ''' m_dsSource and then fails into its catch.
    ''' </summary>
    Public Sub New(ByVal filePath As String)
        m_filePath = filePath
        m_dsSource = Nothing
    End Sub

    Public Sub New(ByVal filePath As String, ByVal sourceDataSet As DataSet)
        m_filePath = filePath
        m_dsSource = sourceDataSet
    End Sub

#End Region ' New

#Region " Print "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Prints the current document.
    ''' </summary>
    ''' <param name="printerPath">Physical name of the printer device.</param>
    ''' <param name="copies">The number of copies to be printed.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub Print(ByVal printerPath As String, ByVal copies As Integer)
        Try
            ' Without an OperationHeader table nothing is started and nothing is reported.
            If m_dsSource.Tables.Contains("OperationHeader") Then
                Dim info As New ProcessStartInfo
                Dim docNO As String = String.Empty

                ' Only the first header row is used. InvoiceNo wins when the column exists and
                ' is not blank; otherwise ReceiptNo is used. An empty table fails at Rows(0)
                ' and is reported by ShowError.
                If (m_dsSource.Tables("OperationHeader").Columns.Contains("InvoiceNo") AndAlso m_dsSource.Tables("OperationHeader").Rows(0)("InvoiceNo").ToString.Trim <> "") Then
                    docNO = m_dsSource.Tables("OperationHeader").Rows(0)("InvoiceNo").ToString.Trim
                Else
                    docNO = m_dsSource.Tables("OperationHeader").Rows(0)("ReceiptNo").ToString.Trim
                End If
                ' The argument order is fixed: document number, OperType, quoted printer,
                ' copies, for example 1001 2 "Office A" 2. Only the printer is quoted, so the
                ' first two values must not contain spaces. The process is started without
                ' waiting for it.
                With info
                    .FileName = m_filePath
                    ' 1. document's InvoiceNo field
                    .Arguments = docNO & " "
                    ' 2. Document' OperType
                    .Arguments &= m_dsSource.Tables("OperationHeader").Rows(0)("OperType").ToString.Trim & " "
                    ' 3. printerName
                    .Arguments &= ControlChars.Quote & printerPath & ControlChars.Quote & " "
                    ' 4. number of copies
                    .Arguments &= copies
                End With
                'Start the program
                Process.Start(info)
            End If

        Catch ex As Exception
            ShowError(ex, "PrintCenter.ExternalApplication.Print(" & printerPath & ", " & copies & ")", "")
        End Try
    End Sub

#End Region ' Print

#Region " GetExternalExeDetails "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets the external application details.
    ''' </summary>
    ''' <returns>Returns new instance of ExternalExeDetails class.</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetExternalExeDetails() As ExternalExeDetails
        Dim ee As New ExternalExeDetails
        ee.Caption = GetExternalApplicationNameByPath()
        ee.Type = String.Empty
        ee.Description = String.Empty
        ee.FileName = m_filePath

        Return ee
    End Function

    ''' <summary>
    ''' Gets the external application name by its path.
    ''' </summary>
    ''' <returns>Returns file path if devicename not found in the register
    ''' Returns devicename if the devicename was found in the register</returns>
    ''' <remarks>The values are located in 
    ''' HKEY_LOCAL_MACHINE\SOFTWARE\Telbebex\Warehouse Pro\Print Center</remarks>
    Private Function GetExternalApplicationNameByPath() As String

        Dim sDeviceName As String = m_filePath

        Dim key As RegistryKey
        ' Opened read-only. When the key is missing, the path itself becomes the caption.
        key = Registry.LocalMachine.OpenSubKey("SOFTWARE\Telbebex\Warehouse Pro\Print Center", False)

        If Not (key Is Nothing) Then
            Dim valueName As String

            For Each valueName In key.GetValueNames
                ' The first value name whose data equals the path becomes the caption.
                If key.GetValue(valueName) = m_filePath Then
                    sDeviceName = valueName
                    Exit For
                End If
            Next

            key.Close()
        End If

        Return sDeviceName
    End Function

#End Region ' GetExternalExeDetails

#End Region ' Methods

End Class ' ExternalApplication
