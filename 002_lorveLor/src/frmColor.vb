Public Class frmColor
    ''' <summary>
    ''' 見本をダブルクリックすると、その背景色と文字色を frmMain に渡して閉じる. 選ばずに閉じれば元のまま.
    ''' </summary>
    Private Sub Label_DoubleClick(sender As Object, e As EventArgs) Handles Label100.DoubleClick, Label101.DoubleClick, Label102.DoubleClick, Label103.DoubleClick, Label104.DoubleClick, Label105.DoubleClick
        Dim objLabel As Label = sender
        frmMain.pobjColorBack = objLabel.BackColor
        frmMain.pobjColorFore = objLabel.ForeColor
        Me.Close()
    End Sub
End Class
