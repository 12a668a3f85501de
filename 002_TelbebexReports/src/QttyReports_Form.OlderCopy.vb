Friend Class QttyReports_Form

#Region "Constructors"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Functions"

    Protected Overrides Sub FillDBLayer()

    End Sub

#End Region

End Class
