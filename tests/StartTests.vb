Public Class StartTests

    <Fact>
    Public Sub Start_LoadsFontListAndShowsControls()
        Using f = Start()
            For Each family In Drawing.FontFamily.Families.Where(Function(x) x.IsStyleAvailable(FontStyle.Regular))
                Assert.Contains(family.Name, f.ComboBox1.Items.Cast(Of String)())
            Next
            Dim tagged = f.Controls.Cast(Of Control)().Where(Function(c) "allobj".Equals(c.Tag)).ToList()
            Assert.Contains(f.Label1, tagged)
            Assert.Contains(f.Mojiinp, tagged)
            Assert.Contains(f.Okbtn, tagged)
            Assert.All(tagged, Sub(c) Assert.True(c.Visible, c.Name))
            Assert.True(f.Mjpast.Visible)
        End Using
    End Sub
End Class
