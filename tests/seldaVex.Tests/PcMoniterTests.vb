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

    Private Function WaitForCall(ByVal strProgram As String) As String
        For i As Integer = 1 To 100
            Dim strLine = StubCalls().FirstOrDefault(Function(l) l.StartsWith(strProgram & " ") OrElse l = strProgram)
            If strLine IsNot Nothing Then Return strLine
            Threading.Thread.Sleep(50)
        Next
        Return Nothing
    End Function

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

    <Fact>
    Public Sub DueTimerTickCollectsAgain()
        Dim frm = OpenMain()
        frm.lblCompName.Text = ""
        frm.lblTime.Text = ""
        SetField(frm, "mdatNextPcInfo", Now.AddMinutes(-1))
        Raise(frm.objTimer, "Tick")
        Assert.Equal(Environment.MachineName, frm.lblCompName.Text)
        Assert.NotEqual("", frm.lblTime.Text)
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
End Class
