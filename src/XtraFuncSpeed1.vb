''' <summary>
''' Speed dialog that shares SpeedValue and RtnButton with FormLorriRel_Main: load shows the current
''' speed, OK stores the selection, Cancel leaves SpeedValue unchanged.
''' </summary>
Public Class XtraFuncSpeed1
    Private Sub XtraFunc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        cbSpeed.SelectedIndex = FormLorriRel_Main.SpeedValue - 1

    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click


        ' RtnButton is set before Close, so whatever reads it once the form has closed sees this
        ' dialog's outcome.
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        FormLorriRel_Main.SpeedValue = Val(cbSpeed.SelectedItem.ToString())
        Me.Close()

    End Sub

End Class
