' The rules that the host list's jobs rest on.
Public Class RuleTests
    <Theory>
    <InlineData("127.0.0.1", True)>
    <InlineData("0.0.0.0", True)>
    <InlineData("255.255.255.255", True)>
    <InlineData("1.2.3", False)>
    <InlineData("1.2.3.4.5", False)>
    <InlineData("1..2.3", False)>
    <InlineData("256.1.1.1", False)>
    <InlineData("a.b.c.d", False)>
    Public Sub IsIpAddressTakesFourNumbersFrom0To255(ByVal strIp As String, ByVal bolValid As Boolean)
        Assert.Equal(bolValid, pIsIpAddress(strIp) = eRetCode.ok)
    End Sub

    <Fact>
    Public Sub ReplacePadAndAppendKeepEveryPartOfTheText()
        Assert.Equal("bb", pReplaceMoji2Moji("aa", "a", "b"))
        Assert.Equal("ab   ", pAddRightSpace("ab", 5))
        Dim strAdd As String = "1"
        pAddString("b", strAdd)
        Assert.Equal("1 b", strAdd)
    End Sub

    <Fact>
    Public Sub DateUrlAndCodeAreReadFromTheGivenValue()
        Assert.Equal("2026/12/15", pIn2Date(New DateTime(2026, 12, 15, 10, 30, 0)))
        Assert.Equal("http://host", pURLFull2UrlPath("http://host"))
        Assert.Equal(System.Text.Encoding.ASCII, pGetCode("abc"))
    End Sub

    <Fact>
    Public Sub ComboTextThatEqualsAnItemIsFound()
        Dim cmb As New ComboBox()
        cmb.Items.Add("Tokyo")
        cmb.Text = "Tokyo"
        Assert.Equal(eRetCode.ok, pChkCurrText2ComboBoxItems(cmb))
    End Sub

    <Fact>
    Public Sub ConnectArgumentIsShownWithoutItsPassword()
        Dim objOut As New StringWriter(), objOld As TextWriter = Console.Out
        Dim strUser As String = "", strPass As String = "", strConn As String = "", strMsg As String = ""
        Console.SetOut(objOut)
        Try
            pInCommand2UserPassConnA("scott/tiger@db", strUser, strPass, strConn, strMsg)
        Finally
            Console.SetOut(objOld)
        End Try
        Assert.Equal("tiger", strPass)
        Assert.Contains("scott", objOut.ToString)
        Assert.DoesNotContain("tiger", objOut.ToString)
    End Sub

    <Fact>
    Public Sub FileListsTakeEveryExtensionCaseAndSubfolder()
        Dim strDir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        For Each strFile As String In {"A.TXT", "b.txt", "c.log", Path.Combine("sub1", "d.txt"), Path.Combine("sub2", "e.txt")}
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(strDir, strFile)))
            File.WriteAllText(Path.Combine(strDir, strFile), "x")
        Next
        Try
            Assert.Equal(1L, pGetPath2FileCount(strDir, "log", False))

            Dim infFiles() As pinfFile = Nothing
            Assert.Equal(eRetCode.ok, pGetPath2FileList(strDir, infFiles, 0, False, "txt", False, False))
            Assert.Equal({"A.TXT", "b.txt"}, infFiles.Select(Function(f) f.Name).OrderBy(Function(s) s, StringComparer.Ordinal))

            Dim strFiles() As String = Nothing
            pGetPath2FileFullNameListNet(strDir, strFiles, 0, False, "txt,log")
            Assert.Equal({"b.txt", "c.log"}, strFiles.Select(Function(f) Path.GetFileName(f)).Where(Function(s) s <> "A.TXT").OrderBy(Function(s) s))

            Assert.Equal(eRetCode.ok, pGetPath2FileListNetA(strDir, strFiles, 0, True, "txt"))
            Assert.Equal({"b.txt", "d.txt", "e.txt"}, strFiles.Select(Function(f) Path.GetFileName(f)).Where(Function(s) s <> "A.TXT").OrderBy(Function(s) s))
            Assert.Equal(eRetCode.ok, pGetPath2FileListNetAInfo(strDir, infFiles, 0, True, "txt"))
            Assert.Contains("e.txt", infFiles.Select(Function(f) f.Name))
        Finally
            Directory.Delete(strDir, True)
        End Try
    End Sub

    <Fact>
    Public Sub FileVersionReadsMajorMinorAndBuild()
        Dim objVer = System.Diagnostics.FileVersionInfo.GetVersionInfo(GetType(frmMain).Assembly.Location)
        Assert.Equal(objVer.FileMajorPart & "." & objVer.FileMinorPart & "." & objVer.FileBuildPart,
                     pGetFileInfo(GetType(frmMain).Assembly.Location).FileVersionStr)
    End Sub
End Class
