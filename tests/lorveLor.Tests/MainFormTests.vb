' One test a job of the host list window, through frmMain as the program's start creates it.
Public Class MainFormTests
    Inherits FormTest

    Private Const KEY As String = "_@:@_:"

    Private Shared Function OpenMain() As frmMain
        Return OpenForm(New Global.lorveLor.My.MyApplication())
    End Function

    Private Shared Function HostFile(ByVal strHost As String) As String
        Return Path.Combine(pGetPathAppPathSetting(), strHost & "_ServerHostInfo.txt")
    End Function

    Private Shared Sub WriteHost(ByVal strHost As String, ByVal strPlace As String, ByVal strIp As String,
                                 Optional ByVal strUser As String = "", Optional ByVal strPass As String = "",
                                 Optional ByVal bolVNC As Boolean = False, Optional ByVal intW As Integer = 0, Optional ByVal intH As Integer = 0,
                                 Optional ByVal objFore As Color = Nothing, Optional ByVal objBack As Color = Nothing)
        File.WriteAllLines(HostFile(strHost), {
            "PLACE_NAME" & KEY & strPlace, "HOST_NAME" & KEY & strHost, "VNC" & KEY & bolVNC.ToString(),
            "IPADDRESS" & KEY & strIp, "USER" & KEY & strUser, "SCREEN_W" & KEY & intW, "SCREEN_H" & KEY & intH,
            "COLOR_FORE" & KEY & ColorTranslator.ToOle(If(objFore.IsEmpty, Color.Red, objFore)),
            "COLOR_BACK" & KEY & ColorTranslator.ToOle(If(objBack.IsEmpty, Color.Yellow, objBack)),
            "PASSWORD" & KEY & If(strPass = "", "", Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(strPass)))},
            Text.Encoding.GetEncoding("Shift-JIS"))
    End Sub

    Private Shared Function ReadHost(ByVal strHost As String) As Dictionary(Of String, String)
        Return File.ReadAllLines(HostFile(strHost), Text.Encoding.GetEncoding("Shift-JIS")).
            Where(Function(l) l.Contains(KEY)).
            ToDictionary(Function(l) l.Substring(0, l.IndexOf(KEY)), Function(l) l.Substring(l.IndexOf(KEY) + KEY.Length))
    End Function

    Private Shared Function Column(ByVal frm As frmMain, ByVal intCol As Integer) As String()
        Return frm.objGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(intCol).Value)).ToArray()
    End Function

    Private Shared Sub SelectRow(ByVal frm As frmMain, ByVal intRow As Integer)
        frm.objGrid.CurrentCell = frm.objGrid.Rows(intRow).Cells(1)
        Settle()
    End Sub

    Private Shared Sub Click(ByVal ctrl As Object)
        Raise(ctrl, "Click")
    End Sub


    Private Function OpenWithHosts() As frmMain
        WriteHost("SRV2", "TOKYO", "127.0.0.2", "admin", "pa ss", False, 1280, 800)
        WriteHost("SRV9", "OSAKA", "127.0.1.9", "", "", True)
        WriteHost("SRV1", "TOKYO", "127.0.0.1", "user1", "", False, 9999, 9999)
        Return OpenMain()
    End Function

    ''' <summary>Add, as the user starts a new host, with its three required fields.</summary>
    Private Shared Sub FillNew(ByVal frm As frmMain, ByVal strHost As String, ByVal strIp As String, ByVal strPlace As String)
        frm.chkEdit.Checked = True
        Click(frm.cmdAddNew)
        frm.txtHostName.Text = strHost
        frm.txtIpAddress.Text = strIp
        frm.cmbPlace.Text = strPlace
    End Sub

    Private Shared Function SaveWith(ByVal frm As frmMain) As List(Of String)
        Return WithDialogs(Sub() Click(frm.cmdSave), DialogResult.OK)
    End Function

    <Fact>
    Public Sub StartOpensTheWindowWithItsSavedSettings()
        File.WriteAllLines(Path.Combine(pGetPathAppPathSetting(), "lorveLor_frmMain.ini"), {"FILE_FULLL_VNC:/opt/VNCviewer.exe", "FONT_NAME:DejaVu Sans"})
        Dim frm = OpenMain()
        Assert.Same(Global.lorveLor.My.MyProject.Forms.frmMain, frm)
        Assert.True(frm.Visible)
        Assert.StartsWith("RDP Connect ver.", frm.Text)
        Assert.Equal("/opt/VNCviewer.exe", frm.txtVNC.Text)
        Assert.Equal("DejaVu Sans", frm.cmbFont.Text)
    End Sub

    <Fact>
    Public Sub HostFilesFillTheGridSortedByPlaceThenHost()
        Dim frm = OpenWithHosts()
        Assert.Equal({"OSAKA", "TOKYO", "TOKYO"}, Column(frm, 1))
        Assert.Equal({"SRV9", "SRV1", "SRV2"}, Column(frm, 2))
        Assert.Equal({pMSG_MARK_OK, "", ""}, Column(frm, 3))
        Assert.Equal({"127.0.1.9", "127.0.0.1", "127.0.0.2"}, Column(frm, 4))
        Assert.Equal({"", "user1", "admin"}, Column(frm, 5))
        Assert.Equal({"0", "9999", "1280"}, Column(frm, 6))
        Assert.Equal({"0", "9999", "800"}, Column(frm, 7))
        Assert.Equal({"", "", "pa ss"}, Column(frm, 9))
        Assert.Equal(Color.Red.ToArgb(), frm.objGrid(2, 0).Style.ForeColor.ToArgb())
        Assert.Equal(Color.Yellow.ToArgb(), frm.objGrid(8, 0).Style.BackColor.ToArgb())
        Assert.Equal({"OSAKA", "TOKYO"}, frm.cmbPlace.Items.Cast(Of String).ToArray())
        Assert.Equal({"-", "OSAKA", "TOKYO"}, frm.cmbPlaceWhere.Items.Cast(Of String).ToArray())
        Assert.Equal({"127.0.0", "127.0.1"}, frm.lstIp.Items.Cast(Of String).ToArray())
        Assert.Equal("SRV9", frm.txtHostName.Text)
        Assert.True(frm.chkVNC.Checked)
    End Sub

    <Fact>
    Public Sub HostFileKeysAreReadInAnyOrderAndOtherLinesIgnored()
        File.WriteAllLines(HostFile("any"), {"# SRV0", "IPADDRESS" & KEY & "127.0.0.7", "OTHER" & KEY & "1", "VNC" & KEY & "true",
                                             "HOST_NAME" & KEY & "SRV7", "PLACE_NAME:KOBE", "PLACE_NAME" & KEY & "KOBE"})
        Dim frm = OpenMain()
        Assert.Equal({"KOBE"}, Column(frm, 1))
        Assert.Equal({"SRV7"}, Column(frm, 2))
        Assert.Equal({pMSG_MARK_OK}, Column(frm, 3))
        Assert.Equal({"127.0.0.7"}, Column(frm, 4))
        Assert.Equal({"0"}, Column(frm, 6))
    End Sub

    <Fact>
    Public Sub PlaceFilterShowsThatPlaceAndSearchReloadsAll()
        Dim frm = OpenWithHosts()
        frm.cmbPlaceWhere.Text = "TOKYO"
        Click(frm.cmdSearchWhere)
        Assert.Equal({"SRV1", "SRV2"}, Column(frm, 2))
        Click(frm.cmdSearch)
        Assert.Equal(3, frm.objGrid.RowCount)
        Assert.Equal("-", frm.cmbPlaceWhere.Text)
    End Sub

    <Fact>
    Public Sub AddedHostIsSaved()
        Dim frm = OpenWithHosts()
        frm.chkEdit.Checked = True
        Click(frm.cmdAddNew)
        Assert.Equal("", frm.txtHostName.Text & frm.txtIpAddress.Text & frm.cmbPlace.Text & frm.txtUser.Text & frm.txtPassword.Text)
        frm.txtHostName.Text = "new01"
        frm.txtIpAddress.Text = "127.0.0.5"
        frm.cmbPlace.Text = "nagoya"
        frm.txtUser.Text = "me"
        frm.txtPassword.Text = "秘密"
        frm.txtRDPW.Text = "1024"
        frm.txtRDPH.Text = "768"
        Assert.Empty(SaveWith(frm))
        Dim host = ReadHost("NEW01")
        Assert.Equal("NAGOYA", host("PLACE_NAME"))
        Assert.Equal("127.0.0.5", host("IPADDRESS"))
        Assert.Equal("me", host("USER"))
        Assert.Equal("1024", host("SCREEN_W"))
        Assert.Equal(Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("秘密")), host("PASSWORD"))
        Assert.Equal(4, frm.objGrid.RowCount)
        Assert.Equal("NEW01", frm.objGrid(2, 3).Value)
        Assert.False(frm.chkEdit.Checked)
    End Sub

    <Fact>
    Public Sub RenamedHostKeepsOnlyItsLastFileWhichDeleteMovesToBackUp()
        Dim frm = OpenWithHosts()
        SelectRow(frm, 1)
        For Each strName In {"SRV1B", "SRV1C"}
            frm.chkEdit.Checked = True
            frm.txtHostName.Text = strName
            Assert.Empty(SaveWith(frm))
        Next
        Assert.Equal({"SRV1C", "SRV2", "SRV9"}, Directory.GetFiles(pGetPathAppPathSetting(), "*_ServerHostInfo.txt").
                     Select(Function(f) Path.GetFileName(f).Replace("_ServerHostInfo.txt", "")).OrderBy(Function(f) f).ToArray())
        Assert.Equal("user1", ReadHost("SRV1C")("USER"))
        Assert.Equal("SRV1C", frm.objGrid(2, 1).Value)
        Assert.Equal({"SRV1C" & vbCrLf & " Delete Row"}, WithDialogs(Sub() frm.objMenuDeleteROW.PerformClick(), DialogResult.Yes))
        Assert.False(File.Exists(HostFile("SRV1C")))
        Assert.True(File.Exists(Path.Combine(pGetPathAppPathSetting(), "BackUp", "SRV1C_ServerHostInfo.txt")))
    End Sub

    <Fact>
    Public Sub EachHostKeepsItsOwnColours()
        WriteHost("SRV1", "TOKYO", "127.0.0.1")
        WriteHost("APP02", "TOKYO", "127.0.0.2", objFore:=Color.Black, objBack:=Color.White)
        Dim frm = OpenMain()
        Assert.Equal({"APP02", "SRV1"}, Column(frm, 2))
        Assert.Equal({Color.Black.ToArgb(), Color.White.ToArgb(), Color.Red.ToArgb(), Color.Yellow.ToArgb()},
                     {frm.objGrid(2, 0).Style.ForeColor.ToArgb(), frm.objGrid(8, 0).Style.BackColor.ToArgb(),
                      frm.objGrid(2, 1).Style.ForeColor.ToArgb(), frm.objGrid(8, 1).Style.BackColor.ToArgb()})
        SelectRow(frm, 1)
        SelectRow(frm, 0)
        Assert.Equal({Color.Black.ToArgb(), Color.White.ToArgb()}, {frm.lblColor.ForeColor.ToArgb(), frm.lblColor.BackColor.ToArgb()})
        frm.chkEdit.Checked = True
        Assert.Empty(SaveWith(frm))
        Assert.Equal({"0", "16777215"}, {ReadHost("APP02")("COLOR_FORE"), ReadHost("APP02")("COLOR_BACK")})
        Assert.Equal(Color.Yellow.ToArgb(), frm.objGrid(8, 1).Style.BackColor.ToArgb())
    End Sub

    <Theory>
    <InlineData("", "127.0.0.5", "TOKYO", "Host Name is missing.")>
    <InlineData("SRV7", "", "TOKYO", "IpAddress is missing.")>
    <InlineData("SRV7", "127.0.0", "TOKYO", "IpAddress is missing.")>
    <InlineData("SRV7", "127.0.0.5", "", "Plse is missing.")>
    Public Sub SaveIsRefusedWithChkFromsMessage(ByVal strHost As String, ByVal strIp As String, ByVal strPlace As String, ByVal strMsg As String)
        Dim frm = OpenMain()
        FillNew(frm, strHost, strIp, strPlace)
        Assert.Equal({strMsg}, SaveWith(frm))
        Assert.Empty(Directory.GetFiles(pGetPathAppPathSetting(), "*_ServerHostInfo.txt"))
        Assert.True(frm.chkEdit.Checked)
    End Sub

    <Fact>
    Public Sub CopiedRowIsSavedToANewFile()
        Dim frm = OpenWithHosts()
        SelectRow(frm, 2)
        frm.objMenuCopyROW.PerformClick()
        Settle()
        Assert.Equal(4, frm.objGrid.RowCount)
        Assert.True(frm.lblModeCopy.Visible)
        Assert.Equal("SRV2", frm.txtHostName.Text)
        frm.txtHostName.Text = "SRV3"
        Assert.Empty(SaveWith(frm))
        Assert.Equal("admin", ReadHost("SRV3")("USER"))
        Assert.True(File.Exists(HostFile("SRV2")))
        Assert.False(frm.lblModeCopy.Visible)
        Assert.Equal("SRV3", frm.objGrid(2, 3).Value)
    End Sub

    <Fact>
    Public Sub DeletedRowsFileMovesToBackUp()
        Dim frm = OpenWithHosts()
        SelectRow(frm, 0)
        Dim texts = WithDialogs(Sub() frm.objMenuDeleteROW.PerformClick(), DialogResult.Yes)
        Assert.Equal({"SRV9" & vbCrLf & " Delete Row"}, texts)
        Assert.False(File.Exists(HostFile("SRV9")))
        Assert.True(File.Exists(Path.Combine(pGetPathAppPathSetting(), "BackUp", "SRV9_ServerHostInfo.txt")))
        Assert.Equal({"SRV1", "SRV2"}, Column(frm, 2))
    End Sub

    <Fact>
    Public Sub DoubleClickOnARowConnects()
        Dim frm = OpenWithHosts()
        SelectRow(frm, 2)
        Raise(frm.objGrid, "DoubleClick")
        Assert.Equal("cmdkey /generic:TERMSRV/127.0.0.2 /user:admin /pass:pa ss", WaitForCall("cmdkey"))
        Assert.Equal("mstsc /admin /v:127.0.0.2 /prompt /W:1280 /H:800", WaitForCall("mstsc"))
        Assert.Equal("pa ss", Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub DoubleClickOnAVncHostStartsTheViewer()
        Dim frm = OpenWithHosts()
        frm.txtVNC.Text = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "bin", "VNCviewer.exe")
        SelectRow(frm, 0)
        Raise(frm.objGrid, "DoubleClick")
        Assert.Equal("VNCviewer.exe 127.0.1.9", WaitForCall("VNCviewer.exe"))
        Assert.DoesNotContain(StubCalls(), Function(l) l.StartsWith("mstsc"))
    End Sub

    <Theory>
    <InlineData(9999, 9999, " /f /multimon")>
    <InlineData(9999, 800, " /f")>
    <InlineData(500, 501, " /H:501")>
    <InlineData(0, 0, "")>
    Public Sub ScreenSizeGivesTheRdpArguments(ByVal intW As Integer, ByVal intH As Integer, ByVal strTail As String)
        WriteHost("SRV5", "TOKYO", "127.0.0.5", "", "", False, intW, intH)
        Dim frm = OpenMain()
        Raise(frm.objGrid, "DoubleClick")
        Assert.Equal("mstsc /admin /v:127.0.0.5 /prompt" & strTail, WaitForCall("mstsc"))
        Assert.DoesNotContain(StubCalls(), Function(l) l.StartsWith("cmdkey"))
    End Sub

    <Fact>
    Public Sub ColourPickedInFrmColorIsSavedWithTheHost()
        Dim frm = OpenWithHosts()
        Dim picked As Label = Nothing
        WithDialogs(Sub() Raise(frm.lblColor, "DoubleClick"), DialogResult.OK,
                    Sub(dlg)
                        picked = DirectCast(dlg, frmColor).Label105
                        Raise(picked, "DoubleClick")
                    End Sub)
        Assert.NotNull(picked)
        Assert.Equal(picked.BackColor, frm.lblColor.BackColor)
        Assert.Equal(picked.ForeColor, frm.lblColor.ForeColor)
        frm.chkEdit.Checked = True
        Assert.Empty(SaveWith(frm))
        Assert.Equal(ColorTranslator.ToOle(picked.BackColor).ToString(), ReadHost("SRV9")("COLOR_BACK"))
        Assert.Equal(ColorTranslator.ToOle(picked.ForeColor).ToString(), ReadHost("SRV9")("COLOR_FORE"))
    End Sub

    <Fact>
    Public Sub ClosingFrmColorWithoutAPickKeepsTheColours()
        Dim frm = OpenWithHosts()
        frm.pobjColorBack = Color.Yellow
        frm.pobjColorFore = Color.Red
        WithDialogs(Sub() Raise(frm.lblColor, "DoubleClick"), DialogResult.OK, Sub(dlg) dlg.Close())
        Assert.Equal({Color.Yellow, Color.Red}, {frm.pobjColorBack, frm.pobjColorFore})
        Assert.Equal(Color.Yellow, frm.lblColor.BackColor)
        Assert.True(frm.Visible)
    End Sub

    <Fact>
    Public Sub FieldHelpersFillSizeAndIpAndShowThePassword()
        Dim frm = OpenWithHosts()
        frm.chkEdit.Checked = True
        Raise(frm.lblW, "DoubleClick")
        Assert.True(frm.lstSize.Visible)
        frm.lstSize.SelectedIndex = 1
        Raise(frm.lstSize, "DoubleClick")
        Assert.Equal({"800", "600"}, {frm.txtRDPW.Text, frm.txtRDPH.Text})
        Assert.False(frm.lstSize.Visible)
        Click(frm.cmdFullScreen)
        Assert.Equal("9999", frm.txtRDPW.Text)

        Raise(frm.lblIp, "DoubleClick")
        frm.lstIp.SelectedIndex = 1
        Raise(frm.lstIp, "DoubleClick")
        Assert.Equal("127.0.1.", frm.txtIpAddress.Text)

        Dim hidden = frm.txtPassword.PasswordChar
        Click(frm.cmdViewPW)
        Assert.NotEqual(hidden, frm.txtPassword.PasswordChar)
        Click(frm.cmdViewPW)
        Assert.Equal(hidden, frm.txtPassword.PasswordChar)
    End Sub

    Private Function Drop(ByVal frm As frmMain, ParamArray strFiles() As String) As List(Of String)
        Directory.CreateDirectory("C:")
        Dim data As New DataObject(DataFormats.FileDrop, strFiles)
        Return WithDialogs(Sub() Raise(frm.txtVNC, "DragDrop", New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)), DialogResult.OK)
    End Function

    <Fact>
    Public Sub DroppedVncViewerIsKeptAndSaved()
        Dim strViewer = Path.Combine(TestDir, "tightVNCviewer.exe")
        File.WriteAllText(strViewer, "")
        Dim frm = OpenMain()
        Assert.Empty(Drop(frm, strViewer))
        Assert.Equal(strViewer, frm.txtVNC.Text)
        Assert.Contains("FILE_FULLL_VNC:" & strViewer, File.ReadAllLines(Path.Combine(pGetPathAppPathSetting(), "lorveLor_frmMain.ini")))
    End Sub

    <Theory>
    <InlineData("folder", "フォルダは追加できません.")>
    <InlineData("two", "複数のファイルは追加できません.")>
    <InlineData("other", "VNCアプリではないようです.")>
    <InlineData("notexe", "VNCアプリではないようです.")>
    Public Sub WrongDropGivesItsMessageAndKeepsNothing(ByVal strKind As String, ByVal strMsg As String)
        Dim strOther = Path.Combine(TestDir, "putty.exe")
        Dim strNotExe = Path.Combine(TestDir, "VNC.txt")
        File.WriteAllText(strOther, "")
        File.WriteAllText(strNotExe, "")
        Dim frm = OpenMain()
        Dim files = If(strKind = "folder", {TestDir}, If(strKind = "two", {strOther, strNotExe}, If(strKind = "other", {strOther}, {strNotExe})))
        Assert.Equal({strMsg}, Drop(frm, files))
        Assert.Equal("", frm.txtVNC.Text)
    End Sub

    <Fact>
    Public Sub DesktopShortcutIsCreatedWhenMissing()
        Dim strDesktop = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        Dim strLink = Path.Combine(strDesktop, "aldafenRDP.lnk")
        Directory.CreateDirectory(strDesktop)
        File.Delete(strLink)
        Dim frm = OpenMain()
        Assert.Empty(WithDialogs(Sub() Click(frm.cmdCreateDeskTop), DialogResult.OK))
        Assert.Contains("TargetPath=" & Application.ExecutablePath, File.ReadAllLines(strLink))
        File.Delete(strLink)
    End Sub

    <Fact>
    Public Sub CloseSavesTheWindowAndHostsForTheNextStartFromAnyDirectory()
        Dim frm = OpenMain()
        FillNew(frm, "SRV4", "127.0.0.4", "KOBE")
        Assert.Empty(SaveWith(frm))
        frm.Size = New Size(700, 600)
        frm.Left = 20
        frm.Top = 30
        frm.cmbFont.Text = "DejaVu Serif"
        frm.txtVNC.Text = "/opt/myVNC.exe"
        frm.Close()
        Settle()
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(TestDir, "other")).FullName
        Dim again = OpenMain()
        Assert.NotSame(frm, again)
        Assert.Equal({"SRV4"}, Column(again, 2))
        Assert.Equal({700, 600, 20, 30}, {again.Width, again.Height, again.Left, again.Top})
        Assert.Equal("DejaVu Serif", again.cmbFont.Text)
        Assert.Equal("/opt/myVNC.exe", again.txtVNC.Text)
    End Sub
End Class
