''' <summary>
''' Checks how the input is rendered into the picture. The tests cover the size given to two lines,
''' the width and height swapped for vertical writing, and the bold, italic and font-family changes.
''' They also cover a new font size applied by a click on the form, the warning when the text no
''' longer fits, and loading the sounds from another working directory. Each test starts from Make,
''' which has already pressed 作成. Pictures are compared pixel by pixel through SamePicture or
''' Colours.
''' </summary>
Public Class RenderTests

    ''' <summary>
    ''' Counts the Shift_JIS bytes of a line, so each full-width kana counts 2 and each ASCII letter
    ''' counts 1.
    ''' </summary>
    Private Shared Function Sjis(line As String) As Integer
        Return System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(line)
    End Function

    Private Const TwoLines As String = "ABC" & vbCrLf & "あいう"

    ''' <summary>The picture's size for TwoLines at size 24.</summary>
    Private Shared ReadOnly W As Integer = CInt(Sjis("あいう") * 24 * 150 / 200 + 24)
    ''' <summary>
    ''' あいう is 6 Shift_JIS bytes, so W = CInt(6 * 24 * 150 / 200 + 24) = 132 and H = CInt(76.8) =
    ''' 77, and TwoLines renders at 132 by 77.
    ''' </summary>
    Private Shared ReadOnly H As Integer = CInt(2 * 24 * 160 / 100)

    <Fact>
    Public Sub Create_RendersTwoLinesAtTheirSize()
        Using f = Make(TwoLines)
            Assert.Equal(New Size(W, H), f.PictureBox1.Image.Size)
            ' A fresh render holds only color1 and color2. Because Colours sorts ascending, this
            ' also expects color1 to be the lower ARGB value.
            Assert.Equal({f.color1.ToArgb(), f.color2.ToArgb()}, Colours(f.PictureBox1.Image))
            Assert.Equal($"サイズ {W} X {H}", f.Gzsize.Text)
            For Each item In {f.Gzsave, f.Gzcopy, f.Mjkazari}
                Assert.True(item.Enabled AndAlso item.Visible, item.Name)
            Next
            Assert.False(f.Okbtn.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Vertical_SwapsSidesAndHorizontalBringsThemBack()
        Using f = Make(TwoLines)
            Click(f.Tgkbtn)
            ' Vertical writing swaps the sides, so 132 by 77 becomes 77 by 132, and horizontal
            ' writing swaps them back.
            Assert.Equal(New Size(H, W), f.PictureBox1.Image.Size)
            Click(f.Ykgbtn)
            Assert.Equal(New Size(W, H), f.PictureBox1.Image.Size)
        End Using
    End Sub

    <Fact>
    Public Sub BoldAndItalic_ToggleStyleAndRerender()
        Using f = Make(TwoLines)
            Dim regularPicture As New Bitmap(f.PictureBox1.Image)
            ' Each button is clicked on and then off. The second click must restore White, Regular
            ' and exactly the pixels of the first render.
            For Each item In {(f.Boldbtn, FontStyle.Bold), (f.Italicbtn, FontStyle.Italic)}
                Click(item.Item1)
                Assert.Equal(Color.PowderBlue, item.Item1.BackColor)
                Assert.Equal(item.Item2, f.Mojiinp.Font.Style)
                Assert.False(SamePicture(regularPicture, f.PictureBox1.Image), item.Item1.Text)
                Click(item.Item1)
                Assert.Equal(Color.White, item.Item1.BackColor)
                Assert.Equal(FontStyle.Regular, f.Mojiinp.Font.Style)
                Assert.True(SamePicture(regularPicture, f.PictureBox1.Image), item.Item1.Text)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' b is copied into a Bitmap so both pictures are read through GetPixel; pictures of different
    ''' sizes never count as the same.
    ''' </summary>
    Private Shared Function SamePicture(a As Bitmap, b As Image) As Boolean
        Dim c As New Bitmap(b)
        If a.Size <> c.Size Then Return False
        For y = 0 To a.Height - 1
            For x = 0 To a.Width - 1
                If a.GetPixel(x, y) <> c.GetPixel(x, y) Then Return False
            Next
        Next
        Return True
    End Function

    <Fact>
    Public Sub FontFamily_ChangesInputFontAndRerenders()
        Using f = Make(TwoLines)
            Dim before As New Bitmap(f.PictureBox1.Image)
            ' Setting SelectedIndex runs the combo box's own change handling, which must restyle
            ' the input and render again.
            f.ComboBox1.SelectedIndex = f.ComboBox1.Items.IndexOf("IPAGothic")
            Assert.Equal("IPAGothic", f.Mojiinp.Font.Name)
            Assert.False(SamePicture(before, f.PictureBox1.Image))
        End Using
    End Sub

    <Fact>
    Public Sub FontSize_ShowsOkbtnAndFormClickRendersAtNewSize()
        Using f = Make(TwoLines)
            f.Fontszinp.Value = 48
            Raise(f.Fontszinp, "OnKeyDown", New KeyEventArgs(Keys.Up))
            Assert.True(f.Okbtn.Visible)
            ' At size 48 the two lines are CInt(2 * 48 * 160 / 100) = CInt(153.6) = 154 pixels
            ' high.
            Click(f, 300, 400)
            Assert.Equal(CInt(2 * 48 * 160 / 100), f.PictureBox1.Image.Height)
            Assert.False(f.Okbtn.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TooManyCharacters_WarnsAndResetsPictureInBothDirections()
        Using f = Make(TwoLines)
            f.Mojiinp.Text = "ABCDEFGHIJKLMN"
            For Each direction In {f.Ykgbtn, f.Tgkbtn}
                f.Fontszinp.Value = 24
                Click(direction)
                ' A width other than 36 shows that the direction click rendered a real picture
                ' before the oversized font is tried.
                Assert.NotEqual(36, f.PictureBox1.Width)
                f.Fontszinp.Value = 500
                Raise(f.Fontszinp, "OnKeyDown", New KeyEventArgs(Keys.Up))
                ' At size 500 the fourteen letters no longer fit, so Okbtn opens a box captioned
                ' 文字数オーバー and leaves a 36 by 36 box with no image.
                Assert.Equal("文字数オーバー", Answer(Sub() Click(f.Okbtn)))
                Assert.Equal(New Size(36, 36), f.PictureBox1.Size)
                Assert.Null(f.PictureBox1.Image)
            Next
        End Using
    End Sub

    ''' <summary>作成 and 消 find their sounds beside the program from any working directory.</summary>
    <Fact>
    Public Sub CreateAndClear_FindSoundsFromAnotherWorkingDirectory()
        Dim here = Environment.CurrentDirectory
        ' With the working directory moved to the temp path, the sounds must be found beside the
        ' program; the Finally block restores the directory for the other tests.
        Environment.CurrentDirectory = IO.Path.GetTempPath()
        Try
            ' player is private, so it is read by reflection. SoundPlayer.Load throws when its
            ' file can't be found, which fails the test.
            Dim player = GetType(Mojimake.Form1).GetField("player", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            Using f = Make(TwoLines)
                CType(player.GetValue(f), Media.SoundPlayer).Load()
                Click(f.Clrbtn)
                CType(player.GetValue(f), Media.SoundPlayer).Load()
            End Using
        Finally
            Environment.CurrentDirectory = here
        End Try
    End Sub
End Class
