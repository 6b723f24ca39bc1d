Imports System.Reflection

''' <summary>
''' Answers the modal windows that a job opens (dialogs and message boxes), as a user would:
''' each window that appears is recorded and handed to the answer, which clicks one of its buttons.
''' </summary>
Friend Module Dialogs
    ''' <summary>Runs the job; returns what each modal window said (its title and texts), in order.</summary>
    Friend Function Answering(job As Action, answer As Action(Of Form)) As List(Of String)
        Dim said As New List(Of String)
        Dim done As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If f.Modal AndAlso f.Visible AndAlso done.Add(f) Then
                        said.Add(Describe(f))
                        answer(f)
                    End If
                Next
            End Sub
        timer.Start()
        Try
            job()
        Finally
            timer.Dispose()
        End Try
        Return said
    End Function

    ''' <summary>Clicks the window's button that shows this text.</summary>
    Friend Sub Click(f As Form, text As String)
        Dim b As Button = AllControls(f).OfType(Of Button)().First(Function(x) x.Text.Replace("&", "").StartsWith(text))
        b.PerformClick()
    End Sub

    ''' <summary>Answers message boxes with OK (or はい/Yes), and dialogs with their button of the given text.</summary>
    Friend Function Pressing(text As String) As Action(Of Form)
        Return Sub(f)
                   Dim texts As String() = {text, "OK", "はい", "Yes"}
                   Dim b As Button = AllControls(f).OfType(Of Button)().FirstOrDefault(Function(x) texts.Contains(x.Text.Replace("&", "")))
                   If b IsNot Nothing Then b.PerformClick() Else f.Close()
               End Sub
    End Function

    Private Function Describe(f As Form) As String
        ' Mono draws a message box's text itself and keeps it in a field.
        Dim msg As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim parts As New List(Of String) From {f.Text}
        If msg IsNot Nothing Then parts.Add(CStr(msg.GetValue(f)))
        parts.AddRange(AllControls(f).OfType(Of Label)().Select(Function(x) x.Text))
        Return String.Join(" | ", parts)
    End Function

    Private Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function
End Module
