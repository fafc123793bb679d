Imports System.Reflection

''' <summary>
''' Drives Form1 as a user would: events are raised through the controls' protected On... methods,
''' so that the Handles wiring of Form1 takes part.
''' </summary>
Module Ui

    ''' <summary>Shows a new Form1 and lets Timer1 tick twice, which loads the font list.</summary>
    Function Start() As Mojimake.Form1
        Dim f As New Mojimake.Form1()
        f.Show()
        Raise(f.Timer1, "OnTick", EventArgs.Empty)
        Raise(f.Timer1, "OnTick", EventArgs.Empty)
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Starts Form1, clicks into the input, enters text and presses 作成. Text shows 作成 once a
    ''' key is let go; no text renders the blank picture.
    ''' </summary>
    Function Make(text As String) As Mojimake.Form1
        Dim f = Start()
        Click(f.Mojiinp)
        f.Mojiinp.Text = text
        Raise(f.Mojiinp, "OnKeyUp", New KeyEventArgs(Keys.Enter))
        Assert.Equal(text <> "", f.Okbtn.Visible)
        Click(f.Okbtn)
        Return f
    End Function

    Sub Raise(target As Object, method As String, e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public,
                                   Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    Function Mouse(Optional x As Integer = 5, Optional y As Integer = 5) As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
    End Function

    Sub Click(target As Object, Optional x As Integer = 5, Optional y As Integer = 5)
        Raise(target, "OnMouseDown", Mouse(x, y))
    End Sub

    ''' <summary>Empties a box and types into it as a user would: each key is pressed and let go.</summary>
    Sub Type(box As TextBox, keys As String)
        box.Text = ""
        For Each c In keys
            Dim e As New KeyPressEventArgs(c)
            Raise(box, "OnKeyPress", e)
            If Not e.Handled Then box.Text &= c
            Raise(box, "OnKeyUp", New KeyEventArgs(Windows.Forms.Keys.None))
        Next
    End Sub

    ''' <summary>
    ''' Runs action, closes the modal box that it opens, and returns that box's caption, or Nothing
    ''' when none opened.
    ''' </summary>
    Function Answer(action As Action) As String
        Dim caption As String = Nothing
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(o) Not TypeOf o Is Mojimake.Form1).ToList()
                                       caption = box.Text
                                       box.Close()
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return caption
    End Function

    ''' <summary>The distinct colours of a picture, as ARGB values in ascending order.</summary>
    Function Colours(picture As Image) As SortedSet(Of Integer)
        Dim bmp As New Bitmap(picture)
        Dim found As New SortedSet(Of Integer)
        For y = 0 To bmp.Height - 1
            For x = 0 To bmp.Width - 1
                found.Add(bmp.GetPixel(x, y).ToArgb())
            Next
        Next
        Return found
    End Function
End Module
