''' <summary>
''' Offers the four input ports 0 to 3 as radio buttons, preselected from
''' FormLorriRel_Main.SelectInPort on load. OK stores the checked port back, Cancel leaves it
''' unchanged, and each records which was pressed in RtnButton.
''' </summary>
Public Class XtraFuncIn

    Private Sub XtraFunc_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' A value outside 0 to 3 leaves every button unchecked by this code.
        If FormLorriRel_Main.SelectInPort = 0 Then rbIn0.Checked = True
        If FormLorriRel_Main.SelectInPort = 1 Then rbIn1.Checked = True
        If FormLorriRel_Main.SelectInPort = 2 Then rbIn2.Checked = True
        If FormLorriRel_Main.SelectInPort = 3 Then rbIn3.Checked = True
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        If rbIn0.Checked Then FormLorriRel_Main.SelectInPort = 0
        If rbIn1.Checked Then FormLorriRel_Main.SelectInPort = 1
        If rbIn2.Checked Then FormLorriRel_Main.SelectInPort = 2
        If rbIn3.Checked Then FormLorriRel_Main.SelectInPort = 3
        Me.Close()
    End Sub
End Class
