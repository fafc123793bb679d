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
End Module
