Public Class XtraFuncSet

    Private Sub XtraFunc_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' SetValue must be 0 to 15 for the 16 items, or the SelectedIndex setter throws.
        cbValue.SelectedIndex = FormLorriRel_Main.SetValue
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        ' Stores the parsed item text, not its index.
        FormLorriRel_Main.SetValue = Val(cbValue.SelectedItem.ToString())
        Me.Close()
    End Sub

End Class
