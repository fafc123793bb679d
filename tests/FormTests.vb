''' <summary>
''' Checks the clear button, dragging of the picture and the form's size and exit behaviour. Clear
''' brings back the blank 36 by 36 picture at (40, 200). A drag from the picture or from the form
''' moves the picture, and a drag from the form is clamped. Ending a resize restores the minimum
''' size, and Endd disposes the form. Each test gets its form from Make or Start in Ui and drives it
''' by raising the controls' protected handlers.
''' </summary>
Public Class FormTests

    <Fact>
    Public Sub Clear_EmptiesInputAndResetsPicture()
        Using f = Make("図")
            Click(f.Clrbtn)
            Assert.Equal("", f.Mojiinp.Text)
            Assert.Equal(New Rectangle(40, 200, 36, 36), f.PictureBox1.Bounds)
            Assert.Equal("サイズ 36 X 36", f.Gzsize.Text)
            Assert.False(f.Gzcopy.Enabled)
            Assert.False(f.Gzsave.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' A drag on the picture moves it by the offset until the release; a drag on the form moves
    ''' it too, but keeps 20 px of it inside the left edge and 40 px inside the top.
    ''' </summary>
    <Fact>
    Public Sub Drag_MovesPictureAndKeepsItOnForm()
        Using f = Make("図")
            Dim start = f.PictureBox1.Location
            ' A press at (10, 10) followed by a move to (30, 25) with the left button held gives
            ' an offset of (20, 15), and the picture moves by that offset.
            Click(f.PictureBox1, 10, 10)
            Raise(f.PictureBox1, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 30, 25, 0))
            Assert.Equal(New Point(start.X + 20, start.Y + 15), f.PictureBox1.Location)
            Raise(f.PictureBox1, "OnMouseUp", Mouse(30, 25))
            ' A move after the release, with no button held, must leave the picture where the drag
            ' ended.
            Raise(f.PictureBox1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 60, 60, 0))
            Assert.Equal(New Point(start.X + 20, start.Y + 15), f.PictureBox1.Location)

            start = f.PictureBox1.Location
            Click(f, 500, 400)
            Raise(f, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 510, 430, 0))
            Assert.Equal(New Point(start.X + 10, start.Y + 30), f.PictureBox1.Location)
            ' A move to (1, 1) after the press at (500, 400) would push the picture far past the
            ' top-left corner. Instead its right edge stops at x = 20 and its bottom edge at y =
            ' 40.
            Raise(f, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 1, 1, 0))
            Assert.Equal(New Point(20 - f.PictureBox1.Width, 40 - f.PictureBox1.Height), f.PictureBox1.Location)
            Raise(f, "OnMouseUp", Mouse(1, 1))
        End Using
    End Sub

    <Fact>
    Public Sub ResizeEndAndExit_KeepMinimumSizeAndClose()
        Using f = Start()
            f.Size = New Size(500, 300)
            ' Shrinking to 500 by 300 and ending the resize must bring the form back to 800 by
            ' 600.
            Raise(f, "OnResizeEnd", EventArgs.Empty)
            Assert.Equal(New Size(800, 600), f.Size)
            f.Endd.PerformClick()
            Assert.True(f.IsDisposed)
        End Using
    End Sub
End Class
