' Drives the program's forms as a user would: raises their events, answers their dialogs, and
' gives each test a fresh current directory and the exe's folder without the folders that the
' programs keep beside it (Setting, log, LogErr).
' Shared by the test projects of both VB programs.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public MustInherit Class FormTest
    Implements IDisposable

    Protected Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
    Protected ReadOnly TestDir As String = Path.Combine(Path.GetTempPath(), "formtest" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly StubsLog As String = Path.Combine(TestDir, "stubs.log")

    Protected Sub New()
        For Each strDir As String In Directory.GetDirectories(pGetAppPath())
            Directory.Delete(strDir, True)
        Next
        Directory.CreateDirectory(TestDir)
        Environment.CurrentDirectory = TestDir
        Environment.SetEnvironmentVariable("STUBS_LOG", StubsLog)
    End Sub

    ''' <summary>The main form as the program's start (its My.MyApplication) creates it, shown.</summary>
    Protected Shared Function OpenForm(ByVal app As ApplicationServices.WindowsFormsApplicationBase) As Form
        app.GetType().GetMethod("OnCreateMainForm", Hidden).Invoke(app, Nothing)
        Dim frm As Form = app.GetType().GetProperty("MainForm", Hidden).GetValue(app)
        frm.Show()
        Settle()
        Return frm
    End Function

    Protected Shared Sub Settle()
        For i As Integer = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Next
    End Sub

    ''' <summary>Raises a control's event through its On... method, as the user's action does.</summary>
    Protected Shared Sub Raise(ByVal ctrl As Object, ByVal strEvent As String, Optional ByVal e As EventArgs = Nothing)
        ctrl.GetType().GetMethod("On" & strEvent, Hidden Or Reflection.BindingFlags.Public,
                                 Nothing, {If(e Is Nothing, GetType(EventArgs), e.GetType())}, Nothing).Invoke(ctrl, {If(e, EventArgs.Empty)})
        Settle()
    End Sub

    ''' <summary>
    ''' Runs the action; every message box that opens meanwhile is answered with the given result
    ''' and its text collected; any other modal form is handed once to onForm.
    ''' </summary>
    Protected Shared Function WithDialogs(ByVal action As Action, ByVal answer As DialogResult, Optional ByVal onForm As Action(Of Form) = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Dim handed As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick,
            Sub()
                For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If Not frm.Modal Then Continue For
                    Dim fldText = frm.GetType().GetField("msgbox_text", Hidden)
                    If fldText IsNot Nothing Then
                        texts.Add(fldText.GetValue(frm))
                        frm.DialogResult = answer
                    ElseIf onForm IsNot Nothing AndAlso handed.Add(frm) Then
                        ' Posted, not run here, so that a message box it opens is answered too.
                        frm.BeginInvoke(onForm, frm)
                    End If
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return texts
    End Function

    Protected Function StubCalls() As String()
        If Not File.Exists(StubsLog) Then Return {}
        Return File.ReadAllLines(StubsLog)
    End Function

    ''' <summary>The call that a stubs/bin program recorded, once it has, or Nothing after a wait.</summary>
    Protected Function WaitForCall(ByVal strProgram As String) As String
        For i As Integer = 1 To 100
            Dim strLine = StubCalls().FirstOrDefault(Function(l) l.StartsWith(strProgram & " ") OrElse l = strProgram)
            If strLine IsNot Nothing Then Return strLine
            Threading.Thread.Sleep(50)
        Next
        Return Nothing
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
            frm.Close()
        Next
        Settle()
        Environment.CurrentDirectory = Path.GetTempPath()
        Try
            Directory.Delete(TestDir, True)
        Catch ex As IOException
        End Try
    End Sub
End Class
