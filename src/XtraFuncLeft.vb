' Dialog for FormLorriRel_Main.RobotDelaySecond, which holds the delay as a combo index rather
' than as seconds. Load selects that index, OK stores the chosen item scaled back to an index, and
' either button sets RtnButton before closing.
Imports DevExpress.Skins
Imports DevExpress.LookAndFeel
Public Class XtraFuncLeft
    Sub New()
        InitializeComponent()
    End Sub
    Private Sub XtraFunc_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' The stored value goes straight in as the index, so a stored 3 selects the fourth item.
        cbSecond.SelectedIndex = FormLorriRel_Main.RobotDelaySecond
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        ' Stores ten times the item's number, so item "0.3" gives 3, its own index.
        FormLorriRel_Main.RobotDelaySecond = Val(cbSecond.SelectedItem.ToString()) * 10
        Me.Close()
    End Sub

End Class
