''' <summary>
''' Shared helpers for a wait that keeps Windows Forms messages flowing, and a URL decode that falls
''' back to its input.
''' </summary>
Module basCommNet4

    Public Sub pSleepDoEvents(mSec As Long)
        Dim i As Long

        ' Sleeps in 10 ms slices, so 25 becomes three slices (30 ms), and zero or negative waits
        ' nothing.
        For i = 0 To mSec - 1 Step 10
            Threading.Thread.Sleep(10)
            System.Windows.Forms.Application.DoEvents()
        Next i
    End Sub

    Public Function pURLDecode(strIn As String) As String
        ' Preset so that a decode exception returns the input unchanged.
        pURLDecode = strIn

        Try
            pURLDecode = System.Net.WebUtility.UrlDecode(strIn)
        Catch ex As Exception

        End Try
    End Function

End Module
