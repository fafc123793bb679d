Public Class ColourTests

    ''' <summary>
    ''' Each swatch of the palette gives its own text colour, and the text pixels take it. A press
    ''' below the top 112 rows, on the RGB entry row, picks nothing.
    ''' </summary>
    <Fact>
    Public Sub Palette_EachSwatchGivesItsColourToTheText()
        Using f = Make("色")
            Click(f.Mojicolor)
            Assert.True(f.Iromenu.Visible)
            Dim picked As New HashSet(Of Integer)
            For y = 8 To 111 Step 16
                For x = 9 To f.Iromenu.Width - 1 Step 18
                    Cursor.Position = f.Iromenu.PointToScreen(New Point(x, y))
                    Click(f.Iromenu, x, y)
                    Dim expected = CType(f.Iromenu.Image, Bitmap).GetPixel(x, y).ToArgb()
                    Assert.Equal(expected, f.color1.ToArgb())
                    Assert.Equal(expected, f.Mojicolor.BackColor.ToArgb())
                    If expected <> f.color2.ToArgb() Then Assert.Contains(expected, Colours(f.PictureBox1.Image))
                    picked.Add(expected)
                Next
            Next
            Assert.Equal(49, picked.Count)
            Dim last = f.color1
            Cursor.Position = f.Iromenu.PointToScreen(New Point(20, 120))
            Click(f.Iromenu, 20, 120)
            Assert.Equal(last, f.color1)
        End Using
    End Sub

    ''' <summary>
    ''' The RGB boxes take digits only, turn pasted letters into 0 and keep each value within 0 to
    ''' 255; Makecolor shows the colour and a click on it makes the picture's background that colour.
    ''' </summary>
    <Fact>
    Public Sub RgbBoxes_MakeBackgroundColourWithinRange()
        Using f = Make("背景")
            Click(f.Bkcolor)
            Type(f.Textr, "1a2")
            Assert.Equal("12", f.Textr.Text)
            Type(f.Textg, "300")
            Assert.Equal("255", f.Textg.Text)
            Type(f.Textb, "000")
            Assert.Equal("0", f.Textb.Text)
            Assert.Equal(Color.FromArgb(12, 255, 0), f.Makecolor.BackColor)

            Click(f.Makecolor)
            Assert.Equal(Color.FromArgb(12, 255, 0).ToArgb(), f.color2.ToArgb())
            Assert.Equal(Color.FromArgb(12, 255, 0).ToArgb(), CType(f.PictureBox1.Image, Bitmap).GetPixel(0, 0).ToArgb())
            Assert.Contains(f.color1.ToArgb(), Colours(f.PictureBox1.Image))

            f.Textg.Text = ""
            Raise(f.Textg, "OnKeyUp", New KeyEventArgs(Keys.Back))
            Assert.Equal(Color.FromArgb(12, 0, 0), f.Makecolor.BackColor)

            f.Textr.Text = "ab"
            Raise(f.Textr, "OnKeyUp", New KeyEventArgs(Keys.V Or Keys.Control))
            Assert.Equal("0", f.Textr.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Background_WithNoTextRendersBlankPictureInNewColour()
        Using f = Make("")
            Click(f.Bkcolor)
            Type(f.Textr, "90")
            Click(f.Makecolor)
            Assert.Equal({Color.FromArgb(90, 0, 0).ToArgb()}, Colours(f.PictureBox1.Image))
            Assert.Equal("", f.Mojiinp.Text)
        End Using
    End Sub
End Class
