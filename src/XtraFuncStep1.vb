''' <summary>
''' Step picker that preselects FormLorriRel_Main.StepValue in cbStep, then on OK stores the chosen
''' item as StepValue and marks RtnButton OK, or marks Cancel.
''' </summary>
Public Class XtraFuncStep1
    Private Sub XtraFunc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' StepValue counts from 1 while SelectedIndex counts from 0, so StepValue 1 selects the
        ' first item.
        cbStep.SelectedIndex = FormLorriRel_Main.StepValue - 1

    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click


        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        FormLorriRel_Main.StepValue = Val(cbStep.SelectedItem.ToString())
        Me.Close()

    End Sub

End Class
