' Dialog for choosing a robot delay held on the main form. Load preselects the list from the
' stored value. OK stores the choice plus an OK result, and Cancel stores only a cancel result for
' the caller to read.
Imports DevExpress.XtraEditors

Public Class XtraFuncBack
    Private Sub XtraFunc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' 기본값 설정
        Me.cbSecond.SelectedIndex = My.Forms.FormLorriRel_Main.RobotDelaySecond
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' The stored delay is left unchanged on cancel.
        My.Forms.FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        My.Forms.FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        ' Stored times ten: item "0.3" becomes 3, its own index, which Load selects again.
        My.Forms.FormLorriRel_Main.RobotDelaySecond = CInt(Val(Me.cbSecond.SelectedItem.ToString) * 10)
        Me.Close()
    End Sub
End Class
