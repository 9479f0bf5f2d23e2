''' <summary>
''' Checks that moving one bound of GradientProgressBar pulls the other bound and Value along, that
''' negative bounds throw and leave every property unchanged, and that painting follows Value. Draw
''' sizes a bar to 200 by 20, gives it a parent form and renders it; callers dispose the bitmap.
''' </summary>
Public Class GradientProgressBarTests
    <Fact>
    Public Sub RaisingMinimumDragsValueAndMaximumUp()
        Dim bar As New GradientProgressBar With {.Maximum = 30, .Value = 20}
        ' The new Minimum of 50 is above both Maximum 30 and Value 20, and the test expects both
        ' to rise to 50.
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
        ' Assert.Throws(Of Exception) passes only when the thrown exception is exactly of type
        ' Exception, not a subclass.
        Assert.Throws(Of Exception)(Sub() bar.Minimum = -1)
        Assert.Throws(Of Exception)(Sub() bar.Maximum = -1)
        Assert.Equal(10, bar.Minimum)
        Assert.Equal(90, bar.Maximum)
        Assert.Equal(40, bar.Value)
    End Sub

    Private Shared Function Draw(ByVal bar As GradientProgressBar) As Bitmap
        Dim bitmap As New Bitmap(200, 20)
        Using form As New Form()
            bar.Size = bitmap.Size
            form.Controls.Add(bar)
            bar.DrawToBitmap(bitmap, New Rectangle(Point.Empty, bitmap.Size))
        End Using
        Return bitmap
    End Function

    <Fact>
    Public Sub FillReachesFurtherAtLargerValue()
        Using quarter As Bitmap = Draw(New GradientProgressBar With {.Value = 25}),
              threeQuarters As Bitmap = Draw(New GradientProgressBar With {.Value = 75})
            ' Pixel 180 of 200 serves as the unfilled colour. At Value 25, x 20 must differ from
            ' it and the midpoint x 100 must match it. At Value 75 the midpoint must differ.
            Dim empty As Integer = quarter.GetPixel(180, 14).ToArgb()
            Assert.NotEqual(empty, quarter.GetPixel(20, 14).ToArgb())
            Assert.Equal(empty, quarter.GetPixel(100, 14).ToArgb())
            Assert.NotEqual(empty, threeQuarters.GetPixel(100, 14).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub EmptyRangePaints()
        ' Equal bounds leave a zero-width range, and this test passes as long as painting it does
        ' not throw.
        Draw(New GradientProgressBar With {.Minimum = 50, .Maximum = 50}).Dispose()
    End Sub
End Class
