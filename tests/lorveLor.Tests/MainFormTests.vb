Public Class MainFormTests
    Inherits FormTest

    Private Shared Sub WriteHost(ByVal strHost As String, ByVal strPlace As String, ByVal strIp As String,
                                 Optional ByVal strUser As String = "", Optional ByVal strPass As String = "",
                                 Optional ByVal bolVNC As Boolean = False, Optional ByVal intW As Integer = 0, Optional ByVal intH As Integer = 0)
        Dim k As String = "_@:@_:"
        File.WriteAllLines(Path.Combine(pGetPathAppPathSetting(), strHost & "_ServerHostInfo.txt"), {
            "PLACE_NAME" & k & strPlace, "HOST_NAME" & k & strHost, "VNC" & k & bolVNC.ToString(),
            "IPADDRESS" & k & strIp, "USER" & k & strUser, "SCREEN_W" & k & intW, "SCREEN_H" & k & intH,
            "COLOR_FORE" & k & ColorTranslator.ToOle(Color.Red), "COLOR_BACK" & k & ColorTranslator.ToOle(Color.Yellow),
            "PASSWORD" & k & If(strPass = "", "", Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(strPass)))},
            Text.Encoding.GetEncoding("Shift-JIS"))
    End Sub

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
End Class
