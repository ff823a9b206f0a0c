''' <summary>
''' Dialog that edits FormLorriRel_Main.ForCount with the cbCount list and sets RtnButton to the OK
''' or Cancel code before closing. Cancel leaves the count unchanged.
''' </summary>
Public Class XtraFuncFor

    Private Sub XtraFunc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The count is one more than the item index, so a count of 1 selects the first item.
        cbCount.SelectedIndex = FormLorriRel_Main.ForCount - 1

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        FormLorriRel_Main.ForCount = Val(cbCount.SelectedItem.ToString)
        Me.Close()
    End Sub
End Class
