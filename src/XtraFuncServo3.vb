''' <summary>
''' Edits FormLorriRel_Main.Servo3Value: the servo control starts at the stored value, each button
''' sets RtnButton before closing, and only OK writes the control's value back.
''' </summary>
Public Class XtraFuncServo3

    Private Sub XtraFunc_Load(sender As Object, e As EventArgs) Handles Me.Load

        servo.Value = FormLorriRel_Main.Servo3Value

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        ' Cancel never reaches this line, so Servo3Value keeps the value it had when the form
        ' loaded.
        FormLorriRel_Main.Servo3Value = servo.Value
        Me.Close()
    End Sub
End Class
