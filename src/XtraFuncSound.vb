Public Class XtraFuncSound

    Private Sub XtraFunc_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' SoundNumber must be 0 to 20 for the 21 items, or the SelectedIndex setter throws.
        cbSound.SelectedIndex = FormLorriRel_Main.SoundNumber
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        ' Stores the parsed item text, not its index.
        FormLorriRel_Main.SoundNumber = Val(cbSound.SelectedItem.ToString())
        Me.Close()
    End Sub

End Class
