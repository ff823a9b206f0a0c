''' <summary>
''' Dialog that edits FormLorriRel_Main.SelectInPort through four radio buttons, rbIn0 to rbIn3,
''' which stand for the values 0 to 3. On load it checks the button that matches the current value,
''' and for any other value it checks none of them. OK stores RtnButtonOK and writes the checked
''' button's number back, so if no button is checked SelectInPort keeps its old value. Cancel stores
''' RtnButtonCancel and closes without changing SelectInPort.
''' </summary>
Public Class XtraFuncSwitch

    Private Sub XtraFunc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If FormLorriRel_Main.SelectInPort = 0 Then rbIn0.Checked = True
        If FormLorriRel_Main.SelectInPort = 1 Then rbIn1.Checked = True
        If FormLorriRel_Main.SelectInPort = 2 Then rbIn2.Checked = True
        If FormLorriRel_Main.SelectInPort = 3 Then rbIn3.Checked = True
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        If rbIn0.Checked Then FormLorriRel_Main.SelectInPort = 0
        If rbIn1.Checked Then FormLorriRel_Main.SelectInPort = 1
        If rbIn2.Checked Then FormLorriRel_Main.SelectInPort = 2
        If rbIn3.Checked Then FormLorriRel_Main.SelectInPort = 3
        Me.Close()
    End Sub
End Class
