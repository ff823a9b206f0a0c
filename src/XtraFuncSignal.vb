''' <summary>
''' Shows the main form's SignalPortNumber as the selected list entry and writes the chosen entry
''' back on OK. Either button records in RtnButton which one closed the dialog.
''' </summary>
Public Class XtraFuncSignal

    ''' <summary>
    ''' SignalPortNumber is the list index here and must be 0 or 1.
    ''' </summary>
    Private Sub XtraFunc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.cbPort.SelectedIndex = My.Forms.FormLorriRel_Main.SignalPortNumber
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        My.Forms.FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        My.Forms.FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        ' Saves the entry's parsed text, not its index, and Load uses that value as the index next
        ' time.
        My.Forms.FormLorriRel_Main.SignalPortNumber = CInt(Val(Me.cbPort.SelectedItem.ToString))
        Me.Close()
    End Sub

End Class
