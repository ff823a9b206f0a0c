' Dialog that edits the shared FormLorriRel_Main.PositionNumber with a combo box: load preselects
' by that number, OK writes it back and flags RtnButton as OK, and Cancel flags RtnButton as
' Cancel, leaving the number as it was.
Imports DevExpress.Skins
Imports DevExpress.LookAndFeel
Public Class XtraFuncLabel
    Sub New()
        InitializeComponent()
    End Sub
    Private Sub XtraFunc_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        cbPosition.SelectedIndex = FormLorriRel_Main.PositionNumber
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        ' Val reads only the item's leading number and gives 0 when the text starts with no
        ' digits.
        FormLorriRel_Main.PositionNumber = Val(cbPosition.SelectedItem.ToString())
        Me.Close()
    End Sub

End Class
