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
End Class
