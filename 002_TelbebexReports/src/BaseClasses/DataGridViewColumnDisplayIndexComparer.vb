Namespace BaseClasses
' -- IComparer(Of DataGridViewColumn) implementation. It makes dynamic sorting of the DataGridView columns, 
' it needs after MovingColumn (after Drag event). The sort order depends on the control's DisplayIndex.
Public Class DataGridViewColumnDisplayIndexComparer
    Implements IComparer(Of DataGridViewColumn)

    ''' <summary>
    ''' Orders columns by ascending DisplayIndex. If either column is Nothing, they are reported as
    ''' equal.
    ''' </summary>
    Public Function Compare(ByVal x As DataGridViewColumn, ByVal y As DataGridViewColumn) As Integer Implements IComparer(Of DataGridViewColumn).Compare
        If x IsNot Nothing AndAlso y IsNot Nothing Then
            If x.DisplayIndex = y.DisplayIndex Then
                Return 0
            ElseIf x.DisplayIndex > y.DisplayIndex Then
                Return 1
            Else
                Return -1
            End If

        End If
        Return 0
    End Function
End Class
End Namespace
