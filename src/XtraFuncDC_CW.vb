' Dialog for choosing the DC motor number shared on the main form. Load selects the entry at that
' index, OK parses the picked item back into it and records OK, and Cancel records only cancel.
Imports DevExpress.XtraEditors

Public Class XtraFuncDC_CW
    Private Sub XtraFunc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' 기본값 설정
        Me.cbMotor.SelectedIndex = My.Forms.FormLorriRel_Main.DCmotorNumber
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        My.Forms.FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        My.Forms.FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        ' Val reads the item's number, which must match its list position to round-trip.
        My.Forms.FormLorriRel_Main.DCmotorNumber = CInt(Val(Me.cbMotor.SelectedItem.ToString))
        Me.Close()
    End Sub
End Class
