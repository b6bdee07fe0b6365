Imports MideNor

''' <summary>Jobs 1 to 6: start, refresh, grid output, print screen, settings, about/status/exit.</summary>
Public Class StartTests

    <Fact>
    Public Sub BothTabsForAUserWithFullAccess()
        Dim f = StartMain("JSMITH")
        Assert.True(f.grdQueueResults.RowCount > 0)
        Assert.True(f.grdHRWFQueueResults.RowCount > 0)
        DisposeMain(f)
    End Sub

End Class
