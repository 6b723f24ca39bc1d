''' <summary>
''' When loaded, the form fills its two labels with the running application's product name and its
''' product version, the version prefixed with "Ver.".
''' </summary>
Public Class frmVersion
    'ロード
    Private Sub frmVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblProductName.Text = System.Windows.Forms.Application.ProductName
        lblVersion.Text = "Ver." & System.Windows.Forms.Application.ProductVersion
    End Sub
End Class
