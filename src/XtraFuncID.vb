''' <summary>
''' Lets the user pick an ID number, using the same RtnButton handshake with FormLorriRel_Main as
''' XtraFuncGoto; only OK changes IDnumber.
''' </summary>
Public Class XtraFuncID

    Private Sub XtraFunc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' IDs are one-based in the list: IDnumber 3 selects the third item, index 2.
        cbNumber.SelectedIndex = FormLorriRel_Main.IDnumber - 1
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        FormLorriRel_Main.IDnumber = Val(cbNumber.SelectedItem.ToString())
        Me.Close()
    End Sub
End Class
