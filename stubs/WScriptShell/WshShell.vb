' Stand-in for the Windows Script Host's "WScript.Shell" COM object, which this machine lacks.
' Only the members the programs call: CreateShortcut (the link is written as text) and SendKeys
' (the keys are recorded in the log that the programs of stubs/bin write to).
<Runtime.InteropServices.ProgId("WScript.Shell")>
Public Class WshShell
    Public Function CreateShortcut(ByVal strPath As String) As WshShortcut
        Return New WshShortcut(strPath)
    End Function

    Public Sub SendKeys(ByVal strKeys As String)
        Dim strLog As String = Environment.GetEnvironmentVariable("STUBS_LOG")
        If String.IsNullOrEmpty(strLog) Then strLog = IO.Path.Combine(IO.Path.GetTempPath(), "stubs.log")
        IO.File.AppendAllText(strLog, "SendKeys " & strKeys & vbLf)
    End Sub
End Class

Public Class WshShortcut
    Private ReadOnly mPath As String
    Public Property Description As String = ""
    Public Property TargetPath As String = ""
    Public Property Arguments As String = ""

    Friend Sub New(ByVal strPath As String)
        mPath = strPath
    End Sub

    Public Sub Save()
        IO.File.WriteAllText(mPath, "Description=" & Description & vbLf & "TargetPath=" & TargetPath & vbLf & "Arguments=" & Arguments & vbLf)
    End Sub
End Class
