''' <summary>
''' Lets the user pick a position, which is returned through shared fields on FormLorriRel_Main;
''' Cancel leaves PositionNumber untouched.
''' </summary>
Public Class XtraFuncGoto

    Private Sub XtraFunc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cbPosition.SelectedIndex = FormLorriRel_Main.PositionNumber
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' RtnButton tells the main window RtnButtonCancel for Cancel and RtnButtonOK for OK.
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        ' Load uses PositionNumber as a list index, but this stores the item's text, so reopening
        ' reselects it only if item n reads n.
        FormLorriRel_Main.PositionNumber = Val(cbPosition.SelectedItem.ToString())
        Me.Close()
    End Sub
End Class
