''' <summary>
''' Shows caller-supplied text in txtDump; the Close button dismisses the form.
''' </summary>
Public Class frmDump


    Private Sub frmDump_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Public Sub setDumpText(ByVal strDump As String)
        txtDump.Text = strDump
        ' Leaves the caret at the start with nothing selected, so the new text is not shown
        ' highlighted.
        txtDump.SelectionStart = 0
        txtDump.SelectionLength = 0
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
