''' <summary>
''' Lets the user choose a serial port and a timeout, starting from the shared PCCommPortName and
''' PCCommPortTimeOut values and writing them back on OK. Loading fills the list from
''' SearchCommPort, or with a single "COM:None" entry, and preselects the current port. The timeout
''' is held in milliseconds but edited in whole seconds on the trackbar. OK also shows the chosen
''' port on the main form's status bar.
''' </summary>
Public Class FormLorriRel_SetPort
    Private Sub FormLorriRel_SetPort_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim i As Integer
        Dim suggestedindex As Integer
        ' Only the first FindCount of these 32 slots are read.
        Dim CommPortNo(31) As String

        suggestedindex = -1

        cmbStartCommPort.Items.Clear()

        Dim FindCount As Integer

        SearchCommPort(FindCount, CommPortNo)

        If FindCount >= 1 Then
            For i = 0 To FindCount - 1
                cmbStartCommPort.Items.Add(CommPortNo(i))
            Next
        Else
            cmbStartCommPort.Items.Add("COM:None")
        End If

        ' With duplicate matches the last wins; with none, the first item is selected.
        For i = 0 To cmbStartCommPort.Items.Count - 1
            If PCCommPortName = cmbStartCommPort.Items(i).ToString Then
                suggestedindex = i
            End If
        Next

        If suggestedindex >= 0 Then
            cmbStartCommPort.SelectedIndex = suggestedindex
        Else
            cmbStartCommPort.SelectedIndex = 0
        End If

        ' Int truncates, so 2500 ms shows as 2; an out-of-range value is skipped under On Error
        ' Resume Next.
        TrackBarTimeOut.Value = CInt(Int(PCCommPortTimeOut / 1000))
    End Sub


    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub TrackBarTimeOut_ValueChanged(sender As Object, e As System.EventArgs) Handles TrackBarTimeOut.ValueChanged
        LabelTimeOut.Text = Trim(Str(TrackBarTimeOut.Value))
    End Sub

    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        On Error Resume Next
        Dim commportname As String

        commportname = cmbStartCommPort.SelectedItem.ToString

        If commportname = "COM:None" Then
            PCCommPortName = "COM:None"
        Else
            PCCommPortName = commportname
        End If

        ' Seconds back to milliseconds, e.g. 3 becomes 3000.
        PCCommPortTimeOut = TrackBarTimeOut.Value * 1000

        FormLorriRel_Main.SB_PORT.Caption = PCCommPortName

        Me.Close()
    End Sub
End Class
