Public Class CopyTests

    ''' <summary>
    ''' コピー and Ctrl+C each put the picture on the clipboard, and the clipboard still serves
    ''' text afterwards.
    ''' </summary>
    <Fact>
    Public Sub Copy_PutsPictureOnClipboardAndPasteStillWorks()
        Using f = Make("コピー")
            Dim copies As New List(Of (Action, String)) From {
                (Sub() f.Gzcopy.PerformClick(), "クリップボードに画像をコピーしました。"),
                (Sub() Raise(f.ButtonEx1, "OnKeyDown", New KeyEventArgs(Keys.C Or Keys.Control)), "文字画像をクリップボードにコピーしました。")}
            For Each copy In copies
                Clipboard.SetText("前")
                copy.Item1()
                Assert.True(Clipboard.ContainsImage())
                Assert.Equal(copy.Item2, f.setumei.Text)
                Assert.True(f.setumei.Visible)

                Clipboard.SetText("貼付" & copy.Item2)
                f.Mjpast.PerformClick()
                Assert.Equal("貼付" & copy.Item2, f.Mojiinp.Text)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' When the text no longer fits, コピー warns and copies nothing, and Ctrl+C then copies nothing
    ''' either.
    ''' </summary>
    <Fact>
    Public Sub Copy_OfTextTooLargeWarnsAndCopiesNothing()
        Using f = Make("ABCDEFGHIJKLMN")
            f.Fontszinp.Value = 500
            Raise(f.Fontszinp, "OnKeyDown", New KeyEventArgs(Keys.Up))
            Clipboard.SetText("前")
            Assert.Equal("文字数オーバー", Answer(Sub() f.Gzcopy.PerformClick()))
            Raise(f.ButtonEx1, "OnKeyDown", New KeyEventArgs(Keys.C Or Keys.Control))
            Assert.False(Clipboard.ContainsImage())
        End Using
    End Sub
End Class
