Public Class SmokeTest
    <Fact>
    Public Sub Runs()
        Dim f As New Form()
        Assert.NotNull(f)
    End Sub
End Class
