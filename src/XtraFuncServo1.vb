' Dialog that moves servo 1 over a serial port as its value control changes, and hands the final
' value back to FormLorriRel_Main. Load sets up the port, then shows the stored Servo1Value. Each
' value change sends one command byte. OK stores the value and Cancel does not, and closing either
' way sends a disable byte.
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.UserSkins
Imports System.IO.Ports
Imports System.Threading


Public Class XtraFuncServo1

    Dim CommTimeoutOK As Boolean = False
    Dim CommReceiveOK As Boolean = False

    Private Sub SetCommPort()

        sp.PortName = PCCommPortName
        sp.BaudRate = 4800

    End Sub

    Private Sub SendServo(ServoNo As Integer, ServoValue As Integer)
        Dim TxDataBuffer(0) As Byte
        Try
            ' Each servo owns a band of 30 codes starting at 10: servo 1 with value 20 sends 30,
            ' and servo 2 with value 0 sends 40. A result above 255 makes CByte throw, which the
            ' Catch absorbs.
            TxDataBuffer(0) = CByte((ServoNo - 1) * 30 + 10 + ServoValue)
            ' Every send opens and closes the port and blocks the UI for about 200 ms; any failure
            ' is swallowed, the port closed again.
            sp.Open()
            Thread.Sleep(100)
            sp.Write(TxDataBuffer, 0, 1)
            Thread.Sleep(100)
            sp.Close()

        Catch ex As Exception
            If sp.IsOpen Then sp.Close()
        End Try
    End Sub
    Private Sub SendDisableServo(ServoNo As Integer)
        Dim TxDataBuffer(0) As Byte
        Try
            ' Disable codes sit above the servo bands, so servo 1 sends 241.
            TxDataBuffer(0) = CByte(240 + ServoNo)
            sp.Open()
            Thread.Sleep(100)
            sp.Write(TxDataBuffer, 0, 1)
            Thread.Sleep(100)
            sp.Close()

        Catch ex As Exception
            If sp.IsOpen Then sp.Close()
        End Try
    End Sub

    Private Sub XtraFuncServo1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' This runs for OK and Cancel alike, so servo 1 is released whenever the dialog closes.
        SendDisableServo(1)
    End Sub

    Private Sub XtraFunc_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The port must be set up first, because assigning servo.Value can raise ValueChanged and
        ' send a byte at once.
        SetCommPort()

        servo.Value = FormLorriRel_Main.Servo1Value
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        FormLorriRel_Main.Servo1Value = servo.Value
        Me.Close()
    End Sub

    Private Sub servo_ValueChanged(sender As Object, e As EventArgs) Handles servo.ValueChanged
        On Error Resume Next
        SendServo(1, servo.Value)
    End Sub

End Class
