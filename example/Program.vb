''' <summary>
''' A form with a few lines: one left at its defaults, the others placed through X1, Y and X2.
''' </summary>
Module Program
    Sub Main()
        Dim form As New Form() With {.Text = "sLine", .ClientSize = New Size(320, 120)}
        form.Controls.Add(New sLine())
        form.Controls.Add(New sLine() With {.X1 = 20, .Y = 40, .X2 = 300, .BorderColor = Color.Navy, .BorderWidth = 3})
        form.Controls.Add(New sLine() With {.X1 = 60, .Y = 80, .X2 = 260, .BorderColor = Color.Red, .BorderWidth = 6})
        Application.Run(form)
    End Sub
End Module
