''' <summary>
''' Asks once per import whether old base model names (K2…, M2…) are read as the new ones (PK…, PM…).
''' </summary>
Public Class frmConvMessage
    Public bResult As Boolean

    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        bResult = True
        Me.Close()
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        bResult = False
        Me.Close()
    End Sub

    Private Sub frmConvMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bResult = False
    End Sub
End Class
