' The example host: one form with a DarkPanel holding a Label and a GradientProgressBar, whose Value
' is the first command-line argument when one is given.
Module Program
    Sub Main(ByVal args As String())
        Dim form As New Form With {.Text = "RoundedControls", .ClientSize = New Size(320, 100)}
        Dim panel As New DarkPanel With {.Dock = DockStyle.Fill}
        Dim label As New Label With {.Text = "Progress", .ForeColor = Color.White, .Location = New Point(20, 20)}
        label.Size = Size.Ceiling(GraphicsHelper.MeasureText(label.Text, label.Font))
        Dim bar As New GradientProgressBar With {.Location = New Point(20, 50), .Size = New Size(280, 24)}
        If args.Length > 0 Then bar.Value = CInt(args(0))
        panel.Controls.Add(label)
        panel.Controls.Add(bar)
        form.Controls.Add(panel)
        Application.Run(form)
    End Sub
End Module
