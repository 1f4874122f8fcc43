' Runs a settings dialog whose values live in the controls of frmPcMoniter and in basPcMoniter.
' The settings are the network adapter, shutdown or reboot mode, shutdown time, log options, SMTP
' mail and a colour picked by double-clicking a label. Load reads the current state from the main
' form and the adapter list, and SaveSettingMainForm copies it back and raises
' basPcMoniter.pChangeData. Checkbox handlers save only after the first Shown, so state set while
' loading is not pushed back early. Closing always writes the shutdown/reboot choice, even on
' cancel.
Imports System.Windows.Forms
Public Class frmColor
    ''' <summary>
    ''' Becomes True at the first Shown event; before that, checkbox handlers only resize the form
    ''' and do not call SaveSettingMainForm.
    ''' </summary>
    Private mbolShown As Boolean = False
    ''' <summary>
    ''' Re-entry guard for CmdSendTest_Click; set on entry and cleared at its EndExit label.
    ''' </summary>
    Private mbolEvents As Boolean = False
    ''' <summary>
    ''' Adapter name the main form showed when this dialog loaded; empty means none was chosen.
    ''' </summary>
    Private mstrNicNameLoad As String = ""
    ''' <summary>
    ''' Form width with logging off (323) and on (808); ChkLog_CheckedChanged switches between them.
    ''' </summary>
    Private mFORM_W_MIN As Integer = 323
    Private mFORM_W_MAX As Integer = 808

#Region "イベント(フォーム)"
    Private Sub frmColor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saves this form's settings with the same flag set Load uses to read them back.
        basCommForm.pGetSaveFormSetting(basComm.eGetSave.eSave, Me, True, False, True, False, False, False, False, False)


        ' Runs on every close, Cancel included, so the radio choice always reaches the main form
        ' as a one-letter caption that Load reads back.
        If optShutdown.Checked Then
            frmPcMoniter.CmdLogOut.Text = "S"
        Else
            frmPcMoniter.CmdLogOut.Text = "R"
        End If
        frmPcMoniter.pSetToolTipCmdLotOut()

    End Sub
    Private Sub frmColor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text &= " ver : " & basComm.pGetAppVersion(True)

        ' Starts narrow; ChkLog_CheckedChanged widens the form when logging is on.
        Me.Width = mFORM_W_MIN
        basCommForm.pGetSaveFormSetting(basComm.eGetSave.eGet, Me, True, False, True, False, False, False, False, False)
        '--------------------------
        '■NICのロード
        '--------------------------
        If IsNothing(basPcMoniter.pNicNames) Then
            ' The placeholder becomes CmbNic.Text, so CmdUpDate's empty-text check passes and this
            ' text is what gets saved as the adapter name.
            CmbNic.Items.Add("ネットワークアダプタが存在しない")
            CmbNic.SelectedIndex = 0
        Else
            Dim iDsp As Integer = 0
            mstrNicNameLoad = basComm.pIn2String(frmPcMoniter.lblNicName.Text, False, "", False)
            ' Items are added unsorted, then the list is sorted once when Sorted is turned back
            ' on.
            CmbNic.Sorted = False
            For iDsp = 0 To basPcMoniter.pNicNames.Length - 1
                CmbNic.Items.Add(basPcMoniter.pNicNames(iDsp))
            Next
            CmbNic.Sorted = True
            ' With no saved name, an adapter is picked only if exactly one exists; with two
            ' adapters the box stays blank and CmdUpDate will ask for a choice.
            If mstrNicNameLoad.Length = 0 Then
                If basPcMoniter.pNicNames.Length = 1 Then
                    CmbNic.Text = basPcMoniter.pNicNames(0)
                End If
            Else
                ' The saved name is selected only if it is still in the list; an adapter that has
                ' gone away leaves the box blank.
                For iDsp = 0 To CmbNic.Items.Count - 1
                    If CmbNic.Items(iDsp) = mstrNicNameLoad Then
                        CmbNic.Text = mstrNicNameLoad
                        Exit For
                    End If
                Next
            End If
        End If
        '■制御ボタン
        If frmPcMoniter.CmdLogOut.Text.ToLower = "s" Then
            optShutdown.Checked = True
        Else
            optReboot.Checked = True
        End If

        '■Mail関連
        panMail.Enabled = chkLogMailSend.Checked

        ' Fills the mail fields last, from stored mail info.
        GetMailInfo()

    End Sub
    Private Sub frmColor_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Not mbolShown Then
            mbolShown = True
        End If
    End Sub
#End Region

#Region "イベント(コマンドボタン)"
    Private Sub CmdCancel_Click(sender As Object, e As EventArgs) Handles CmdCancel.Click
        Me.Close()
    End Sub
    Private Sub CmdUpDate_Click(sender As Object, e As EventArgs) Handles CmdUpDate.Click
        Dim strMessage As String = ""
        ' Save is blocked only when adapters are listed but none is chosen.
        If CmbNic.Text.Length = 0 And CmbNic.Items.Count > 0 Then
            strMessage = "NICを選択してください."
            MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Closing afterwards still runs FormClosing, which also writes the shutdown/reboot letter.
        Call SaveSettingMainForm()

        Me.Close()
    End Sub
    '----------------------
    '■パスワード
    '----------------------
    Private Sub cmdPW_Click(sender As Object, e As EventArgs) Handles cmdPW.Click
        ' vbNullChar and Chr(0) are the same character, meaning no mask, so each click toggles
        ' between masked and plain text.
        If TxtSMTPPass.PasswordChar = vbNullChar Then
            TxtSMTPPass.PasswordChar = "*"
        Else
            TxtSMTPPass.PasswordChar = Chr(0)
        End If
    End Sub
    '----------------------
    '■シャットダウン時間
    '----------------------
    Private Sub Cmd1_Click(sender As Object, e As EventArgs) Handles Cmd1.Click
        ' Presets only fill TxtNum; the main form gets the value in SaveSettingMainForm, and only
        ' if it is numeric.
        TxtNum.Text = "1"
    End Sub
    Private Sub Cmd5_Click(sender As Object, e As EventArgs) Handles Cmd5.Click
        TxtNum.Text = "5"
    End Sub
    Private Sub Cmd10_Click(sender As Object, e As EventArgs) Handles Cmd10.Click
        TxtNum.Text = "10"
    End Sub
    Private Sub Cmd185_Click(sender As Object, e As EventArgs) Handles Cmd185.Click
        TxtNum.Text = "185"
    End Sub

    Private Sub CmdSendTest_Click(sender As Object, e As EventArgs) Handles CmdSendTest.Click
        If mbolEvents = True Then Exit Sub
        mbolEvents = True

        lblSendOK.Visible = False

        ' Shows a progress message and disables command buttons; the EndExit label restores both
        ' on every path.
        Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "メール送信テスト中です...", 3)
        Call basCommForm.pEnabledCommandBoutton(Me, False, False, True)

        ' A missing field has already been reported and focused, so the send is skipped.
        basComm.pRetVal = ChkMailSetting()
        If basComm.pRetVal = basComm.eRetCode.failed Then GoTo EndExit

        Dim infMail As New basComm.pinfMail
        infMail.SMTPServer = TxtSMTPAddr.Text.Trim

        infMail.SMTPUser = TxtSMTPUser.Text.Trim

        infMail.SMTPPass = TxtSMTPPass.Text.Trim

        infMail.bolSMTPSSL = ChkSMTPSSL.Checked
        infMail.SMTPPort = basComm.pIn2Number(TxtSMTPPort.Text)
        infMail.Mailfrom = TxtFromMailAddr.Text.Trim
        infMail.Mailto = TxtSendMailAddr.Text.Trim

        infMail.Subject = "テストメール:[ " & basComm.pGetComputerName() & " ] - " & basFile.pGetAppExeName()
        infMail.Body = "テスト"

        ' A failed send skips the success steps below and leaves lblSendOK hidden.
        basComm.pRetVal = basComm.pSendMail(infMail, True)
        If basComm.pRetVal = basComm.eRetCode.failed Then GoTo EndExit


        lblSendOK.Visible = True
        ' Mail settings are stored only here, after a successful test send, because Update does
        ' not save the mail fields. Passing False saves, while GetMailInfo passes True to read.
        infMail.bolSendOK = True
        basPcMoniter.pGetSaveMailInfo(False, infMail)
        basPcMoniter.pChangeData = True
EndExit:
        Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "", 3)
        Call basCommForm.pEnabledCommandBoutton(Me, True, False, True)
        mbolEvents = False
    End Sub
#End Region

#Region "イベント(チェック)"

    Private Sub ChkLog_CheckedChanged(sender As Object, e As EventArgs) Handles ChkLog.CheckedChanged
        If ChkLog.Checked = False Then
            Me.Width = mFORM_W_MIN
        Else
            Me.Width = mFORM_W_MAX
        End If
        ' Before the form is shown, only the width changes.
        If mbolShown = False Then Exit Sub
        Call SaveSettingMainForm()
    End Sub
    Private Sub chkLogMailSend_CheckedChanged(sender As Object, e As EventArgs) Handles chkLogMailSend.CheckedChanged
        panMail.Enabled = chkLogMailSend.Checked
        ' Turning mail sending on forces logging on. That fires ChkLog_CheckedChanged, which
        ' widens the form and, once shown, saves too, so the main form is updated twice.
        If chkLogMailSend.Checked = True Then
            If ChkLog.Checked = False Then
                ChkLog.Checked = True
            End If
        End If
        '-------------------
        '■設定情報の保存
        '-------------------
        If mbolShown = False Then Exit Sub
        Call SaveSettingMainForm()

    End Sub
#End Region

#Region "イベント(ラベルダブルクリック)"

    Private Sub Label1_DoubleClick(sender As Object, e As EventArgs) Handles Label1.DoubleClick
        ' Passes sender, which is Label1 itself; the other label handlers pass their own label.
        Call SetColor(sender)
    End Sub

    Private Sub Label4_DoubleClick(sender As Object, e As EventArgs) Handles Label4.DoubleClick
        Call SetColor(Label4)
    End Sub

    Private Sub Label6_DoubleClick(sender As Object, e As EventArgs) Handles Label6.DoubleClick
        Call SetColor(Label6)
    End Sub

    Private Sub Label8_DoubleClick(sender As Object, e As EventArgs) Handles Label8.DoubleClick
        Call SetColor(Label8)
    End Sub

    Private Sub Label10_DoubleClick(sender As Object, e As EventArgs) Handles Label10.DoubleClick
        Call SetColor(Label10)
    End Sub

    Private Sub Label12_DoubleClick(sender As Object, e As EventArgs) Handles Label12.DoubleClick
        Call SetColor(Label12)
    End Sub

    Private Sub Label14_DoubleClick(sender As Object, e As EventArgs) Handles Label14.DoubleClick
        Call SetColor(Label14)
    End Sub

    Private Sub Label16_DoubleClick(sender As Object, e As EventArgs) Handles Label16.DoubleClick
        Call SetColor(Label16)
    End Sub
    Private Sub Label2_DoubleClick(sender As Object, e As EventArgs) Handles Label2.DoubleClick
        Call SetColor(Label2)
    End Sub

    Private Sub Label3_DoubleClick(sender As Object, e As EventArgs) Handles Label3.DoubleClick
        Call SetColor(Label3)
    End Sub

    Private Sub Label5_DoubleClick(sender As Object, e As EventArgs) Handles Label5.DoubleClick
        Call SetColor(Label5)
    End Sub

    Private Sub Label7_DoubleClick(sender As Object, e As EventArgs) Handles Label7.DoubleClick
        Call SetColor(Label7)
    End Sub
    Private Sub Label9_DoubleClick(sender As Object, e As EventArgs) Handles Label108.DoubleClick
        Call SetColor(Label108)
    End Sub

    Private Sub Label11_DoubleClick(sender As Object, e As EventArgs) Handles Label11.DoubleClick
        Call SetColor(Label11)
    End Sub

    Private Sub Label13_DoubleClick(sender As Object, e As EventArgs) Handles Label13.DoubleClick
        Call SetColor(Label13)
    End Sub

    ''' <summary>
    ''' Shared handler for Label100 to Label121; a sender that is not a Label fails the cast and the
    ''' error is ignored.
    ''' </summary>
    Private Sub Label_DoubleClick(sender As Object, e As EventArgs) Handles Label100.DoubleClick, Label101.DoubleClick, Label102.DoubleClick, Label103.DoubleClick, Label104.DoubleClick, Label105.DoubleClick, Label106.DoubleClick, Label107.DoubleClick, Label108.DoubleClick, Label109.DoubleClick, Label110.DoubleClick, Label111.DoubleClick, Label112.DoubleClick, Label113.DoubleClick, Label114.DoubleClick, Label115.DoubleClick, Label116.DoubleClick, Label117.DoubleClick, Label118.DoubleClick, Label119.DoubleClick, Label120.DoubleClick, Label121.DoubleClick
        Try
            Dim objLabel As Label = sender
            Call SetColor(objLabel)
            Exit Sub
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "色設定"
    ''' <summary>
    ''' Checks fields in a fixed order and stops at the first empty one, focusing it and showing one
    ''' message. A port is required only with SSL. For example, with SSL ticked and port text that
    ''' converts to 0, it returns failed and focuses TxtSMTPPort.
    ''' </summary>
    Private Function ChkMailSetting() As basComm.eRetCode
        ChkMailSetting = basComm.eRetCode.ok
        Const cmSUB_NAME As String = "ChkMailSetting"

        Dim strMess As String = ""
        Dim bolExc As Boolean = False
        Try
            If TxtSMTPAddr.Text.Length = 0 Then
                strMess = "SMTP.メールアドレスが未設定です."
                TxtSMTPAddr.Focus()
                GoTo EndExit
            End If
            If TxtSMTPUser.Text.Length = 0 Then
                strMess = "SMTP.ユーザーが未設定です."
                TxtSMTPUser.Focus()
                GoTo EndExit
            End If
            If TxtSMTPPass.Text.Length = 0 Then
                strMess = "SMTP.パスワードが未設定です."
                TxtSMTPPass.Focus()
                GoTo EndExit
            End If
            If ChkSMTPSSL.Checked = True And basComm.pIn2Number(TxtSMTPPort.Text) = 0 Then
                strMess = "SSL.SMTP Port番号が未設定です."
                TxtSMTPPort.Focus()
                GoTo EndExit
            End If
            If TxtSendMailAddr.Text.Length = 0 Then
                strMess = "送信先メールアドレスが未設定です."
                TxtSendMailAddr.Focus()
                GoTo EndExit
            End If
            If TxtFromMailAddr.Text.Length = 0 Then
                strMess = "送信元メールアドレスが未設定です."
                TxtFromMailAddr.Focus()
                GoTo EndExit
            End If

