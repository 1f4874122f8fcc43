' Stand-in for the Windows Update Agent's library (WUApiLib), a Windows service this machine lacks.
' The installed updates are read from the text file that the environment variable WUAPI_UPDATES
' names, one update a line: its title, a tab, its KB numbers separated by commas. With the variable
' unset there are none. Every line counts as an installed software update, whatever the criteria.
Public Class UpdateSession
    Public Function CreateUpdateSearcher() As UpdateSearcher
        Return New UpdateSearcher()
    End Function
End Class

Public Class UpdateSearcher
    Public Function Search(ByVal criteria As String) As SearchResult
        Dim strFile As String = Environment.GetEnvironmentVariable("WUAPI_UPDATES")
        Dim result As New SearchResult()
        If String.IsNullOrEmpty(strFile) Then Return result
        For Each strLine As String In IO.File.ReadAllLines(strFile).Where(Function(l) l.Trim() <> "")
            Dim parts() As String = strLine.Split(ControlChars.Tab)
            Dim kb() As String = If(parts.Length > 1, parts(1).Split(","c).Select(Function(k) k.Trim()).Where(Function(k) k <> "").ToArray(), New String() {})
            result.Updates.Add(New Update(parts(0), kb))
        Next
        Return result
    End Function
End Class

Public Class SearchResult
    Public ReadOnly Property Updates As New List(Of IUpdate)
End Class

Public Interface IUpdate
    ReadOnly Property Title As String
    ReadOnly Property KBArticleIDs As String()
End Interface

Friend Class Update
    Implements IUpdate
    Private ReadOnly mTitle As String
    Private ReadOnly mKB() As String

    Friend Sub New(ByVal strTitle As String, ByVal kb() As String)
        mTitle = strTitle
        mKB = kb
    End Sub

    Public ReadOnly Property Title As String Implements IUpdate.Title
        Get
            Return mTitle
        End Get
    End Property

    Public ReadOnly Property KBArticleIDs As String() Implements IUpdate.KBArticleIDs
        Get
            Return mKB
        End Get
    End Property
End Class
