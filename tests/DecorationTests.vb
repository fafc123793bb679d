Public Class DecorationTests

    ''' <summary>
    ''' Outline (Mjk1), lower-right shadow (Mjk2) and upper-left shadow (Mjk3) at width 4, in both
    ''' writing directions. Glyph pixels come from the undecorated picture (なし). text is where the
    ''' decoration step puts the text layer, and band is where the color3 copy of each glyph pixel
    ''' lies relative to it.
    ''' </summary>
    <Fact>
    Public Sub Decorations_DrawBandAroundGlyphsAndKeepBackground()
        Using f = Start()
            f.Mojiinp.Text = "文字A" & vbCrLf & "BC"
            f.Fontszinp.Value = 40
            f.Futosacng.Value = 4
            For Each direction In {f.Ykgbtn, f.Tgkbtn}
                Click(direction)
                Click(f.Mjk0)
                Dim plain As New Bitmap(f.PictureBox1.Image)
                For Each item In {(f.Mjk1, New Point(0, 0), New Point(4, 0)),
                                  (f.Mjk2, New Point(0, 0), New Point(4, 4)),
                                  (f.Mjk3, New Point(4, 4), New Point(-4, -4))}
                    Click(item.Item1)
                    Dim pic As New Bitmap(f.PictureBox1.Image)
                    CheckDecoration(f, plain, pic, item.Item2, item.Item3, direction.Text & item.Item1.Text)
                Next
            Next
        End Using
    End Sub

    Private Shared Sub CheckDecoration(f As Mojimake.Form1, plain As Bitmap, pic As Bitmap, text As Point, band As Point, name As String)
        Dim isGlyph(plain.Width - 1, plain.Height - 1) As Boolean
        For y = 0 To plain.Height - 1
            For x = 0 To plain.Width - 1
                isGlyph(x, y) = plain.GetPixel(x, y).ToArgb() = f.color1.ToArgb()
            Next
        Next
        Dim glyph = Function(x As Integer, y As Integer) x >= 0 AndAlso y >= 0 AndAlso x < plain.Width AndAlso y < plain.Height AndAlso isGlyph(x, y)
        Dim inside = Function(x As Integer, y As Integer) x >= 0 AndAlso y >= 0 AndAlso x < pic.Width AndAlso y < pic.Height
        Dim glyphs = 0, bands = 0, far = 0
        For y = 0 To plain.Height - 1
            For x = 0 To plain.Width - 1
                If glyph(x, y) Then
                    If inside(x + text.X, y + text.Y) Then
                        Assert.True(pic.GetPixel(x + text.X, y + text.Y).ToArgb() = f.color1.ToArgb(), $"{name}: glyph at {x},{y}")
                        glyphs += 1
                    End If
                    If Not glyph(x + band.X, y + band.Y) AndAlso inside(x + text.X + band.X, y + text.Y + band.Y) Then
                        Assert.True(pic.GetPixel(x + text.X + band.X, y + text.Y + band.Y).ToArgb() = f.color3.ToArgb(), $"{name}: band beside {x},{y}")
                        bands += 1
                    End If
                End If
            Next
        Next
        ' Background: no glyph within 9 pixels of the place, before the text layer's offset. The
        ' glyph mask is widened along the rows, then along the columns.
        Dim row(plain.Width - 1, plain.Height - 1), near(plain.Width - 1, plain.Height - 1) As Boolean
        For y = 0 To plain.Height - 1
            For x = 0 To plain.Width - 1
                For d = Math.Max(0, x - 9) To Math.Min(plain.Width - 1, x + 9)
                    row(x, y) = row(x, y) OrElse isGlyph(d, y)
                Next
            Next
        Next
        For y = 0 To plain.Height - 1
            For x = 0 To plain.Width - 1
                For d = Math.Max(0, y - 9) To Math.Min(plain.Height - 1, y + 9)
                    near(x, y) = near(x, y) OrElse row(x, d)
                Next
                If Not near(x, y) AndAlso inside(x + text.X, y + text.Y) Then
                    Assert.True(pic.GetPixel(x + text.X, y + text.Y).ToArgb() = f.color2.ToArgb(), $"{name}: background at {x},{y}")
                    far += 1
                End If
            Next
        Next
        Assert.True(glyphs > 100 AndAlso bands > 20 AndAlso far > 100, $"{name}: {glyphs} {bands} {far}")
    End Sub

    ''' <summary>Pressing the width box after the text is cleared keeps the blank picture.</summary>
    <Fact>
    Public Sub Width_WithNoTextKeepsBlankPicture()
        Using f = Make("輪")
            Click(f.Mjk1)
            Assert.True(f.Futosacng.Visible)
            f.Mojiinp.Text = ""
            Raise(f.Mojiinp, "OnKeyUp", New KeyEventArgs(Keys.Back))
            Click(f.Futosacng)
            Assert.Equal(New Size(36, 36), f.PictureBox1.Size)
        End Using
    End Sub
End Class
