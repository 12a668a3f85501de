' Stand-in for the Word host program (CreateObject("Word.Application"), late-bound): not available here. CreateObject
' finds this class by its ProgId. A document keeps the text put into its range; SaveAs writes it as RTF (which Word
' and other word processors open under any extension), as a table when the range was converted to one.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace StandIns

    <ProgId("Word.Application")>
    Public Class WordApplication
        Public Property Visible As Boolean
        Public Property DisplayAlerts As Boolean
        Public ReadOnly Property Documents As New WordDocuments
    End Class

    Public Class WordDocuments
        Public Function Add() As WordDocument
            Return New WordDocument
        End Function
    End Class

    Public Class WordDocument
        Private ReadOnly m_range As New WordRange

        ''' <summary>The whole document.</summary>
        Public Function Range() As WordRange
            Return m_range
        End Function

        Public ReadOnly Property Tables As New WordTables

        Public Sub SaveAs(ByVal FileName As Object)
            Dim rtf As New StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\fs20" & vbCrLf)
            For Each line As String In m_range.Text.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr).TrimEnd(ControlChars.Cr).Split(ControlChars.Cr)
                If m_range.Separator Is Nothing Then
                    rtf.Append(RtfText(line)).Append("\par" & vbCrLf)
                Else
                    Dim cells() As String = line.Split({m_range.Separator}, StringSplitOptions.None)
                    rtf.Append("\trowd\trgaph70")
                    For c As Integer = 1 To cells.Length
                        rtf.Append("\cellx").Append(c * 1800)
                    Next
                    rtf.Append(" \pard\intbl ").Append(String.Concat(cells.Select(Function(v) RtfText(v) & "\cell "))).Append("\row" & vbCrLf)
                End If
            Next
            File.WriteAllText(CStr(FileName), rtf.Append("\pard\par}").ToString(), Encoding.ASCII)
        End Sub

        Private Shared Function RtfText(ByVal s As String) As String
            Dim sb As New StringBuilder()
            For Each ch As Char In s
                If ch = "\"c OrElse ch = "{"c OrElse ch = "}"c Then
                    sb.Append("\"c).Append(ch)
                ElseIf AscW(ch) > 127 Then
                    sb.Append("\u").Append(CShort(AscW(ch) - If(AscW(ch) > 32767, 65536, 0))).Append("?")
                Else
                    sb.Append(ch)
                End If
            Next
            Return sb.ToString()
        End Function
    End Class

    Public Class WordRange
        Public Property Text As String = ""
        Friend Property Separator As String

        Public Sub ConvertToTable(Optional ByVal Separator As Object = Nothing)
            Me.Separator = If(Separator Is Nothing, vbTab, CStr(Separator))
        End Sub
    End Class

    Public Class WordTables
        ''' <summary>A table over the range; its cells are not kept, as the program then replaces the range's text.</summary>
        Public Function Add(ByVal Range As Object, ByVal NumRows As Object, ByVal NumColumns As Object) As WordTable
            If CInt(NumRows) < 1 OrElse CInt(NumColumns) < 1 Then Throw New COMException("The number must be between 1 and 63.")
            Return New WordTable With {.Rows = CInt(NumRows), .Columns = CInt(NumColumns)}
        End Function
    End Class

    Public Class WordTable
        Friend Rows, Columns As Integer

        ''' <summary>Rows and columns are numbered from 1, as in Word.</summary>
        Public Function Cell(ByVal Row As Object, ByVal Column As Object) As WordCell
            If CInt(Row) < 1 OrElse CInt(Row) > Rows OrElse CInt(Column) < 1 OrElse CInt(Column) > Columns Then
                Throw New COMException("The requested member of the collection does not exist.")
            End If
            Return New WordCell
        End Function
    End Class

    Public Class WordCell
        Public Property Range As Object
        Public Property Width As Single
    End Class

End Namespace
