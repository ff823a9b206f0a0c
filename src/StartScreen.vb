Imports System.Net
Imports System.IO
Imports System.Text

Public NotInheritable Class StartScreen

    ''' <summary>
    ''' Only the exact label text "English version" selects English; any other text, including an
    ''' empty label, selects the Korean messages.
    ''' </summary>
    Private Function LanguageIsKorean() As Boolean

        If (lblLang.Text = "English version") Then
            Return False
        Else
            Return True
        End If

    End Function

    Private Sub StartScreen_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Width = 600
        Me.Height = 450

        lbl1.Left = 353
        lbl1.Top = 344
        lbl2.Left = 374
        lbl2.Top = 366

        lbl3.Left = 273
        lbl3.Top = 158

        lblLang.Left = 273
        lblLang.Top = 188

        Copyright.Left = 274
        Copyright.Top = 218
        Version.Left = 358
        Version.Top = 158

        lblMsg.Left = 353
        lblMsg.Top = 406

        pb.Left = 354
        pb.Top = 424
        pb.Width = 217

        Version.Text = My.Application.Info.Version.ToString
        Copyright.Text = My.Application.Info.Copyright

        ' The update check runs on the timer tick rather than here, so Load can return and the
        ' splash form can be shown before the network work starts.
        NetTimer.Enabled = True

    End Sub

    Dim DownloadFile = "http://updates.example/lorrirel-update.txt"
    ''' <summary>
    ''' Filled by GetUpdateTxt with the raw descriptor text, then written to disk and parsed by
    ''' UpdateAnalysis.
    ''' </summary>
    Dim DownUpdateTxt As String = ""
    ''' <summary>
    ''' Set by GetUpdateTxt when the descriptor cannot be fetched; ProcessUpdate reads it to skip
    ''' the analysis step.
    ''' </summary>
    Dim NetError As Boolean = False
    ''' <summary>
    ''' Set when the descriptor's Program Name does not match, which stops UpdateAnalysis early.
    ''' </summary>
    Dim AnalysisError As Boolean = False

    ''' <summary>
    ''' Any error while opening or reading the descriptor jumps to NetErr, which hides the progress
    ''' bar, shows the start message for half a second and flags NetError.
    ''' </summary>
    Private Sub GetUpdateTxt()
        On Error GoTo NetErr

        Dim wc As New WebClient
        Dim str As Stream = wc.OpenRead(DownloadFile)

        ' Encoding.Default is the same encoding used when UpdateAnalysis writes this text back to
        ' the ini file, so the characters survive the round trip.
        Dim stReader As New StreamReader(str, Encoding.Default)
        DownUpdateTxt = stReader.ReadToEnd()

        stReader.Close()
        stReader.Dispose()

        str.Close()
        str.Dispose()

        Exit Sub
NetErr:
        pb.Visible = False
        lblMsg.Text = IIf(LanguageIsKorean(), "프로그램을 시작합니다.", "Start program.")
        Threading.Thread.Sleep(500)
        NetError = True
    End Sub

    ''' <summary>
    ''' Fetches the descriptor, applies it, and then sets ProgramStart; it is set on the failure
    ''' path too, so a network problem never blocks startup.
    ''' </summary>
    Private Sub ProcessUpdate()

        GetUpdateTxt()

        If NetError = True Then
            ModuleLorriRel.ProgramStart = True
            Return
        End If

        UpdateAnalysis()

        pb.Visible = False
        lblMsg.Text = IIf(LanguageIsKorean(), "프로그램을 시작합니다.", "Start program.")
        Threading.Thread.Sleep(500)
        ModuleLorriRel.ProgramStart = True

    End Sub

    Private Sub UpdateAnalysis()

        ' Any failure ends the update with a message; a section's mark is written only once all its
        ' files have arrived, so a failed section is tried again at the next start.
        On Error GoTo UpdateErr

        Dim Buf As String

        ' The downloaded text is saved next to the executable, overwriting any earlier copy,
        ' because ClassINI reads its values from a file path.
        Dim LocalPath As String = Application.StartupPath & "\lorrirel-update.ini"
        Dim FileWriter As New StreamWriter(LocalPath, False, Encoding.Default)
        FileWriter.Write(DownUpdateTxt)
        FileWriter.Close()
        FileWriter.Dispose()

        Dim ini As New ClassINI
        Dim Section As String
        Dim Value As String
        Dim Fcopy As Integer
        Dim SectionDir As String
        Dim LocalUpdateVal As String
        Dim UpdateVal As String
        Dim UpdateTxt As String
        Dim strUrl As String
        Dim NewVersion As System.Version = Nothing

        ini.SetFile(LocalPath)
        Section = "Program"
        Value = Trim(ini.GetString(Section, "Name", ""))

        ' The trimmed Name must match exactly; any other value stops both the version prompt and
        ' the file updates.
        If Not Value = "ALLERIO-CARD" Then
            AnalysisError = True
            Exit Sub
        End If

        Value = Trim(ini.GetString(Section, "Version", ""))
        If System.Version.TryParse(Value, NewVersion) AndAlso NewVersion > My.Application.Info.Version Then

            Buf = IIf(LanguageIsKorean(), "AlleRio-Card의 새 버젼이 있습니다.", "There is a new version of AlleRio-Card.") + vbNewLine + vbNewLine
            Buf = Buf + IIf(LanguageIsKorean(), " * 현재 버젼 : v", " * Current version : v") + My.Application.Info.Version.ToString + vbNewLine
            Buf = Buf + IIf(LanguageIsKorean(), " * 새 버젼 : v", " * New version : v") + Value + vbNewLine + vbNewLine
            Buf = Buf + IIf(LanguageIsKorean(), "새 버젼을 다운로드 받아 설치하시겠습니까 ?", "Do you want to download and install the new version ?")

            If MsgBox(Buf, MsgBoxStyle.Information + MsgBoxStyle.YesNo, IIf(LanguageIsKorean(), "다운로드 확인", "Verify downloading")) = MsgBoxResult.Yes Then
                Value = Trim(ini.GetString(Section, "ZipFile", ""))
                ' ZipFile values shorter than five characters are treated as absent, so no save
                ' dialog is shown.
                If Value.Length >= 5 Then

                    Dim UpZipFileName As String
                    UpZipFileName = StripWeb(Value)

                    sfd.FileName = UpZipFileName
                    sfd.DefaultExt = "zip"
                    sfd.Filter = IIf(LanguageIsKorean(), "ZIP 압축 파일 (*.zip)|*.zip|모든 파일 (*.*)|*.*", "ZIP Compressed files (*.zip)|*.zip|All files (*.*)|*.*")

                    sfd.Title = IIf(LanguageIsKorean(), "AlleRio-Card 다운로드", "AlleRio-Card Download")
                    sfd.OverwritePrompt = True
                    ' Cancelling clears FileName, so the empty-name check below skips the
                    ' download.
                    If sfd.ShowDialog() <> DialogResult.OK Then
                        sfd.FileName = ""
                    End If
                    If Not sfd.FileName = "" Then

                        Dim Buffer() As Byte = New Byte((1024) - 1) {}
                        Dim WebRequ As WebRequest = WebRequest.Create(Value)
                        Dim Response As WebResponse = WebRequ.GetResponse()
                        Dim WebInput As System.IO.Stream = Response.GetResponseStream()
                        Dim Readbyte As Integer
                        lblMsg.Text = IIf(LanguageIsKorean(), "다운로드 중...", "Downloading...")

                        ' ContentLength is -1 when the size is unknown, so Max clamps it to 0 and
                        ' the bar stays empty. Lengths above Integer.MaxValue make CInt fail,
                        ' which jumps to UpdateErr.
                        pb.Maximum = Math.Max(0, CInt(Response.ContentLength))
                        pb.Style = ProgressBarStyle.Continuous
                        pb.Value = 0

                        Dim Readsize As Integer = 0
                        Dim WebOutput As System.IO.Stream = File.Create(sfd.FileName)

                        Do
                            Readbyte = WebInput.Read(Buffer, 0, 1024)

                            If Readbyte <= 0 Then
                                Exit Do
                            End If

                            WebOutput.Write(Buffer, 0, Readbyte)
                            Readsize = Readsize + Readbyte

                            ' Only values below Maximum are assigned, which keeps Value within the
                            ' bar's allowed range even if more bytes arrive than announced.
                            If Readsize < pb.Maximum Then
                                pb.Value = Readsize
                            End If

                            ' The copy loop runs on the UI thread, so DoEvents lets the form
                            ' repaint the progress bar and message between chunks.
                            Application.DoEvents()
                        Loop

                        WebInput.Close()
                        WebOutput.Close()

                        Buf = IIf(LanguageIsKorean(), "새 버젼의 다운로드를 완료하였습니다 !", "Download a new version of the program has been completed !") + vbNewLine
                        Buf = Buf + IIf(LanguageIsKorean(), "지금 AlleRio-Card 프로그램을 종료하고,", "AlleRio-Card program has finished executing,") + vbNewLine
                        Buf = Buf + IIf(LanguageIsKorean(), "ZIP 압축 파일을 푼 후, 직접 새로 설치하시기 바랍니다.", "newly installed directly after unpack the compressed ZIP file.")
                        MsgBox(Buf, MsgBoxStyle.Information, IIf(LanguageIsKorean(), "다운로드 완료", "Download complete !"))
                    End If
                End If
            End If

        End If

        lblMsg.Text = IIf(LanguageIsKorean(), "파일 업데이트 확인 중...", "Checking for updates of files...")

        pb.Maximum = 100
        pb.Style = ProgressBarStyle.Marquee

        ' The [Section] block lists section names under keys Section1 to Section100. For example,
        ' Section1=Fonts makes [Fonts] the next section read. The first empty key ends the whole
        ' method, so names after a gap are never processed.
        For i = 1 To 100

            Section = "Section"
            Value = Trim(ini.GetString(Section, "Section" & Trim(i.ToString), ""))

            If Value = "" Then
                Exit Sub
            End If

            Section = Value
            Value = Trim(ini.GetString(Section, "Update", ""))
            UpdateVal = Value

            ' An empty Update value skips the section. Otherwise the value is the tag compared
            ' against the local update.txt marker.
            If Not Value = "" Then
                Value = Trim(ini.GetString(Section, "Directory", ""))
                SectionDir = Application.StartupPath & "\" & Value

                ' The Directory must be non-empty and resolve inside the startup folder, so a
                ' value such as "..\other" is skipped.
                If Not Value = "" AndAlso IsInsideFolder(Application.StartupPath, SectionDir) Then

                    strUrl = Trim(ini.GetString(Section, "Url", ""))

                    Dim UpdateCheck As Boolean = False
                    UpdateTxt = SectionDir & "\update.txt"

                    ' Dir returns an empty string when the marker file is missing; a section with
                    ' no marker is always updated.
                    If Dir(UpdateTxt) <> "" Then

                        Dim SourceFile As New StreamReader(UpdateTxt)
                        LocalUpdateVal = Trim(SourceFile.ReadLine())
                        SourceFile.Close()
                        SourceFile.Dispose()

                        ' This is a string comparison, not a numeric one. For example, "b2" > "b1"
                        ' triggers an update, while an equal tag only shows the checking message.
                        If UpdateVal > LocalUpdateVal Then
                            UpdateCheck = True
                        Else
                            lblMsg.Text = IIf(LanguageIsKorean(), "업데이트 확인...", "Checking for updates...")
                        End If

                    Else
                        UpdateCheck = True

                    End If

                    If UpdateCheck = True Then

                        ' Files are listed as File1 to File1000 and the first empty key ends the
                        ' list. Each URL is Url plus the name with no separator inserted, so Url
                        ' must already end with one.
                        For Fcopy = 1 To 1000

                            Value = Trim((ini.GetString(Section, "File" & Trim(Fcopy.ToString), "")))

                            If Value = "" Then
                                Exit For
                            End If

                            Dim Buffer() As Byte = New Byte((1024) - 1) {}
                            Dim urlFile As String = strUrl & Value
                            Dim saveFile As String = SectionDir & "\" & Value
                            ' A file name that would land outside the section folder is skipped,
                            ' and the remaining files still download.
                            If Not IsInsideFolder(SectionDir, saveFile) Then
                                Continue For
                            End If
                            Dim WebRequ As WebRequest = WebRequest.Create(urlFile)
                            Dim Response As WebResponse = WebRequ.GetResponse()
                            Dim WebInput As System.IO.Stream = Response.GetResponseStream()
                            Dim Readbyte As Integer

                            ' A zero-length response writes nothing and leaves any existing local
                            ' file untouched. An unknown length of -1 still downloads, with a bar
                            ' maximum of 0.
                            If Response.ContentLength <> 0 Then
                                lblMsg.Text = Value + IIf(LanguageIsKorean(), " 다운로드 중...", " downloading...")

                                pb.Maximum = Math.Max(0, CInt(Response.ContentLength))
                                pb.Style = ProgressBarStyle.Continuous
                                pb.Value = 0

                                Dim Readsize As Integer = 0
                                Dim WebOutput As System.IO.Stream = File.Create(saveFile)

                                Do
                                    Readbyte = WebInput.Read(Buffer, 0, 1024)

                                    If Readbyte <= 0 Then
                                        Exit Do
                                    End If

                                    WebOutput.Write(Buffer, 0, Readbyte)
                                    Readsize = Readsize + Readbyte

                                    If Readsize < pb.Maximum Then
                                        pb.Value = Readsize
                                    End If

                                    Application.DoEvents()
                                Loop

                                WebInput.Close()
                                WebInput.Dispose()

                                WebOutput.Close()
                                WebOutput.Dispose()

                            End If

                        Next Fcopy

                        If Dir(UpdateTxt) <> "" Then
                            File.Delete(UpdateTxt)
                        End If

                        ' The marker's content is the Update tag, which is read back as the first
                        ' line at the next start.
                        Dim FileWriter1 As New StreamWriter(UpdateTxt)
                        FileWriter1.Write(UpdateVal)
                        FileWriter1.Close()
                        FileWriter1.Dispose()

                    End If
                End If
            End If
        Next i

        Exit Sub
UpdateErr:
        ' After the message, control returns to ProcessUpdate, which still marks the program as
        ' started.
        MsgBox(IIf(LanguageIsKorean(), "업데이트 중 오류가 발생했습니다.", "An error occurred during the update.") + vbNewLine + Err.Description, MsgBoxStyle.Critical, IIf(LanguageIsKorean(), "업데이트 오류", "Update error"))
    End Sub

    ''' <summary>
    ''' Both paths are made absolute and given one trailing separator before the prefix test. The
    ''' base folder itself therefore counts as inside, while a sibling such as "C:\app2" is rejected
    ''' against "C:\app". Paths that GetFullPath cannot resolve return False.
    ''' </summary>
    Private Function IsInsideFolder(baseDir As String, target As String) As Boolean
        Try
            Dim seps() As Char = {Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar}
            Dim basePath As String = Path.GetFullPath(baseDir).TrimEnd(seps) & Path.DirectorySeparatorChar
            Dim fullPath As String = Path.GetFullPath(target).TrimEnd(seps) & Path.DirectorySeparatorChar
            Return fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
        Catch
            Return False
        End Try
    End Function

    Private Sub NetTimer_Tick(sender As Object, e As EventArgs) Handles NetTimer.Tick
        ' The timer is disabled before the work starts, so the update runs once even though the
        ' tick handler blocks for the whole download.
        NetTimer.Enabled = False
        ProcessUpdate()
    End Sub

End Class
