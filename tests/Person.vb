' Windows Forms runs one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the modal windows that Form1 opens (file dialogs, Dialog1, message boxes) as a person
''' would: a Windows Forms timer started before the call ticks inside the window's own loop.
''' </summary>
Friend Module Person
    Sub Answer(title As String, act As Action(Of Form))
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim w = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso (title Is Nothing OrElse f.Text = title))
                               If w Is Nothing Then Return
                               t.Stop()
                               act(w)
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Types path into a file dialog's "File name:" box and presses its button.</summary>
    Sub ChooseFile(path As String, button As String)
        Answer(Nothing, Sub(w)
                            Dim label = Find(Of Label)(w, "File name:")
                            Find(Of ComboBox)(w, Nothing, label.Top).Text = path
                            Press(w, button)
                        End Sub)
    End Sub

    ''' <summary>Writes bytes to a new temporary .bin, opens it with File > Open and returns its path.</summary>
    Function OpenFile(form As Form1, bytes As Byte()) As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".bin")
        File.WriteAllBytes(path, bytes)
        ChooseFile(path, "Open")
        form.OpenToolStripMenuItem.PerformClick()
        Return path
    End Function

    Sub Press(w As Control, text As String)
        Find(Of Button)(w, text).PerformClick()
    End Sub

    ''' <summary>Clicks a button of a form that was never shown, where PerformClick does nothing.</summary>
    Sub Click(button As Button)
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(button, {EventArgs.Empty})
    End Sub

    Function Find(Of T As Control)(parent As Control, text As String, Optional top As Integer = -1) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso (text Is Nothing OrElse c.Text = text) AndAlso (top < 0 OrElse Math.Abs(c.Top - top) < 10) Then Return c
            Dim inner = Find(Of T)(c, text, top)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function
End Module
