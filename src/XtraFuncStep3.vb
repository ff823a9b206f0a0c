''' <summary>
''' Dialog that edits FormLorriRel_Main.StepValue through a combo box. On load it selects index
''' StepValue - 1, so value 1 shows the first item. OK stores RtnButtonOK and the chosen item parsed
''' by Val into StepValue. Cancel stores RtnButtonCancel and leaves StepValue unchanged.
''' </summary>
Public Class XtraFuncStep3

    Private Sub XtraFunc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cbStep.SelectedIndex = FormLorriRel_Main.StepValue - 1
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        FormLorriRel_Main.StepValue = Val(cbStep.SelectedItem.ToString)
        Me.Close()
    End Sub

End Class
