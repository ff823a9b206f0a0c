''' <summary>
''' Centres itself over the main form, then polls on each CheckTimer tick until the main form's
''' FormWaitCloseOK is True, stops the timer and closes itself.
''' </summary>
Public Class FormLorriRel_Wait

    Private Sub FormLorriRel_Wait_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Me.Left = CInt(FormLorriRel_Main.Left + CInt(FormLorriRel_Main.Width / 2) - Me.Width / 2)
        Me.Top = CInt(FormLorriRel_Main.Top + CInt(FormLorriRel_Main.Height / 2) - Me.Height / 2)
        CheckTimer.Enabled = True
    End Sub

    Private Sub CheckTimer_Tick(sender As System.Object, e As System.EventArgs) Handles CheckTimer.Tick
        If FormLorriRel_Main.FormWaitCloseOK = True Then
            CheckTimer.Enabled = False
            Me.Close()
        End If
    End Sub
End Class
