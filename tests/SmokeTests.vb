Imports Xunit

Public Class SmokeTests
    <Fact>
    Public Sub FrameworkLoads()
        Assert.NotNull(GetType(Telbebex.Common.CommonModule).Assembly)
    End Sub
End Class
