' Form that closes itself when its anchor picture is clicked; the cancel method also closes it.
Option Explicit On

Public Class frmImage

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub picAnchor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picAnchor.Click
        Me.Close()
    End Sub
End Class
