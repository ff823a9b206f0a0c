' Dialog for picking the robot delay. It shows the delay stored on FormLorriRel_Main and writes it
' back only on OK. Either button records which button closed it.
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.UserSkins
Imports System.IO.Ports


Public Class XtraFuncRight

    Private Sub XtraFunc_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The stored delay is used directly as the list index, so it must lie within the item
        ' range or this assignment throws.
        cbSecond.SelectedIndex = FormLorriRel_Main.RobotDelaySecond
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        ' Val takes the leading number of the item text, so item "0.5" stores 5, its own index.
        FormLorriRel_Main.RobotDelaySecond = CInt(Val(cbSecond.SelectedItem.ToString) * 10)
        Me.Close()
    End Sub
End Class
