' Dialog that chooses one of four output ports, 0 to 3, kept in FormLorriRel_Main.SelectOutPort.
' Load checks the radio button that matches the stored port. OK copies the checked button back and
' sets RtnButton to OK, while Cancel sets RtnButton to Cancel and keeps the port.
Imports DevExpress.Skins
Imports DevExpress.LookAndFeel
Public Class XtraFuncOff
    Sub New()
        InitializeComponent()
    End Sub
    Private Sub XtraFunc_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' A stored value outside 0 to 3 leaves every button unchecked.
        If FormLorriRel_Main.SelectOutPort = 0 Then
            rbOut0.Checked = True
        End If
        If FormLorriRel_Main.SelectOutPort = 1 Then
            rbOut1.Checked = True
        End If
        If FormLorriRel_Main.SelectOutPort = 2 Then
            rbOut2.Checked = True
        End If
        If FormLorriRel_Main.SelectOutPort = 3 Then
            rbOut3.Checked = True
        End If
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        ' The tests run from 0 to 3 with no Else, so if no button is checked the port keeps its
        ' old value, and a later match overwrites an earlier one.
        If rbOut0.Checked = True Then
            FormLorriRel_Main.SelectOutPort = 0
        End If
        If rbOut1.Checked = True Then
            FormLorriRel_Main.SelectOutPort = 1
        End If
        If rbOut2.Checked = True Then
            FormLorriRel_Main.SelectOutPort = 2
        End If
        If rbOut3.Checked = True Then
            FormLorriRel_Main.SelectOutPort = 3
        End If
        Me.Close()
    End Sub
End Class
