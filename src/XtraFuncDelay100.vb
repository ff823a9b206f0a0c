''' <summary>
''' Dialog that edits FormLorriRel_Main.DelaySecond100 through the cbSecond list and sets RtnButton
''' to the OK or Cancel code before closing. Cancel leaves the stored delay unchanged.
''' </summary>
Public Class XtraFuncDelay100

    Private Sub XtraFunc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The stored value is one more than the item index, so a value of 1 selects the first
        ' item.
        cbSecond.SelectedIndex = FormLorriRel_Main.DelaySecond100 - 1
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        ' Stores the listed number times ten, so item "0.3" gives 3, which Load selects again as index 2.
        FormLorriRel_Main.DelaySecond100 = Val(cbSecond.SelectedItem.ToString) * 10
        Me.Close()
    End Sub
End Class
