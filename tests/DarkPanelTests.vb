''' <summary>
''' Renders a 60 by 40 DarkPanel into a same-sized bitmap and checks that edge pixels hold the
''' lighter border grey while the centre holds the darker fill grey.
''' </summary>
Public Class DarkPanelTests
    <Fact>
    Public Sub PaintsBorderAtEdgesAndFillInside()
        Using form As New Form(), panel As New DarkPanel With {.Size = New Size(60, 40)}, bitmap As New Bitmap(60, 40)
            form.Controls.Add(panel)
            panel.DrawToBitmap(bitmap, New Rectangle(0, 0, 60, 40))
            Dim border As Color = Color.FromArgb(87, 87, 87)
            Assert.Equal(border.ToArgb(), bitmap.GetPixel(0, 0).ToArgb())
            ' Column 59 and row 39 are the last ones in the bitmap, so these probe the right and
            ' bottom edges.
            Assert.Equal(border.ToArgb(), bitmap.GetPixel(59, 20).ToArgb())
            Assert.Equal(border.ToArgb(), bitmap.GetPixel(30, 39).ToArgb())
            Assert.Equal(Color.FromArgb(50, 50, 50).ToArgb(), bitmap.GetPixel(30, 20).ToArgb())
        End Using
    End Sub
End Class
