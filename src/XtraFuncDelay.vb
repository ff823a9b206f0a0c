' Dialog for picking a delay in seconds kept on the main form. Load preselects the stored delay,
' OK writes the parsed choice and an OK result, and Cancel writes only the result.
Imports DevExpress.XtraEditors

Public Class XtraFuncDelay
    ''' <summary>
    ''' The index is seconds minus one, so a stored 1 selects the first item and a stored 0 gives
    ''' index -1.
    ''' </summary>
    Private Sub XtraFunc_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' 기본값 설정
        Me.cbSecond.SelectedIndex = My.Forms.FormLorriRel_Main.DelaySecond - 1
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        My.Forms.FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        My.Forms.FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        My.Forms.FormLorriRel_Main.DelaySecond = CInt(Val(Me.cbSecond.SelectedItem.ToString))
        Me.Close()
    End Sub
End Class
