''' <summary>
''' Each test places a sLine on a Form, as a hosting program does.
''' </summary>
Public Class sLineTests

    ''' <summary>
    ''' Every test gets its line through this helper, so the line sits in a form's Controls with its
    ''' parent set before any of its properties are changed, as in the example program.
    ''' </summary>
    Private Shared Function PlaceOnForm(ByVal form As Form) As sLine
        Dim line As New sLine()
        form.Controls.Add(line)
        Return line
    End Function

    <Fact>
    Public Sub NewLineIsSilverAt10By10With264Width()
        Using form As New Form()
            Dim line = PlaceOnForm(form)
            Assert.Equal(Color.Silver, line.BorderColor)
            ' The expected default right end follows from the bounds: X2 = 10 + 264 = 274.
            Assert.Equal(New Rectangle(10, 10, 264, 1), line.Bounds)
            Assert.Equal(10, line.X1)
            Assert.Equal(10, line.Y)
            Assert.Equal(274, line.X2)
        End Using
    End Sub

    <Fact>
    Public Sub X1AndYMoveTheStartAndKeepTheLength()
        Using form As New Form()
            Dim line = PlaceOnForm(form)
            line.X1 = 35
            line.Y = 50
            ' Moving the start keeps the width of 264, so the right end moves with it: 35 + 264 =
            ' 299.
            Assert.Equal(New Rectangle(35, 50, 264, 1), line.Bounds)
            Assert.Equal(299, line.X2)
        End Using
    End Sub

    <Fact>
    Public Sub X2SetsTheEndOnlyRightOfX1()
        Using form As New Form()
            Dim line = PlaceOnForm(form)
            line.X1 = 35
            ' The width is X2 minus X1: 200 - 35 = 165.
            line.X2 = 200
            Assert.Equal(165, line.Size.Width)
            Assert.Equal(200, line.X2)
            ' An X2 equal to X1, or left of it as on the next lines, would give zero or negative
            ' width, so the test expects it to leave the bounds unchanged.
            line.X2 = 35
            Assert.Equal(165, line.Size.Width)
            line.X2 = 20
            Assert.Equal(New Rectangle(35, 10, 165, 1), line.Bounds)
        End Using
    End Sub

    <Fact>
    Public Sub BorderColorFillsTheLineOnTheForm()
        Using form As New Form()
            form.BackColor = Color.White
            form.ClientSize = New Size(300, 100)
            Dim line = PlaceOnForm(form)
            line.BorderColor = Color.Red
            line.BorderWidth = 4
            Assert.Equal(Color.Red, line.BackColor)
            ' CopyFromScreen reads real screen pixels, so the form must be shown and its paint
            ' messages pumped before capturing.
            form.Show()
            Application.DoEvents()
            ' A one-pixel-wide strip six rows tall at x = 100: with BorderWidth 4, rows 0 to 3
            ' fall on the line and row 5 falls on the white form below it.
            Using picture As New Bitmap(1, 6)
                Using screen = Graphics.FromImage(picture)
                    screen.CopyFromScreen(line.PointToScreen(New Point(100, 0)), Point.Empty, picture.Size)
                End Using
                ' ToArgb is compared because Color equality also weighs whether a color is named,
                ' and a read pixel is never a named color.
                Assert.Equal(Color.Red.ToArgb(), picture.GetPixel(0, 3).ToArgb())
                Assert.Equal(Color.White.ToArgb(), picture.GetPixel(0, 5).ToArgb())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub HeightIsHeldToBorderWidth()
        Using form As New Form()
            Dim line = PlaceOnForm(form)
            line.BorderWidth = 3
            Assert.Equal(3, line.Size.Height)
            line.X1 = 40
            line.X2 = 90
            Assert.Equal(New Size(50, 3), line.Size)
            line.Height = 9
            Assert.Equal(3, line.Size.Height)
            ' 3L, because the test expects the line's own Height to be a Long.
            Assert.Equal(3L, line.Height)
            line.Size = New Size(120, 12)
            Assert.Equal(New Size(120, 3), line.Size)
        End Using
    End Sub

    <Fact>
    Public Sub MovingOrResizingTheControlKeepsX1AndYInStep()
        Using form As New Form()
            Dim line = PlaceOnForm(form)
            line.Location = New Point(50, 60)
            Assert.Equal(50, line.X1)
            Assert.Equal(60, line.Y)
            line.Left = 70
            line.Top = 80
            Assert.Equal(70, line.X1)
            Assert.Equal(80, line.Y)
            ' With Left at 70, a width of 100 gives X2 = 170 while the location stays put.
            line.Size = New Size(100, 1)
            Assert.Equal(170, line.X2)
            Assert.Equal(New Point(70, 80), line.Location)
        End Using
    End Sub

    <Fact>
    Public Sub PropertiesWindowShowsOwnPropertiesAndHidesInheritedOnes()
        Using form As New Form()
            Dim line = PlaceOnForm(form)
            ' Filtering on BrowsableAttribute.Yes leaves only what a Properties window lists, so
            ' the indexer returns Nothing for hidden names.
            Dim shown = TypeDescriptor.GetProperties(line, New Attribute() {BrowsableAttribute.Yes})
            For Each name In {"X1", "X2", "Y"}
                Assert.Equal("Diseño", shown(name).Category)
            Next
            Assert.Equal("Valor de la coordenada X del punto inicial", shown("X1").Description)
            Assert.Equal("Apariencia", shown("BorderColor").Category)
            Assert.Equal("Obtiene o establece el ancho de la línea", shown("BorderWidth").Description)
            For Each name In {"Enabled", "TabStop", "Padding", "Image", "BackColor", "Height"}
                Assert.Null(shown(name))
            Next
            line.Enabled = False
            line.Padding = New Padding(5)
            Assert.False(line.Enabled)
            ' The casts read the base Control members, which the test expects the values set
            ' through sLine not to reach.
            Assert.True(CType(line, Control).Enabled)
            Assert.Equal(Padding.Empty, CType(line, Control).Padding)
        End Using
    End Sub
End Class
