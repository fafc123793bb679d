''' <summary>
''' Checks start-up. Once the timer has ticked, every installed family with a Regular style must be
''' listed in ComboBox1, and each control tagged allobj must be shown. The second test lets the
''' focus leave and come back after one tick. It then pumps messages for up to three seconds until
''' the list fills.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Start_LoadsFontListAndShowsControls()
        Using f = Start()
            ' Families without a Regular style are left out of the check; only those that offer it
            ' must be listed.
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

    ''' <summary>The font list still loads when the window loses and regains the focus while loading.</summary>
    <Fact>
    Public Sub Start_LoadsFontsAfterFocusLeavesDuringLoading()
        Using f As New Mojimake.Form1()
            f.Show()
            Raise(f.Timer1, "OnTick", EventArgs.Empty)
            Raise(f, "OnDeactivate", EventArgs.Empty)
            Raise(f, "OnActivated", EventArgs.Empty)
            Dim waited = Stopwatch.StartNew()
            ' The loop ends once items appear or after 3000 ms. DoEvents lets the form handle its
            ' pending messages while the test waits.
            Do While f.ComboBox1.Items.Count = 0 AndAlso waited.ElapsedMilliseconds < 3000
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
            Assert.NotEmpty(f.ComboBox1.Items)
            Assert.True(f.Label1.Visible)
        End Using
    End Sub
End Class
