' Waits while keeping the Windows Forms message loop responsive, and URL-decodes text with a
' fallback to the input.
Imports System.Net

Module basCommNet4
    Public Sub pSleepDoEvents(ByVal mSec As Long)
        Dim i As Long

        ' Sleeps in 10 ms slices, so 25 becomes 30 ms and zero returns at once.
        For i = 0 To mSec - 1 Step 10
            System.Threading.Thread.Sleep(10)
            Application.DoEvents()
        Next

    End Sub
    Public Function pURLDecode(ByVal strIn As String) As String
        Dim b As String = strIn

        ' If decoding throws, the original input is returned unchanged.
        Try
            b = WebUtility.UrlDecode(strIn)
        Catch ex As Exception

        End Try

        Return b
    End Function
End Module
