''' <summary>
''' A two-choice dialog: OK stores 1 or 2 in the public m_result according to the checked option,
''' and Cancel stores 0; the form closes either way, and the value remains readable afterwards.
''' </summary>
Public Class frmTorCselectRC

#Region "変数"
    Public m_result As Integer  '0:キャンセル、1:圧縮側領域、2:引張側領域
#End Region

#Region "ボタンイベント"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' With neither option checked, m_result keeps the 0 set at load, so OK then behaves like
        ' Cancel.
        If opTorC0.Checked = True Then
            m_result = 1
        End If

        If opTorC1.Checked = True Then
            m_result = 2
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_result = 0
        Me.Close()
    End Sub
#End Region

#Region "フォームロード"
    Private Sub frmTorCselectRC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_result = 0
    End Sub
#End Region

End Class
