Public Class XtraFuncGo

    Private Sub XtraFunc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The index equals the stored value directly, with no offset.
        cbSecond.SelectedIndex = FormLorriRel_Main.RobotDelaySecond
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        ' Stores the listed number times ten, so item "0.2" gives 2, its own index, which Load selects again.
        FormLorriRel_Main.RobotDelaySecond = Val(cbSecond.SelectedItem.ToString) * 10

        Me.Close()
    End Sub
End Class
