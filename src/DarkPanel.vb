' Paints a container as a dark gray rectangle with a lighter one-pixel border, drawing every pixel
' itself and repainting on each resize, with double buffering against flicker.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Windows.Forms
Imports System.Drawing

#Region " Theme Base "
Friend Class DarkPanel : Inherits ContainerControl

#Region " Initialization "
    Sub New()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or _
                        ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        BackColor = Color.FromArgb(50, 50, 50)
    End Sub
#End Region

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = SmoothingMode.HighQuality
        g.Clear(Parent.BackColor)
        ' One pixel less on each side keeps DrawRectangle's right and bottom border edges inside
        ' the client area.
        Dim b As New Rectangle(0, 0, Width - 1, Height - 1)

        Using fill As New SolidBrush(Color.FromArgb(50, 50, 50)), border As New Pen(Color.FromArgb(87, 87, 87))
            g.FillRectangle(fill, b)
            g.DrawRectangle(border, b)
        End Using
    End Sub

End Class
#End Region
