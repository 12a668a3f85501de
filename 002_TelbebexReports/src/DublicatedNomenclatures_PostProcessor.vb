' Marks goods rows that share a name, code or barcode with another row, and removes the rows that
' share nothing. Process walks the rows in order. For each row, the Search functions scan only the
' later rows, label every matching later row through AddMatchingProperty, and return whether any
' match was found so the current row can be labelled too. Labels build up in an added text column
' as comma-separated resource strings. Every helper reads the shared sourceTable field, so Process
' must set it before any of them runs.
Imports Telbebex.Common
Imports Telbebex.Resources

Public Class DublicatedNomenclatures_PostProcessor
    Implements IDataTablePostProcessor

    Dim sourceTable As DataTable = Nothing

    Dim matchingProperties() As List(Of String)


    Public Sub Process(ByRef sourceTable As DataTable) Implements IDataTablePostProcessor.Process
        Me.sourceTable = sourceTable
        ReDim matchingProperties(sourceTable.Rows.Count)


        ' add columns
        sourceTable.Columns.Add(New DataColumn("DubplicateProperties", GetType(String)))



        If sourceTable.Rows.Count > 0 Then
            Dim i As Integer = 0
            ' A row is compared only with later rows. Matches with earlier rows were already
            ' written to it when those rows ran, so by the time row i reaches the deletion check
            ' its label column is complete.
            While i < Me.sourceTable.Rows.Count
                'compare names
                If SearchInNames(Me.sourceTable.Rows(i)("GoodName").ToString(), i + 1) Then
                    AddMatchingProperty("strItem", i) 'ime na stokata (nomenklatura?)
                End If

                ' The print name is searched against both name columns of later rows. A print name
                ' equal to a later row's main name therefore still counts as a duplicate.
                If SearchInNames(Me.sourceTable.Rows(i)("GoodName2").ToString(), i + 1) Then
                    AddMatchingProperty("strGoodPrintName", i) 'pechatno ime (alternativno)
                End If

                'compare codes
                If SearchInCodes(Me.sourceTable.Rows(i)("Code").ToString(), i + 1) Then
                    AddMatchingProperty("strCode", i)
                End If

                'compare barcodes
                If SearchInBarcodes(Me.sourceTable.Rows(i)("Barcode1").ToString(), i + 1) Then
                    AddMatchingProperty("strBarcode1", i)
                End If

                If SearchInBarcodes(Me.sourceTable.Rows(i)("Barcode2").ToString(), i + 1) Then
                    AddMatchingProperty("strBarcode2", i)
                End If

                ' Barcode3 holds comma-separated codes, and each part is trimmed before searching.
                ' Every part is searched, so each later row sharing one of them is labelled.
                If Not String.IsNullOrEmpty(Me.sourceTable.Rows(i)("Barcode3").ToString().Trim) Then
                    Dim barcodes() As String = Me.sourceTable.Rows(i)("Barcode3").ToString.Split(","c)

                    For Each Barcode As String In barcodes
                        If SearchInBarcodes(Barcode.Trim, i + 1) Then
                            AddMatchingProperty("strBarcode3", i)
                        End If
                    Next


                End If


                ' A row whose label text is still empty matched no other row in any compared
                ' field, so it is removed from the result.
                If String.IsNullOrEmpty(Me.sourceTable.Rows(i)("DubplicateProperties").ToString) Then
                    Me.sourceTable.Rows(i).Delete()

                End If
                i += 1
            End While


        End If

    End Sub

    Private Function SearchInNames(ByVal value As String, ByVal index As Integer) As Boolean
        Dim doesHaveDublicate As Boolean = False


        ' Blank or whitespace-only values are skipped, so empty fields are never reported as
        ' duplicates. Only the searched value is trimmed; the stored values are compared exactly
        ' as they are.
        If Not String.IsNullOrEmpty(value.Trim) Then 'prazno ime zna4i da i ima ednakvo ime :|
            For i As Integer = index To sourceTable.Rows.Count - 1

                If sourceTable.Rows(i)("GoodName").ToString() = value Then
                    AddMatchingProperty("strItem", i)

                    doesHaveDublicate = True
                End If

                ' print name
                If sourceTable.Rows(i)("GoodName2").ToString() = value Then
                    AddMatchingProperty("strGoodPrintName", i)

                    doesHaveDublicate = True
                End If


            Next
        End If
        Return doesHaveDublicate

    End Function

    Private Function SearchInCodes(ByVal value As String, ByVal index As Integer) As Boolean
        Dim doesHaveDublicate As Boolean = False
        If Not String.IsNullOrEmpty(value.Trim) Then 'prazno ime zna4i da i ima ednakvo ime :|
            For i As Integer = index To sourceTable.Rows.Count - 1
                If sourceTable.Rows(i)("Code").ToString() = value Then
                    AddMatchingProperty("strCode", i)

                    doesHaveDublicate = True
                End If
            Next
        End If
        Return doesHaveDublicate

    End Function

    ''' <summary>
    ''' One barcode is compared against Barcode1, Barcode2 and every trimmed comma-separated part of
    ''' Barcode3 in later rows. A code can therefore match across different barcode columns, for
    ''' example one row's Barcode1 against another row's Barcode3.
    ''' </summary>
    Private Function SearchInBarcodes(ByVal value As String, ByVal index As Integer) As Boolean
        Dim doesHaveDublicate As Boolean = False

        If Not String.IsNullOrEmpty(value.Trim) Then 'prazno ime zna4i da i ima ednakvo ime :|
            For i As Integer = index To sourceTable.Rows.Count - 1
                If sourceTable.Rows(i)("Barcode1").ToString() = value Then
                    AddMatchingProperty("strBarcode1", i)

                    doesHaveDublicate = True
                End If

                If sourceTable.Rows(i)("Barcode2").ToString() = value Then
                    AddMatchingProperty("strBarcode2", i)

                    doesHaveDublicate = True
                End If

                Dim barcodes() As String = sourceTable.Rows(i)("Barcode3").ToString.Split(","c)

                For Each Barcode As String In barcodes

                    If Barcode.Trim = value Then
                        AddMatchingProperty("strBarcode3", i)

                        doesHaveDublicate = True

                        ' One matching part is enough to label the row, so the remaining parts of
                        ' that row are skipped.
                        Exit For
                    End If
                Next
            Next
        End If


        Return doesHaveDublicate

    End Function

    ''' <summary>
    ''' Looks up the localized label for a property key and appends it to the row's label column
    ''' unless the text already contains it, so repeated matches on the same field add the label
    ''' once. For example, empty text followed by two different keys gives the first label, a comma,
    ''' then the second.
    ''' </summary>
    Private Sub AddMatchingProperty(ByVal duplicateProperty As String, ByVal index As Integer)
        Dim row As DataRow = sourceTable.Rows(index)
        Dim value As String = row("DubplicateProperties").ToString()

        Dim desiredValue As String = Dictionary.GetResource(duplicateProperty)

        If Not value.Contains(desiredValue) Then
            If Not String.IsNullOrEmpty(value) Then
                value += ","
            End If
            value += desiredValue

            row("DubplicateProperties") = value
        End If
    End Sub

End Class
