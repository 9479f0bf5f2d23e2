' libgdiplus crashes when tests draw or measure text on several threads at once, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class GraphicsHelperTests
    <Fact>
    Public Sub MeasureTextGivesPositiveSize()
        Dim size As SizeF = GraphicsHelper.MeasureText("Progress", SystemFonts.DefaultFont)
        Assert.True(size.Width > 0 AndAlso size.Height > 0)
    End Sub

    <Fact>
    Public Sub MeasureTextWrappedGrowsTallerWhenNarrow()
        Dim text As String = "a long line of text that has to wrap when the width is narrow"
        ' At a width of 60 the sentence must break onto more lines than at 2000, so its wrapped
        ' height has to be greater.
        Dim narrow As SizeF = GraphicsHelper.MeasureTextWrapped(text, SystemFonts.DefaultFont, 60)
        Dim wide As SizeF = GraphicsHelper.MeasureTextWrapped(text, SystemFonts.DefaultFont, 2000)
        Assert.True(narrow.Height > wide.Height)
    End Sub

    <Fact>
    Public Sub RoundedPathHoldsCentreButNotCorner()
        ' With corners rounded by the value 20, the corner point 0,0 falls outside the curve while
        ' the centre 50,25 stays inside.
        Dim path As Drawing2D.GraphicsPath = GraphicsHelper.CreateRoundedPath(New Rectangle(0, 0, 100, 50), 20)
        Assert.True(path.IsVisible(50, 25))
        Assert.False(path.IsVisible(0, 0))
    End Sub
End Class
