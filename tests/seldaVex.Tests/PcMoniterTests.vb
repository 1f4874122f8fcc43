' One test a job of the PC monitor, through frmPcMoniter and frmColor as the program creates them.
Public Class PcMoniterTests
    Inherits FormTest

    Private Shared ReadOnly SettingFile As String = Path.Combine(basFile.pGetPath2Galratec(), "seldaVex", "frmPcMoniter_" & Environment.UserName & "_Setting.ini")

    ''' <summary>Opens the main form; a prompt for the adapter, where several exist, is answered and its settings form closed.</summary>
    Private Shared Function OpenMain() As frmPcMoniter
        Dim frm As frmPcMoniter = Nothing
        WithDialogs(Sub() frm = OpenForm(New Global.seldaVex.My.MyApplication()), DialogResult.OK, Sub(dlg) dlg.Close())
        Return frm
    End Function

    Private Shared Sub WriteSetting(ParamArray lines() As String)
        Directory.CreateDirectory(Path.GetDirectoryName(SettingFile))
        File.WriteAllLines(SettingFile, lines)
    End Sub

    ''' <summary>Opens frmColor through the setting button and lets act work on it while it is shown.</summary>
    Private Shared Function WithSettings(ByVal frm As frmPcMoniter, ByVal act As Action(Of frmColor)) As List(Of String)
        Dim bolDone As Boolean = False
        Dim texts = WithDialogs(Sub() Raise(frm.CmdColor, "Click"), DialogResult.OK,
                                Sub(dlg)
                                    If bolDone OrElse TypeOf dlg IsNot frmColor Then Return
                                    bolDone = True
                                    act(DirectCast(dlg, frmColor))
                                End Sub)
        Assert.True(bolDone)
        Return texts
    End Function

    Private Shared Sub SetField(ByVal frm As frmPcMoniter, ByVal strName As String, ByVal value As Object)
        GetType(frmPcMoniter).GetField(strName, Hidden).SetValue(frm, value)
    End Sub


    <Fact>
    Public Sub StartShowsThePcAndItsSavedSettings()
        WriteSetting("SHOUTDOWN_NUM:10", "LOGOUT:R", "TXT_INTERVAL_MIN:45", "PUT_USB_INFO:True")
        Dim frm = OpenMain()
        Assert.Same(Global.seldaVex.My.MyProject.Forms.frmPcMoniter, frm)
        Assert.Equal("pcMoniter - " & Environment.UserName, frm.Text)
        Assert.Equal(Environment.MachineName, frm.lblCompName.Text)
        Assert.Equal(Environment.UserName, frm.lblUserName.Text)
        Assert.Equal(basSystemInfo.pGetIpAddress(basPcMoniter.pNicNameSelect), frm.lblIpAddress.Text)
        Assert.Equal(basComm.pGetOSVersionEX(), frm.lblOSversion.Text)
        Assert.NotEqual("", frm.lblTime.Text)
        Assert.EndsWith(" MB", frm.lblMemory.Text)
        Assert.EndsWith(" MB", frm.lblMemoryFree.Text)
        Assert.NotEqual("", frm.lblSwapSize.Text)
        Assert.Contains(frm.Controls.OfType(Of Label), Function(l) "ADD".Equals(l.Tag) AndAlso l.Text.EndsWith(" GB"))
        Assert.NotNull(frm.PicG.Image)
        Assert.Equal({"10", "R", "45"}, {frm.CmdLogOutTime.Text, frm.CmdLogOut.Text, frm.txtLogIntervalMin.Text})
        Assert.True(frm.chkUSB.Checked)
    End Sub

    <Theory>
    <InlineData("TXT_INTERVAL_MIN:0", "60", "99")>
    <InlineData("TXT_INTERVAL_MIN:181", "180", "99")>
    <InlineData("TXT_DEL_NUM:0", "5", "99")>
    <InlineData("TXT_DEL_NUM:101", "5", "99")>
    <InlineData("TXT_DEL_NUM:30", "5", "30")>
    Public Sub SavedIntervalAndDaysAreKeptInRange(ByVal strLine As String, ByVal strInterval As String, ByVal strDays As String)
        WriteSetting(strLine)
        Dim frm = OpenMain()
        Assert.Equal({strInterval, strDays}, {frm.txtLogIntervalMin.Text, frm.txtDelNumDay.Text})
    End Sub

    <Fact>
    Public Sub DueTimerTickCollectsAgain()
        Dim frm = OpenMain()
        frm.lblCompName.Text = ""
        frm.lblTime.Text = ""
        Dim lblDrives = frm.Controls.OfType(Of Label).Where(Function(l) "ADD".Equals(l.Tag)).ToArray
        SetField(frm, "mdatNextPcInfo", Now.AddMinutes(-1))
        Raise(frm.objTimer, "Tick")
        Assert.Equal(Environment.MachineName, frm.lblCompName.Text)
        Assert.NotEqual("", frm.lblTime.Text)
        ' The drive rows are made anew, each once; the old labels are let go.
        Assert.Equal(lblDrives.Length, frm.Controls.OfType(Of Label).Count(Function(l) "ADD".Equals(l.Tag)))
        Assert.All(lblDrives, Sub(l) Assert.True(l.IsDisposed))
        Dim datNext As Date = GetType(frmPcMoniter).GetField("mdatNextPcInfo", Hidden).GetValue(frm)
        Assert.InRange(datNext, Now.AddMinutes(4.9), Now.AddMinutes(5.1))
    End Sub

    <Fact>
    Public Sub ComputerNameRefreshesRaisesAndDragsTheWindow()
        Dim frm = OpenMain()
        frm.lblCompName.Text = ""
        Raise(frm.lblCompName, "DoubleClick")
        Assert.Equal(Environment.MachineName, frm.lblCompName.Text)

        Raise(frm.lblCompName, "Click")
        Assert.Equal(30000, frm.objTimer.Interval)

        Dim intLeft = frm.Left
        Dim intTop = frm.Top
        Raise(frm.lblCompName, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
        Raise(frm.lblCompName, "MouseMove", New MouseEventArgs(MouseButtons.Left, 0, 25, 17, 0))
        Assert.Equal({intLeft + 15, intTop + 7}, {frm.Left, frm.Top})
    End Sub

    <Fact>
    Public Sub SettingsUpdateTheMainWindowWhichSavesThem()
        Dim frm = OpenMain()
        Dim strNic = basPcMoniter.pNicNames(0)
        WithSettings(frm, Sub(dlg)
                              dlg.CmbNic.Text = strNic
                              dlg.optReboot.Checked = True
                              Raise(dlg.Cmd185, "Click")
                              dlg.ChkLog.Checked = True
                              dlg.txtMonthNum.Text = "6"
                              dlg.txtLogIntervalMin.Text = "30"
                              Raise(dlg.CmdUpDate, "Click")
                          End Sub)
        Assert.Equal({"185", "R", strNic, "6", "30"}, {frm.CmdLogOutTime.Text, frm.CmdLogOut.Text, frm.lblNicName.Text, frm.txtMonthNum.Text, frm.txtLogIntervalMin.Text})
        Assert.True(frm.ChkLogFile.Checked)
        Assert.Equal(basSystemInfo.pGetIpAddress(strNic), frm.lblIpAddress.Text)
        Dim saved = File.ReadAllLines(SettingFile)
        Assert.Contains("SHOUTDOWN_NUM:185", saved)
        Assert.Contains("LOGOUT:R", saved)
        Assert.Contains("NIC_NAME:" & strNic, saved)
        Assert.Contains("CHK_FILE_LOG:True", saved)

        WithSettings(frm, Sub(dlg)
                              dlg.TxtNum.Text = "20"
                              Raise(dlg.CmdUpDate, "Click")
                          End Sub)
        Assert.Equal({"20", "6"}, {frm.CmdLogOutTime.Text, frm.txtMonthNum.Text})
        Assert.Contains("FILE_LOG_MONTHNUM:6", File.ReadAllLines(SettingFile))
    End Sub

    <Fact>
    Public Sub SettingsRefuseAnEmptyAdapter()
        Dim frm = OpenMain()
        Dim texts = WithSettings(frm, Sub(dlg)
                                          dlg.CmbNic.SelectedIndex = -1
                                          dlg.TxtNum.Text = "7"
                                          Raise(dlg.CmdUpDate, "Click")
                                          Assert.True(dlg.Visible)
                                          dlg.Close()
                                      End Sub)
        Assert.Contains("NICを選択してください.", texts)
        Assert.NotEqual("7", frm.CmdLogOutTime.Text)
    End Sub

    <Fact>
    Public Sub ColourSwatchIsSavedAndTaken()
        Dim frm = OpenMain()
        Dim picked As Label = Nothing
        WithSettings(frm, Sub(dlg)
                              picked = dlg.Label103
                              Raise(picked, "DoubleClick")
                          End Sub)
        Dim saved = File.ReadAllLines(Path.Combine(basFile.pGetPath2Galratec(), "seldaVex", "color_Setting_" & Environment.UserName & ".ini"))
        Assert.Contains("BackColor:" & ColorTranslator.ToOle(picked.BackColor), saved)
        Assert.Equal(picked.BackColor.ToArgb(), frm.lblCompName.BackColor.ToArgb())
        Assert.Equal(picked.ForeColor.ToArgb(), frm.lblCompName.ForeColor.ToArgb())
    End Sub

    ''' <summary>A real SMTP server from Debian's packages on 127.0.0.1, printing each mail it gets.</summary>
    Private NotInheritable Class SmtpServer
        Implements IDisposable
        Public ReadOnly Port As Integer = 20000 + New Random().Next(10000)
        Private ReadOnly mProcess As Process
        Private ReadOnly mOutput As New Text.StringBuilder

        Public Sub New()
            Dim psi As New ProcessStartInfo("/usr/bin/python3", "-u -m aiosmtpd -n -l 127.0.0.1:" & Port) With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8}
            mProcess = Process.Start(psi)
            AddHandler mProcess.OutputDataReceived, Sub(o, e)
                                                        SyncLock mOutput
                                                            mOutput.AppendLine(e.Data)
                                                        End SyncLock
                                                    End Sub
            mProcess.BeginOutputReadLine()
            For i As Integer = 1 To 100
                Try
                    Using client As New Net.Sockets.TcpClient("127.0.0.1", Port)
                        Exit For
                    End Using
                Catch ex As Net.Sockets.SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Next
        End Sub

        ''' <summary>What the server printed, once it holds the text or after a wait.</summary>
        Public Function Received(ByVal strWait As String) As String
            For i As Integer = 1 To 100
                SyncLock mOutput
                    If mOutput.ToString().Contains(strWait) Then Exit For
                End SyncLock
                Threading.Thread.Sleep(50)
            Next
            SyncLock mOutput
                Return mOutput.ToString()
            End SyncLock
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mProcess.Kill()
            mProcess.WaitForExit()
        End Sub
    End Class

    Private Shared Sub FillMail(ByVal dlg As frmColor, ByVal intPort As Integer)
        dlg.chkLogMailSend.Checked = True
        dlg.TxtSMTPAddr.Text = "127.0.0.1"
        dlg.TxtSMTPUser.Text = "monitor"
        dlg.TxtSMTPPass.Text = "pass word"
        dlg.ChkSMTPSSL.Checked = False
        dlg.TxtSMTPPort.Text = intPort.ToString()
        dlg.TxtSendMailAddr.Text = "admin@example.test"
        dlg.TxtFromMailAddr.Text = "pc@example.test"
    End Sub

    <Theory>
    <InlineData("TxtSMTPAddr", "SMTP.メールアドレスが未設定です.")>
    <InlineData("TxtSMTPUser", "SMTP.ユーザーが未設定です.")>
    <InlineData("TxtSMTPPass", "SMTP.パスワードが未設定です.")>
    <InlineData("TxtSMTPPort", "SSL.SMTP Port番号が未設定です.")>
    <InlineData("TxtSendMailAddr", "送信先メールアドレスが未設定です.")>
    <InlineData("TxtFromMailAddr", "送信元メールアドレスが未設定です.")>
    Public Sub MailTestNamesTheFirstEmptyField(ByVal strField As String, ByVal strMsg As String)
        Dim frm = OpenMain()
        Dim texts = WithSettings(frm, Sub(dlg)
                                          FillMail(dlg, 25)
                                          dlg.ChkSMTPSSL.Checked = True
                                          DirectCast(GetType(frmColor).GetProperty(strField, Hidden).GetValue(dlg), TextBox).Text = ""
                                          Raise(dlg.CmdSendTest, "Click")
                                          Assert.False(dlg.lblSendOK.Visible)
                                          dlg.Close()
                                      End Sub)
        Assert.Equal({strMsg}, texts)
        Assert.False(File.Exists(Path.Combine(pGetFolderAppSetting(), "mailSetting.ini")))
    End Sub

    <Fact>
    Public Sub MailTestSendsAndSavesTheSettingWhichLoadsBack()
        Dim frm = OpenMain()
        Using server As New SmtpServer()
            WithSettings(frm, Sub(dlg)
                                  FillMail(dlg, server.Port)
                                  Raise(dlg.CmdSendTest, "Click")
                                  Assert.True(dlg.lblSendOK.Visible)
                                  dlg.Close()
                              End Sub)
            Dim strMail = server.Received("admin@example.test")
            Assert.Contains("From: pc@example.test", strMail)
            Assert.Contains("To: admin@example.test", strMail)
        End Using
        Dim saved = File.ReadAllLines(Path.Combine(pGetFolderAppSetting(), "mailSetting.ini"), Text.Encoding.GetEncoding("Shift-JIS"))
        Assert.Contains("CHK_SENDMAILOK:True", saved)
        Assert.Contains("SMTP_PASS:" & Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("pass word")), saved)
        WithSettings(frm, Sub(dlg)
                              Assert.Equal({"127.0.0.1", "monitor", "pass word", "admin@example.test"}, {dlg.TxtSMTPAddr.Text, dlg.TxtSMTPUser.Text, dlg.TxtSMTPPass.Text, dlg.TxtSendMailAddr.Text})
                              Assert.True(dlg.lblSendOK.Visible)
                              dlg.Close()
                          End Sub)
    End Sub

    Private Shared Function LogFolder() As String
        Return Path.Combine(basFile.pGetAppPath(), "log" & basComm.pGetComputerName())
    End Function

    Private Shared Function LogFiles() As String()
        Return Directory.GetFiles(Path.Combine(LogFolder(), Now.ToString("yyyyMM")), "logPcMonitor_" & basComm.pGetComputerName() & "_*.csv")
    End Function

    Private Shared Sub TickWithLogDue(ByVal frm As frmPcMoniter)
        SetField(frm, "mdatNextPcInfo", Now.AddMinutes(5))
        SetField(frm, "mdatNextPutLog", Now.AddMinutes(-1))
        Raise(frm.objTimer, "Tick")
    End Sub

    <Fact>
    Public Sub DueLogWritesTheMemoryBlockAndDropsOldMonthsOnceADay()
        WriteSetting("CHK_FILE_LOG:True", "FILE_LOG_MONTHNUM:12")
        Directory.CreateDirectory(Path.Combine(LogFolder(), "200001"))
        Directory.CreateDirectory(Path.Combine(LogFolder(), Now.AddMonths(-11).ToString("yyyyMM")))
        Dim frm = OpenMain()
        TickWithLogDue(frm)
        Dim lines = File.ReadAllLines(LogFiles().Single(), Text.Encoding.GetEncoding("Shift-JIS"))
        Assert.Equal("#MEMORY_INFO START", lines(0))
        Assert.Equal(basComm.pGetComputerName(), lines(2).Split(ControlChars.Tab)(0))
        Assert.Equal(8, lines(2).Split(ControlChars.Tab).Length)
        Assert.DoesNotContain("#DISK_INFO START", lines)
        Assert.False(Directory.Exists(Path.Combine(LogFolder(), "200001")))
        Assert.True(Directory.Exists(Path.Combine(LogFolder(), Now.AddMonths(-11).ToString("yyyyMM"))))
        Assert.Equal(Now.ToString("yyyy/MM/dd"), frm.lblPrevDelDay.Text)

        Directory.CreateDirectory(Path.Combine(LogFolder(), "200002"))
        Threading.Thread.Sleep(1000)
        TickWithLogDue(frm)
        Assert.True(Directory.Exists(Path.Combine(LogFolder(), "200002")))

        ' A log that cannot be written leaves the monitoring running.
        Directory.Delete(Path.Combine(LogFolder(), Now.ToString("yyyyMM")), True)
        File.WriteAllText(Path.Combine(LogFolder(), Now.ToString("yyyyMM")), "")
        TickWithLogDue(frm)
        frm.lblCompName.Text = ""
        SetField(frm, "mdatNextPcInfo", Now.AddMinutes(-1))
        Raise(frm.objTimer, "Tick")
        Assert.Equal(Environment.MachineName, frm.lblCompName.Text)
    End Sub

    <Fact>
    Public Sub DueLogWithMailingAddsTheDisksAndSendsTheFile()
        Using server As New SmtpServer()
            Dim inf As New basComm.pinfMail With {.bolSendOK = True, .SMTPServer = "127.0.0.1", .SMTPUser = "monitor", .SMTPPass = "pw",
                                                  .SMTPPort = server.Port, .Mailto = "admin@example.test", .Mailfrom = "pc@example.test"}
            basPcMoniter.pGetSaveMailInfo(False, inf)
            WriteSetting("CHK_FILE_LOG:True", "CHK_LOG_SEND_MAIL:True")
            Dim frm = OpenMain()
            TickWithLogDue(frm)
            Dim strFile = LogFiles().Single()
            Assert.Contains("#DISK_INFO START", File.ReadAllLines(strFile, Text.Encoding.GetEncoding("Shift-JIS")))
            Dim strMail = server.Received(Path.GetFileName(strFile))
            Assert.Contains("To: admin@example.test", strMail)
            Assert.Contains(Path.GetFileName(strFile), strMail)
        End Using
    End Sub

    Private Shared Function RunValue() As Object
        ' The value is named after the program's product, seldaVex.
        Return Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run").GetValue("seldaVex")
    End Function

    <Fact>
    Public Sub AutostartIsSetReadBackAndRemoved()
        Dim frm = OpenMain()
        Assert.Equal("SetStartUp", frm.CmdStartUp.Text)
        Raise(frm.CmdStartUp, "Click")
        Assert.Equal(Application.ExecutablePath, RunValue())
        Assert.Equal("UnStartUp", frm.CmdStartUp.Text)
        frm.Close()
        Settle()
        frm = OpenMain()
        Assert.Equal("UnStartUp", frm.CmdStartUp.Text)
        Assert.Equal({"自動起動を解除します."}, WithDialogs(Sub() Raise(frm.CmdStartUp, "Click"), DialogResult.Yes))
        Assert.Null(RunValue())
        Assert.Equal("SetStartUp", frm.CmdStartUp.Text)
    End Sub

    Private Shared ReadOnly ShutdownBat As String = Path.Combine(Path.GetTempPath(), "runshutdown.bat")

    <Theory>
    <InlineData("S", "shutdown -s -t 10")>
    <InlineData("R", "shutdown -r -t 10")>
    Public Sub ShutdownNowWritesTheBatch(ByVal strMode As String, ByVal strLine As String)
        File.Delete(ShutdownBat)
        Dim frm = OpenMain()
        frm.CmdLogOut.Text = strMode
        WithDialogs(Sub() Raise(frm.CmdLogOut, "Click"), DialogResult.Yes)
        Assert.Equal({strLine}, File.ReadAllLines(ShutdownBat))
    End Sub

    <Fact>
    Public Sub ShutdownInMinutesCountsDownAndCancels()
        File.Delete(ShutdownBat)
        Dim frm = OpenMain()
        frm.CmdLogOut.Text = "S"
        frm.CmdLogOutTime.Text = "5"
        Dim datTarget = Now.AddMinutes(5)
        Assert.Equal({"5分後、シャットダウン(電源Off)します."}, WithDialogs(Sub() Raise(frm.CmdLogOutTime, "Click"), DialogResult.Yes))
        Assert.True(frm.PanShoutDown.Visible)
        Assert.InRange(TimeSpan.Parse(frm.lblTimeShoutDownDisp.Text), datTarget.TimeOfDay.Add(TimeSpan.FromSeconds(-2)), datTarget.TimeOfDay.Add(TimeSpan.FromSeconds(2)))
        Raise(frm.objTimer, "Tick")
        Assert.InRange(CInt(frm.lblTimeLast.Text.Replace("秒後", "")), 295, 300)
        Raise(frm.CmdCancel, "Click")
        Assert.False(frm.PanShoutDown.Visible)
        Assert.False(File.Exists(ShutdownBat))
    End Sub

    <Fact>
    Public Sub DueShutdownWritesTheBatch()
        File.Delete(ShutdownBat)
        Dim frm = OpenMain()
        frm.CmdLogOut.Text = "R"
        frm.lblTimeShoutDown.Text = CStr(Now.AddSeconds(-1))
        frm.PanShoutDown.Visible = True
        WithDialogs(Sub() Raise(frm.objTimer, "Tick"), DialogResult.OK)
        Assert.Equal({"shutdown -r -t 10"}, File.ReadAllLines(ShutdownBat))
    End Sub

    <Fact>
    Public Sub InstalledUpdatesGoToTheClipboard()
        Dim strList = Path.Combine(TestDir, "updates.txt")
        File.WriteAllLines(strList, {"Update A" & vbTab & "111, 222", "Update B" & vbTab & "333"})
        Environment.SetEnvironmentVariable("WUAPI_UPDATES", strList)
        Try
            Dim frm = OpenMain()
            Raise(frm.CmdGetAppList, "Click")
            Assert.Equal(String.Join(Environment.NewLine, "[Update A]", "[Update B]", "", "111", "222", "333", ""), Clipboard.GetText())
        Finally
            Environment.SetEnvironmentVariable("WUAPI_UPDATES", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub WindowsToolsAreStarted()
        Dim frm = OpenMain()
        Raise(frm.CmdTask, "Click")
        Raise(frm.CmdControl, "Click")
        Raise(frm.lblACPU, "DoubleClick")
        Raise(frm.lblOSversion, "DoubleClick")
        Raise(frm.cmdLock, "Click")
        Assert.Equal("taskmgr.exe", WaitForCall("taskmgr.exe"))
        Assert.Equal("control", WaitForCall("control"))
        Assert.Equal("msinfo32.exe", WaitForCall("msinfo32.exe"))
        Assert.Equal("winver.exe", WaitForCall("winver.exe"))
        Assert.Equal("cmd.exe /c rundll32.exe user32.dll,LockWorkStation", WaitForCall("cmd.exe"))
    End Sub

    <Fact>
    Public Sub IpLabelClickSendsNumLock()
        Dim frm = OpenMain()
        frm.lblIpAddress.BackColor = Color.Green
        Dim bolNum = Control.IsKeyLocked(Keys.NumLock)
        Raise(frm.lblIpAddress, "Click")
        Assert.Contains("SendKeys {NUMLOCK}", StubCalls())
        Assert.Equal(If(bolNum, Color.LightBlue, frm.lblUserName.BackColor), frm.lblIpAddress.BackColor)
    End Sub

    <Theory>
    <InlineData("CmdHyperOff", "HyperVOn.bat", "off")>
    <InlineData("CmdHyperOn", "HyperVOff.bat", "auto")>
    Public Sub HyperVButtonsWriteTheirBatchBesideTheExe(ByVal strButton As String, ByVal strBat As String, ByVal strValue As String)
        Dim strFile = Path.Combine(Path.GetDirectoryName(GetType(frmPcMoniter).Assembly.Location), strBat)
        File.Delete(strFile)
        Dim frm = OpenMain()
        Dim texts = WithDialogs(Sub() Raise(GetType(frmPcMoniter).GetProperty(strButton, Hidden).GetValue(frm), "Click"), DialogResult.Yes)
        Assert.StartsWith("HyperV", texts(0))
        Assert.Equal({"@echo on", "C:\Windows\System32\bcdedit.exe /set hypervisorlaunchtype " & strValue},
                     File.ReadAllLines(strFile))
    End Sub

    <Fact>
    Public Sub EndClosesAndSavesForTheNextStart()
        Dim frm = OpenMain()
        frm.Left = 40
        frm.Top = 50
        frm.CmdLogOutTime.Text = "10"
        Assert.Equal({"終了します."}, WithDialogs(Sub() Raise(frm.CmdEnd, "Click"), DialogResult.Yes))
        Assert.True(frm.IsDisposed)
        Assert.Contains("SHOUTDOWN_NUM:10", File.ReadAllLines(SettingFile))
        Dim again = OpenMain()
        Assert.Equal({40, 50}, {again.Left, again.Top})
    End Sub
End Class
