''' <summary>
''' The form's only action is closing itself from its close button, and its Load handler runs no
''' code.
''' </summary>
Public Class frmImportResult

    '終了
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmImportResult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
End Class
