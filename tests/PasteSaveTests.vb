Imports System.Drawing.Imaging
Imports System.IO

Public Class PasteSaveTests

    ''' <summary>
    ''' 貼付 and Ctrl+V (through ButtonEx1) put clipboard text into the input and show 作成; with no
    ''' text on the clipboard each shows the clipboard message instead.
    ''' </summary>
    <Fact>
    Public Sub Paste_FillsInputOrSaysThereIsNoText()
        Using f = Start()
            Dim pastes As New List(Of Action) From {
                Sub() f.Mjpast.PerformClick(),
                Sub() Raise(f.ButtonEx1, "OnKeyDown", New KeyEventArgs(Keys.V Or Keys.Control))}
            For Each paste In pastes
                ' Okbtn is hidden before each paste, so Okbtn being visible afterwards can only
                ' come from that paste.
                f.Okbtn.Visible = False
                Clipboard.SetText("貼付" & vbCrLf & "文字")
                paste()
                Assert.Equal("貼付" & vbCrLf & "文字", f.Mojiinp.Text)
                Assert.True(f.Okbtn.Visible)

                ' An image replaces the text on the clipboard, so the same paste now opens a box
                ' captioned クリップボード, which Answer closes.
                Clipboard.SetImage(New Bitmap(4, 4))
                Assert.Equal("クリップボード", Answer(paste))
            Next
        End Using
    End Sub

    ''' <summary>The typed extension picks the format, in any case; any other saves nothing.</summary>
    <Fact>
    Public Sub Save_WritesFormatOfExtension()
        ' The saved files go into a fresh folder under the temp path, which is deleted with its
        ' contents at the end.
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Using f = Make("保存")
            ' .JPG and .jpeg both give JPEG, so both the letter case and the two spellings of the
            ' extension are covered.
            For Each item In {(".png", ImageFormat.Png), (".JPG", ImageFormat.Jpeg), (".jpeg", ImageFormat.Jpeg),
                              (".gif", ImageFormat.Gif), (".bmp", ImageFormat.Bmp)}
                f.SaveFileDialog1.FileName = Path.Combine(folder, "moji" & item.Item1)
                ' Raising OnFileOk runs the form's save as though the dialog were confirmed; a
                ' Nothing from Answer means no message box opened.
                Assert.Null(Answer(Sub() Raise(f.SaveFileDialog1, "OnFileOk", New ComponentModel.CancelEventArgs())))
                Using saved = Image.FromFile(f.SaveFileDialog1.FileName)
                    ' Comparing the RawFormat GUIDs checks the encoding actually written, not just
                    ' the file name, and the saved size must match the picture.
                    Assert.Equal(item.Item2.Guid, saved.RawFormat.Guid)
                    Assert.Equal(f.PictureBox1.Image.Size, saved.Size)
                End Using
            Next
            f.SaveFileDialog1.FileName = Path.Combine(folder, "moji.txt")
            ' For .txt no box opens and no file is written.
            Assert.Null(Answer(Sub() Raise(f.SaveFileDialog1, "OnFileOk", New ComponentModel.CancelEventArgs())))
            Assert.False(File.Exists(f.SaveFileDialog1.FileName))
        End Using
        Directory.Delete(folder, True)
    End Sub
End Class