' Each GoTo lands here with strMess set, skipping the remaining checks.
EndExit:
        Catch ex As Exception
            strMess = cmSUB_NAME & ".でエラーがありました"
            strMess &= vbCrLf & ex.Message
            bolExc = True
        End Try

        ' An empty message means every check passed and the default ok stands; a missing field or
        ' an exception both return failed after a message.
        If strMess.Length = 0 Then
            Exit Function
        ElseIf bolExc = True Then
            MessageBox.Show(Me, strMess, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ChkMailSetting = basComm.eRetCode.failed
        Else
            MessageBox.Show(Me, strMess, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ChkMailSetting = basComm.eRetCode.failed
        End If
    End Function
    ''' <summary>
    ''' Saves the double-clicked label's back and fore colours as a pair. On success it flags the
    ''' change and closes the dialog, which runs FormClosing. On failure the dialog stays open with
    ''' a message.
    ''' </summary>
    Private Sub SetColor(ByVal objLabel As Label)
        Dim strMSG As String = "色設定情報保存に失敗しました."
        basComm.pRetVal = basPcMoniter.pGetSaveColor(basComm.eGetSave.eSave, objLabel.BackColor, objLabel.ForeColor)
        If basComm.pRetVal = basComm.eRetCode.ok Then
            basPcMoniter.pChangeData = True
            Me.Close()
            Exit Sub
        End If
        MessageBox.Show(Me, strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub
    Private Sub GetMailInfo()
        Dim infMail As New basComm.pinfMail
        basComm.pRetVal = basPcMoniter.pGetSaveMailInfo(True, infMail)
        ' If stored mail info cannot be read, the fields keep their designer values and lblSendOK
        ' stays as it is.
        If basComm.pRetVal = basComm.eRetCode.failed Then Exit Sub
        ' lblSendOK shows whether the stored settings last passed a test send.
        lblSendOK.Visible = infMail.bolSendOK
        TxtSMTPAddr.Text = infMail.SMTPServer
        TxtSMTPUser.Text = infMail.SMTPUser
        TxtSMTPPass.Text = infMail.SMTPPass
        ChkSMTPSSL.Checked = infMail.bolSMTPSSL
        TxtSMTPPort.Text = infMail.SMTPPort.ToString
        TxtFromMailAddr.Text = infMail.Mailfrom
        TxtSendMailAddr.Text = infMail.Mailto
    End Sub
    ''' <summary>
    ''' Copies dialog values into the main form's controls. Any exception is swallowed, so
    ''' assignments made before it remain, while pChangeData, set last, stays unset.
    ''' </summary>
    Private Sub SaveSettingMainForm()
        Try
            If basComm.pIsNumeric(TxtNum.Text) Then frmPcMoniter.CmdLogOutTime.Text = TxtNum.Text

            frmPcMoniter.ChkLogFile.Checked = ChkLog.Checked
            ''ログファイルのメール送信

            frmPcMoniter.ChkLogSendMail.Checked = chkLogMailSend.Checked
            ' The open-log-folder button is shown only while logging is on.
            frmPcMoniter.CmdOpenLogFolder.Visible = ChkLog.Checked
            frmPcMoniter.txtMonthNum.Text = txtMonthNum.Text
            frmPcMoniter.lblNicName.Text = CmbNic.Text
            ' The chosen adapter goes both to the main form's label, which Load reads next time,
            ' and to basPcMoniter.pNicNameSelect.
            basPcMoniter.pNicNameSelect = CmbNic.Text
            ''ログファイルのメール送信
            frmPcMoniter.ChkLogSendMail.Checked = chkLogMailSend.Checked
            ''ログ出力間隔
            frmPcMoniter.txtLogIntervalMin.Text = txtLogIntervalMin.Text
            basPcMoniter.pChangeData = True
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
