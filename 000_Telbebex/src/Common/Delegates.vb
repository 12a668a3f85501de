Namespace Common

    ''' <summary>
    ''' What the framework and the parts ask of the host program. The host assigns these at start;
    ''' until then they do nothing (GetMDIParent finds an open MDI window).
    ''' </summary>
    Public NotInheritable Class Delegates

        ''' <summary>reportResult: the Telbebex.Reports.ReportsResultStructure of the command.</summary>
        Public Delegate Sub CreateOperationFromReportResultHandler(ByVal reportResult As Object)
        Public Delegate Sub PrintAgainHandler(ByVal operType As CommonModule.TOperType, ByVal number As Integer)
        Public Delegate Function GetMDIParentHandler() As Form

        ''' <summary>
        ''' Creates, edits or opens an operation from a report result (the ReportResultsCommands
        ''' EditOperation, CreateOperation, OpenConsignation, CreatePayment ... of its CommandID).
        ''' </summary>
        Public Shared CreateOperationFromReportResult As CreateOperationFromReportResultHandler = AddressOf NoOperation

        ''' <summary>Prints the documents of an operation (operation type, document number) again.</summary>
        Public Shared PrintAgainOperation As PrintAgainHandler = AddressOf NoReprint

        ''' <summary>Prints an invoice (operation type, invoice number) again.</summary>
        Public Shared PrintAgainInvoice As PrintAgainHandler = AddressOf NoReprint

        ''' <summary>The main (MDI) window a report window becomes a child of.</summary>
        Public Shared GetMDIParent As GetMDIParentHandler = AddressOf FindMdiParent

        Private Sub New()
        End Sub

        Private Shared Sub NoOperation(ByVal reportResult As Object)
            Trace.WriteLine("No host handler for CreateOperationFromReportResult.", "Delegates")
        End Sub

        Private Shared Sub NoReprint(ByVal operType As CommonModule.TOperType, ByVal number As Integer)
            Trace.WriteLine(String.Format("No host handler to print {0} {1} again.", operType, number), "Delegates")
        End Sub

        Private Shared Function FindMdiParent() As Form
            For Each form As Form In Application.OpenForms
                If form.IsMdiContainer Then Return form
            Next
            Return Nothing
        End Function

    End Class

End Namespace
