Public Class GradientProgressBarTests
    <Fact>
    Public Sub RaisingMinimumDragsValueAndMaximumUp()
        Dim bar As New GradientProgressBar With {.Maximum = 30, .Value = 20}
        bar.Minimum = 50
        Assert.Equal(50, bar.Value)
        Assert.Equal(50, bar.Maximum)
    End Sub

    <Fact>
    Public Sub LoweringMaximumPullsValueAndMinimumDown()
        Dim bar As New GradientProgressBar With {.Minimum = 20, .Value = 40}
        bar.Maximum = 10
        Assert.Equal(10, bar.Value)
        Assert.Equal(10, bar.Minimum)
    End Sub

    <Fact>
    Public Sub NegativeBoundsThrowAndChangeNothing()
        Dim bar As New GradientProgressBar With {.Minimum = 10, .Maximum = 90, .Value = 40}
        Assert.Throws(Of Exception)(Sub() bar.Minimum = -1)
        Assert.Throws(Of Exception)(Sub() bar.Maximum = -1)
        Assert.Equal(10, bar.Minimum)
        Assert.Equal(90, bar.Maximum)
        Assert.Equal(40, bar.Value)
    End Sub
End Class
