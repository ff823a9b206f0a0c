''' <summary>
''' Sends the command list held in FormLorriRel_Main.LorriRel to a device over a serial port as one
''' framed packet, then reports the reply. On load the form enables downloading only when Errorcode
''' is not above zero. A Download click builds the frame, writes it byte by byte, and then runs
''' DoEvents in a loop until the timeout timer, the DataReceived handler or a nonzero received byte
''' ends the wait. The three fields are the state shared by that wait loop and the two event
''' handlers.
''' </summary>
Public Class FrmDownload
    Private CommTimeoutOK As Boolean = False
    Private CommReceiveOK As Boolean = False
    Private RxData As Byte


    Private Sub FrmDownload_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any positive Errorcode blocks the download and shows a size of zero.
        If FormLorriRel_Main.LorriRel.Errorcode > 0 Then
            lblStatus.ForeColor = Color.Red
            lblStatus.Text = SelectStr(IsLang(), 14)
            lblProgramSize.Text = "0 " & SelectStr(IsLang(), 16)
            btnDownload.Enabled = False
            lblDownloadStatus.Text = ""
            pb.Value = 0
        Else
            lblStatus.ForeColor = Color.Blue
            lblStatus.Text = SelectStr(IsLang(), 15)
            lblProgramSize.Text = Trim(Str(FormLorriRel_Main.LorriRel.TotalObjNum)) & " " & SelectStr(IsLang(), 16)
            btnDownload.Enabled = True
            lblDownloadStatus.Text = ""
            pb.Value = 0
            ' The bar counts objects here, but the click handler resets its maximum to the frame's
            ' last byte index.
            pb.Maximum = FormLorriRel_Main.LorriRel.TotalObjNum
        End If
    End Sub

    Private Sub btnDownload_Click(sender As Object, e As EventArgs) Handles btnDownload.Click
        Dim TotalBuf As Integer
        Dim DataPtr As Integer
        Dim TotalData() As Byte
        Dim Checksum As Long
        Dim i As Integer

        btnClose.Enabled = False

        '-- Define communication --
        btnDownload.Enabled = False
        lblDownloadStatus.Text = ""
        SetCommPort()
        RxData = 0

        Try
            sp.Open()
            Threading.Thread.Sleep(500)
            '-- Create Send Buffer --
            TotalBuf = FormLorriRel_Main.LorriRel.TotalObjNum * 2 + 2 + 1
            ' ReDim gives TotalBuf+1 elements, which is exactly start, count, two bytes per
            ' object, checksum and end. With 3 objects TotalBuf is 9, indices 0..9, and the end
            ' byte lands at 9.
            ReDim TotalData(TotalBuf)

            '-- Transmit beginning control code &H03 --
            DataPtr = 0
            TotalData(DataPtr) = &H3

            '-- Transmit number of objects --
            DataPtr = 1
            ' The count must fit in one byte. A count above 255 raises an overflow, which the
            ' Catch block reports as a port error.
            TotalData(DataPtr) = FormLorriRel_Main.LorriRel.TotalObjNum

            '-- Calculate Checksum --
            DataPtr = 2
            ' The checksum covers the start byte, the count and every command and parameter byte,
            ' but not the end byte.
            Checksum = TotalData(0) + TotalData(1)

            '-- Send Commands --
            For i = 1 To FormLorriRel_Main.LorriRel.TotalObjNum
                Application.DoEvents()
                '-- Transmit command code --
                TotalData(DataPtr) = FormLorriRel_Main.LorriRel.CommandObjCode(i).CmdCodeNum
                Checksum = Checksum + TotalData(DataPtr)
                DataPtr += 1
                '-- Transmit parameter code --
                TotalData(DataPtr) = FormLorriRel_Main.LorriRel.CommandObjCode(i).ParaCodeNum
                Checksum = Checksum + TotalData(DataPtr)
                DataPtr += 1
            Next i

            '-- Transmit checksum and end control code &H02 --
            TotalData(DataPtr) = CByte(Checksum Mod 256)
            DataPtr += 1
            TotalData(DataPtr) = &H2

            '-- Start sending to LORRIREL interface --
            pb.Maximum = DataPtr
            ' The loop is inclusive, so it sends every byte up to the end marker, one at a time
            ' with a 1 ms pause.
            For i = 0 To DataPtr
                Application.DoEvents()

                sp.Write(TotalData, i, 1)

                pb.Value = i
                System.Threading.Thread.Sleep(1)
            Next

            '-- Wait for response --
            CommTimeoutOK = False
            CommReceiveOK = False
            TimeOutTimer.Interval = PCCommPortTimeOut
            TimeOutTimer.Enabled = True

            ' This loop has no other exit. The timer tick and the serial event can only set the
            ' flags while DoEvents keeps pumping.
            Do
                Application.DoEvents()
                If CommTimeoutOK Or CommReceiveOK Or RxData > 0 Then
                    Exit Do
                End If
            Loop

            TimeOutTimer.Enabled = False
            System.Threading.Thread.Sleep(200)
            sp.Close()

            ' A timeout takes precedence. Any reply counts as success, and "!" marks a reply other
            ' than &H6 or &H83.
            If CommTimeoutOK Then
                lblDownloadStatus.ForeColor = Color.Red
                lblDownloadStatus.Text = SelectStr(IsLang(), 14)
                PlayWave(WAVEINDEX_CHORD)
            ElseIf CommReceiveOK Or RxData > 0 Then
                lblDownloadStatus.ForeColor = Color.Blue
                If RxData = &H6 Or RxData = &H83 Then
                    lblDownloadStatus.Text = SelectStr(IsLang(), 15)
                Else
                    lblDownloadStatus.Text = SelectStr(IsLang(), 15) & "!"
                End If
                PlayWave(WAVEINDEX_START)
            End If


        Catch ex As Exception
            ' On any failure the port is closed and both buttons are re-enabled so the user can
            ' retry.
            If sp.IsOpen Then sp.Close()
            PortError()
            btnDownload.Enabled = True
            btnClose.Enabled = True
            Exit Sub
        End Try

        btnDownload.Enabled = True
        btnClose.Enabled = True
    End Sub

    Private Sub TimeOutTimer_Tick(sender As Object, e As EventArgs) Handles TimeOutTimer.Tick
        '-- communication time out --
        CommTimeoutOK = True
        ' Stopping the timer makes the timeout fire only once per wait.
        TimeOutTimer.Enabled = False
    End Sub
    Private Sub SetCommPort()
        ' The settings are skipped while the port is open, because the port name cannot change on
        ' an open port.
        If sp.IsOpen Then Exit Sub
        '-- Initialize communication port --
        sp.PortName = PCCommPortName
        sp.BaudRate = 4800
    End Sub
    Private Sub sp_DataReceived(sender As System.Object, e As System.IO.Ports.SerialDataReceivedEventArgs) Handles sp.DataReceived
        ' Only one byte is read per event, and a later byte overwrites an earlier one.
        RxData = sp.ReadByte()
        CommReceiveOK = True
    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
