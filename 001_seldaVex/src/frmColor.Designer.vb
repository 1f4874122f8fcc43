<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmColor
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CmdCancel = New System.Windows.Forms.Button()
        Me.lblSample = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TxtNum = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.CmdUpDate = New System.Windows.Forms.Button()
        Me.CmbNic = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.optShutdown = New System.Windows.Forms.RadioButton()
        Me.optReboot = New System.Windows.Forms.RadioButton()
        Me.Cmd1 = New System.Windows.Forms.Button()
        Me.Cmd5 = New System.Windows.Forms.Button()
        Me.Cmd10 = New System.Windows.Forms.Button()
        Me.Cmd185 = New System.Windows.Forms.Button()
        Me.ChkLog = New System.Windows.Forms.CheckBox()
        Me.txtMonthNum = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.chkLogMailSend = New System.Windows.Forms.CheckBox()
        Me.panMail = New System.Windows.Forms.Panel()
        Me.cmdPW = New System.Windows.Forms.Button()
        Me.lblSendOK = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TxtSMTPPort = New System.Windows.Forms.TextBox()
        Me.ChkSMTPSSL = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TxtFromMailAddr = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.CmdSendTest = New System.Windows.Forms.Button()
        Me.TxtSendMailAddr = New System.Windows.Forms.TextBox()
        Me.TxtSMTPPass = New System.Windows.Forms.TextBox()
        Me.TxtSMTPUser = New System.Windows.Forms.TextBox()
        Me.TxtSMTPAddr = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.txtLogIntervalMin = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.panMail.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmdCancel
        '
        Me.CmdCancel.BackColor = System.Drawing.Color.Silver
        Me.CmdCancel.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCancel.Location = New System.Drawing.Point(249, 0)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(51, 26)
        Me.CmdCancel.TabIndex = 1
        Me.CmdCancel.TabStop = False
        Me.CmdCancel.Text = "Cancel"
        Me.CmdCancel.UseVisualStyleBackColor = False
        '
        'lblSample
        '
        Me.lblSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSample.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSample.Location = New System.Drawing.Point(12, 172)
        Me.lblSample.Name = "lblSample"
        Me.lblSample.Size = New System.Drawing.Size(153, 18)
        Me.lblSample.TabIndex = 2
        Me.lblSample.Text = "ActiveColor"
        Me.lblSample.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(12, 194)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 18)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Sample"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(65, 194)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 18)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Sample"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(65, 215)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 18)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Sample"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label4.Location = New System.Drawing.Point(12, 215)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 18)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Sample"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(65, 236)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 18)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Sample"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label6.Location = New System.Drawing.Point(12, 236)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 18)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Sample"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(65, 257)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 18)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Sample"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Info
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.InfoText
        Me.Label8.Location = New System.Drawing.Point(12, 257)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 18)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Sample"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label108
        '
        Me.Label108.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label108.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label108.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label108.Location = New System.Drawing.Point(171, 194)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(47, 18)
        Me.Label108.TabIndex = 12
        Me.Label108.Text = "Sample"
        Me.Label108.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label10.Location = New System.Drawing.Point(12, 278)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 18)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Sample"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(65, 320)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 18)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Sample"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 299)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 18)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "Sample"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(65, 342)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 18)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "Sample"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Desktop
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label14.Location = New System.Drawing.Point(12, 320)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 18)
        Me.Label14.TabIndex = 15
        Me.Label14.Text = "Sample"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label116
        '
        Me.Label116.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label116.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label116.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label116.Location = New System.Drawing.Point(224, 194)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(47, 18)
        Me.Label116.TabIndex = 18
        Me.Label116.Text = "Sample"
        Me.Label116.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label16.Location = New System.Drawing.Point(12, 341)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(47, 18)
        Me.Label16.TabIndex = 17
        Me.Label16.Text = "Sample"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(0, 34)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(121, 12)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "■シャットダウン時間(分)"
        '
        'TxtNum
        '
        Me.TxtNum.Location = New System.Drawing.Point(126, 31)
        Me.TxtNum.Name = "TxtNum"
        Me.TxtNum.Size = New System.Drawing.Size(43, 19)
        Me.TxtNum.TabIndex = 20
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(0, 152)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(177, 12)
        Me.Label18.TabIndex = 21
        Me.Label18.Text = "■背景色設定(ダブルクリックで選択)"
        '
        'CmdUpDate
        '
        Me.CmdUpDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CmdUpDate.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdUpDate.Location = New System.Drawing.Point(192, 0)
        Me.CmdUpDate.Name = "CmdUpDate"
        Me.CmdUpDate.Size = New System.Drawing.Size(51, 26)
        Me.CmdUpDate.TabIndex = 22
        Me.CmdUpDate.TabStop = False
        Me.CmdUpDate.Text = "Update"
        Me.CmdUpDate.UseVisualStyleBackColor = False
        '
        'CmbNic
        '
        Me.CmbNic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbNic.FormattingEnabled = True
        Me.CmbNic.Location = New System.Drawing.Point(12, 96)
        Me.CmbNic.Name = "CmbNic"
        Me.CmbNic.Size = New System.Drawing.Size(288, 20)
        Me.CmbNic.TabIndex = 23
        Me.CmbNic.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(0, 81)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(104, 12)
        Me.Label19.TabIndex = 24
        Me.Label19.Text = "■ネットワークアダプタ"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(0, 59)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(102, 12)
        Me.Label20.TabIndex = 25
        Me.Label20.Text = "■ボタン機能の変更"
        '
        'optShutdown
        '
        Me.optShutdown.AutoSize = True
        Me.optShutdown.Checked = True
        Me.optShutdown.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optShutdown.Location = New System.Drawing.Point(126, 56)
        Me.optShutdown.Name = "optShutdown"
        Me.optShutdown.Size = New System.Drawing.Size(77, 19)
        Me.optShutdown.TabIndex = 26
        Me.optShutdown.TabStop = True
        Me.optShutdown.Text = "ShutDown"
        Me.optShutdown.UseVisualStyleBackColor = True
        '
        'optReboot
        '
        Me.optReboot.AutoSize = True
        Me.optReboot.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optReboot.Location = New System.Drawing.Point(211, 55)
        Me.optReboot.Name = "optReboot"
        Me.optReboot.Size = New System.Drawing.Size(60, 19)
        Me.optReboot.TabIndex = 27
        Me.optReboot.Text = "Reboot"
        Me.optReboot.UseVisualStyleBackColor = True
        '
        'Cmd1
        '
        Me.Cmd1.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd1.Location = New System.Drawing.Point(178, 29)
        Me.Cmd1.Name = "Cmd1"
        Me.Cmd1.Size = New System.Drawing.Size(26, 23)
        Me.Cmd1.TabIndex = 28
        Me.Cmd1.TabStop = False
        Me.Cmd1.Text = "1"
        Me.Cmd1.UseVisualStyleBackColor = True
        '
        'Cmd5
        '
        Me.Cmd5.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd5.Location = New System.Drawing.Point(204, 29)
        Me.Cmd5.Name = "Cmd5"
        Me.Cmd5.Size = New System.Drawing.Size(26, 23)
        Me.Cmd5.TabIndex = 29
        Me.Cmd5.TabStop = False
        Me.Cmd5.Text = "5"
        Me.Cmd5.UseVisualStyleBackColor = True
        '
        'Cmd10
        '
        Me.Cmd10.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd10.Location = New System.Drawing.Point(230, 29)
        Me.Cmd10.Name = "Cmd10"
        Me.Cmd10.Size = New System.Drawing.Size(30, 23)
        Me.Cmd10.TabIndex = 30
        Me.Cmd10.TabStop = False
        Me.Cmd10.Text = "10"
        Me.Cmd10.UseVisualStyleBackColor = True
        '
        'Cmd185
        '
        Me.Cmd185.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd185.Location = New System.Drawing.Point(260, 29)
        Me.Cmd185.Name = "Cmd185"
        Me.Cmd185.Size = New System.Drawing.Size(40, 23)
        Me.Cmd185.TabIndex = 31
        Me.Cmd185.TabStop = False
        Me.Cmd185.Text = "185"
        Me.Cmd185.UseVisualStyleBackColor = True
        '
        'ChkLog
        '
        Me.ChkLog.AutoSize = True
        Me.ChkLog.Location = New System.Drawing.Point(12, 127)
        Me.ChkLog.Name = "ChkLog"
        Me.ChkLog.Size = New System.Drawing.Size(76, 16)
        Me.ChkLog.TabIndex = 32
        Me.ChkLog.Text = "ログの出力"
        Me.ChkLog.UseVisualStyleBackColor = True
        '
        'txtMonthNum
        '
        Me.txtMonthNum.Location = New System.Drawing.Point(257, 125)
        Me.txtMonthNum.MaxLength = 2
        Me.txtMonthNum.Name = "txtMonthNum"
        Me.txtMonthNum.Size = New System.Drawing.Size(43, 19)
        Me.txtMonthNum.TabIndex = 33
        Me.txtMonthNum.TabStop = False
        Me.txtMonthNum.Text = "99"
        Me.txtMonthNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(130, 129)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(125, 12)
        Me.Label21.TabIndex = 34
        Me.Label21.Text = "ログファイル保存期間(月)"
        '
        'chkLogMailSend
        '
        Me.chkLogMailSend.AutoSize = True
        Me.chkLogMailSend.Location = New System.Drawing.Point(322, 85)
        Me.chkLogMailSend.Name = "chkLogMailSend"
        Me.chkLogMailSend.Size = New System.Drawing.Size(156, 16)
        Me.chkLogMailSend.TabIndex = 35
        Me.chkLogMailSend.TabStop = False
        Me.chkLogMailSend.Text = "ログファイルをメール送信する"
        Me.chkLogMailSend.UseVisualStyleBackColor = True
        '
        'panMail
        '
        Me.panMail.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panMail.Controls.Add(Me.cmdPW)
        Me.panMail.Controls.Add(Me.lblSendOK)
        Me.panMail.Controls.Add(Me.Label30)
        Me.panMail.Controls.Add(Me.Label44)
        Me.panMail.Controls.Add(Me.TxtSMTPPort)
        Me.panMail.Controls.Add(Me.ChkSMTPSSL)
        Me.panMail.Controls.Add(Me.Label22)
        Me.panMail.Controls.Add(Me.Label23)
        Me.panMail.Controls.Add(Me.TxtFromMailAddr)
        Me.panMail.Controls.Add(Me.Label24)
        Me.panMail.Controls.Add(Me.CmdSendTest)
        Me.panMail.Controls.Add(Me.TxtSendMailAddr)
        Me.panMail.Controls.Add(Me.TxtSMTPPass)
        Me.panMail.Controls.Add(Me.TxtSMTPUser)
        Me.panMail.Controls.Add(Me.TxtSMTPAddr)
        Me.panMail.Controls.Add(Me.Label25)
        Me.panMail.Controls.Add(Me.Label26)
        Me.panMail.Controls.Add(Me.Label27)
        Me.panMail.Controls.Add(Me.Label28)
        Me.panMail.Location = New System.Drawing.Point(340, 107)
        Me.panMail.Name = "panMail"
        Me.panMail.Size = New System.Drawing.Size(448, 255)
        Me.panMail.TabIndex = 36
        '
        'cmdPW
        '
        Me.cmdPW.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPW.Location = New System.Drawing.Point(263, 91)
        Me.cmdPW.Name = "cmdPW"
        Me.cmdPW.Size = New System.Drawing.Size(26, 20)
        Me.cmdPW.TabIndex = 131
        Me.cmdPW.TabStop = False
        Me.cmdPW.Text = "*"
        Me.cmdPW.UseVisualStyleBackColor = True
        '
        'lblSendOK
        '
        Me.lblSendOK.BackColor = System.Drawing.Color.Blue
        Me.lblSendOK.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSendOK.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSendOK.ForeColor = System.Drawing.Color.White
        Me.lblSendOK.Location = New System.Drawing.Point(107, 14)
        Me.lblSendOK.Name = "lblSendOK"
        Me.lblSendOK.Size = New System.Drawing.Size(133, 21)
        Me.lblSendOK.TabIndex = 130
        Me.lblSendOK.Text = "Mail Send OK"
        Me.lblSendOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSendOK.Visible = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(12, 53)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(81, 12)
        Me.Label30.TabIndex = 129
        Me.Label30.Text = "サーバーアドレス"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(295, 115)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(113, 12)
        Me.Label44.TabIndex = 128
        Me.Label44.Text = "※ Gmailのときは、587"
        '
        'TxtSMTPPort
        '
        Me.TxtSMTPPort.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtSMTPPort.Location = New System.Drawing.Point(249, 112)
        Me.TxtSMTPPort.MaxLength = 6
        Me.TxtSMTPPort.Name = "TxtSMTPPort"
        Me.TxtSMTPPort.Size = New System.Drawing.Size(40, 19)
        Me.TxtSMTPPort.TabIndex = 116
        Me.TxtSMTPPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ChkSMTPSSL
        '
        Me.ChkSMTPSSL.AutoSize = True
        Me.ChkSMTPSSL.Location = New System.Drawing.Point(100, 114)
        Me.ChkSMTPSSL.Name = "ChkSMTPSSL"
        Me.ChkSMTPSSL.Size = New System.Drawing.Size(96, 16)
        Me.ChkSMTPSSL.TabIndex = 127
        Me.ChkSMTPSSL.TabStop = False
        Me.ChkSMTPSSL.Text = "SSLを使用する"
        Me.ChkSMTPSSL.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(11, 115)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(59, 12)
        Me.Label22.TabIndex = 126
        Me.Label22.Text = "SSLの使用"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(96, 203)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(171, 12)
        Me.Label23.TabIndex = 125
        Me.Label23.Text = "※　複数指定は、,(カンマ)で区切る"
        '
        'TxtFromMailAddr
        '
        Me.TxtFromMailAddr.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtFromMailAddr.Location = New System.Drawing.Point(98, 220)
        Me.TxtFromMailAddr.Name = "TxtFromMailAddr"
        Me.TxtFromMailAddr.Size = New System.Drawing.Size(336, 19)
        Me.TxtFromMailAddr.TabIndex = 118
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(11, 222)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(69, 24)
        Me.Label24.TabIndex = 124
        Me.Label24.Text = "送信元" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "メールアドレス"
        '
        'CmdSendTest
        '
        Me.CmdSendTest.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CmdSendTest.Location = New System.Drawing.Point(359, 5)
        Me.CmdSendTest.Name = "CmdSendTest"
        Me.CmdSendTest.Size = New System.Drawing.Size(75, 42)
        Me.CmdSendTest.TabIndex = 123
        Me.CmdSendTest.TabStop = False
        Me.CmdSendTest.Text = "送信テスト"
        Me.CmdSendTest.UseVisualStyleBackColor = False
        '
        'TxtSendMailAddr
        '
        Me.TxtSendMailAddr.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtSendMailAddr.Location = New System.Drawing.Point(98, 140)
        Me.TxtSendMailAddr.Multiline = True
        Me.TxtSendMailAddr.Name = "TxtSendMailAddr"
        Me.TxtSendMailAddr.Size = New System.Drawing.Size(336, 60)
        Me.TxtSendMailAddr.TabIndex = 117
        '
        'TxtSMTPPass
        '
        Me.TxtSMTPPass.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtSMTPPass.Location = New System.Drawing.Point(98, 91)
        Me.TxtSMTPPass.Name = "TxtSMTPPass"
        Me.TxtSMTPPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtSMTPPass.Size = New System.Drawing.Size(159, 19)
        Me.TxtSMTPPass.TabIndex = 115
        '
        'TxtSMTPUser
        '
        Me.TxtSMTPUser.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtSMTPUser.Location = New System.Drawing.Point(98, 71)
        Me.TxtSMTPUser.Name = "TxtSMTPUser"
        Me.TxtSMTPUser.Size = New System.Drawing.Size(255, 19)
        Me.TxtSMTPUser.TabIndex = 114
        '
        'TxtSMTPAddr
        '
        Me.TxtSMTPAddr.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtSMTPAddr.Location = New System.Drawing.Point(97, 50)
        Me.TxtSMTPAddr.Name = "TxtSMTPAddr"
        Me.TxtSMTPAddr.Size = New System.Drawing.Size(256, 19)
        Me.TxtSMTPAddr.TabIndex = 113
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(11, 140)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(69, 24)
        Me.Label25.TabIndex = 122
        Me.Label25.Text = "通知先" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "メールアドレス"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(12, 94)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(52, 12)
        Me.Label26.TabIndex = 121
        Me.Label26.Text = "パスワード"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(12, 73)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(45, 12)
        Me.Label27.TabIndex = 120
        Me.Label27.Text = "ユーザー"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(11, 18)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(35, 12)
        Me.Label28.TabIndex = 119
        Me.Label28.Text = "SMTP"
        '
        'Label107
        '
        Me.Label107.BackColor = System.Drawing.Color.Navy
        Me.Label107.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label107.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label107.ForeColor = System.Drawing.Color.White
        Me.Label107.Location = New System.Drawing.Point(118, 342)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(47, 18)
        Me.Label107.TabIndex = 106
        Me.Label107.Text = "Sample"
        Me.Label107.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label106
        '
        Me.Label106.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label106.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label106.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.ForeColor = System.Drawing.Color.White
        Me.Label106.Location = New System.Drawing.Point(118, 321)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(47, 18)
        Me.Label106.TabIndex = 105
        Me.Label106.Text = "Sample"
        Me.Label106.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label105
        '
        Me.Label105.BackColor = System.Drawing.Color.Blue
        Me.Label105.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label105.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label105.ForeColor = System.Drawing.Color.White
        Me.Label105.Location = New System.Drawing.Point(118, 301)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(47, 18)
        Me.Label105.TabIndex = 104
        Me.Label105.Text = "Sample"
        Me.Label105.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label104
        '
        Me.Label104.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label104.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label104.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label104.ForeColor = System.Drawing.Color.White
        Me.Label104.Location = New System.Drawing.Point(118, 279)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(47, 18)
        Me.Label104.TabIndex = 103
        Me.Label104.Text = "Sample"
        Me.Label104.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label103
        '
        Me.Label103.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label103.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label103.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label103.ForeColor = System.Drawing.Color.Yellow
        Me.Label103.Location = New System.Drawing.Point(118, 258)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(47, 18)
        Me.Label103.TabIndex = 102
        Me.Label103.Text = "Sample"
        Me.Label103.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label121
        '
        Me.Label121.BackColor = System.Drawing.Color.Maroon
        Me.Label121.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label121.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label121.ForeColor = System.Drawing.Color.White
        Me.Label121.Location = New System.Drawing.Point(224, 300)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(47, 18)
        Me.Label121.TabIndex = 100
        Me.Label121.Text = "Sample"
        Me.Label121.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label120
        '
        Me.Label120.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label120.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label120.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label120.ForeColor = System.Drawing.Color.White
        Me.Label120.Location = New System.Drawing.Point(224, 279)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(47, 18)
        Me.Label120.TabIndex = 99
        Me.Label120.Text = "Sample"
        Me.Label120.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label119
        '
        Me.Label119.BackColor = System.Drawing.Color.Red
        Me.Label119.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label119.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label119.ForeColor = System.Drawing.Color.White
        Me.Label119.Location = New System.Drawing.Point(224, 258)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(47, 18)
        Me.Label119.TabIndex = 98
        Me.Label119.Text = "Sample"
        Me.Label119.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label118
        '
        Me.Label118.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label118.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label118.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label118.ForeColor = System.Drawing.Color.Black
        Me.Label118.Location = New System.Drawing.Point(224, 237)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(47, 18)
        Me.Label118.TabIndex = 97
        Me.Label118.Text = "Sample"
        Me.Label118.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label117
        '
        Me.Label117.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label117.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label117.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label117.ForeColor = System.Drawing.Color.Black
        Me.Label117.Location = New System.Drawing.Point(224, 216)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(47, 18)
        Me.Label117.TabIndex = 96
        Me.Label117.Text = "Sample"
        Me.Label117.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label113
        '
        Me.Label113.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label113.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label113.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label113.ForeColor = System.Drawing.Color.White
        Me.Label113.Location = New System.Drawing.Point(171, 299)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(47, 18)
        Me.Label113.TabIndex = 95
        Me.Label113.Text = "Sample"
        Me.Label113.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label112
        '
        Me.Label112.BackColor = System.Drawing.Color.Green
        Me.Label112.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label112.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label112.ForeColor = System.Drawing.Color.White
        Me.Label112.Location = New System.Drawing.Point(171, 279)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(47, 18)
        Me.Label112.TabIndex = 94
        Me.Label112.Text = "Sample"
        Me.Label112.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label111
        '
        Me.Label111.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label111.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label111.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label111.ForeColor = System.Drawing.Color.White
        Me.Label111.Location = New System.Drawing.Point(171, 258)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(47, 18)
        Me.Label111.TabIndex = 93
        Me.Label111.Text = "Sample"
        Me.Label111.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label110
        '
        Me.Label110.BackColor = System.Drawing.Color.Lime
        Me.Label110.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label110.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label110.ForeColor = System.Drawing.Color.Black
        Me.Label110.Location = New System.Drawing.Point(171, 238)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(47, 18)
        Me.Label110.TabIndex = 92
        Me.Label110.Text = "Sample"
        Me.Label110.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label109
        '
        Me.Label109.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label109.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label109.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label109.ForeColor = System.Drawing.Color.Black
        Me.Label109.Location = New System.Drawing.Point(171, 216)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(47, 18)
        Me.Label109.TabIndex = 91
        Me.Label109.Text = "Sample"
        Me.Label109.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label115
        '
        Me.Label115.BackColor = System.Drawing.Color.Olive
        Me.Label115.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label115.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label115.ForeColor = System.Drawing.Color.White
        Me.Label115.Location = New System.Drawing.Point(171, 341)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(47, 18)
        Me.Label115.TabIndex = 88
        Me.Label115.Text = "Sample"
        Me.Label115.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label114
        '
        Me.Label114.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label114.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label114.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label114.ForeColor = System.Drawing.Color.White
        Me.Label114.Location = New System.Drawing.Point(171, 321)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(47, 18)
        Me.Label114.TabIndex = 87
        Me.Label114.Text = "Sample"
        Me.Label114.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.Yellow
        Me.Label51.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label51.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.Black
        Me.Label51.Location = New System.Drawing.Point(65, 299)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(47, 18)
        Me.Label51.TabIndex = 86
        Me.Label51.Text = "Sample"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label52.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label52.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.Black
        Me.Label52.Location = New System.Drawing.Point(65, 279)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(47, 18)
        Me.Label52.TabIndex = 85
        Me.Label52.Text = "Sample"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label102
        '
        Me.Label102.BackColor = System.Drawing.Color.Silver
        Me.Label102.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label102.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label102.ForeColor = System.Drawing.Color.Black
        Me.Label102.Location = New System.Drawing.Point(118, 236)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(47, 18)
        Me.Label102.TabIndex = 80
        Me.Label102.Text = "Sample"
        Me.Label102.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label101
        '
        Me.Label101.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label101.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label101.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label101.ForeColor = System.Drawing.Color.Black
        Me.Label101.Location = New System.Drawing.Point(118, 215)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(47, 18)
        Me.Label101.TabIndex = 79
        Me.Label101.Text = "Sample"
        Me.Label101.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label100
        '
        Me.Label100.BackColor = System.Drawing.Color.White
        Me.Label100.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label100.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label100.ForeColor = System.Drawing.Color.Black
        Me.Label100.Location = New System.Drawing.Point(118, 194)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(47, 18)
        Me.Label100.TabIndex = 78
        Me.Label100.Text = "Sample"
        Me.Label100.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtLogIntervalMin
        '
        Me.txtLogIntervalMin.Location = New System.Drawing.Point(435, 52)
        Me.txtLogIntervalMin.MaxLength = 3
        Me.txtLogIntervalMin.Name = "txtLogIntervalMin"
        Me.txtLogIntervalMin.Size = New System.Drawing.Size(43, 19)
        Me.txtLogIntervalMin.TabIndex = 107
        Me.txtLogIntervalMin.TabStop = False
        Me.txtLogIntervalMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(338, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(91, 12)
        Me.Label9.TabIndex = 108
        Me.Label9.Text = "ログ作成間隔(分)"
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(126, 331)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(194, 23)
        Me.lblMessage.TabIndex = 111
        Me.lblMessage.Text = "処理中です..."
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMessage.Visible = False
        '
        'frmColor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 367)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtLogIntervalMin)
        Me.Controls.Add(Me.Label107)
        Me.Controls.Add(Me.Label106)
        Me.Controls.Add(Me.Label105)
        Me.Controls.Add(Me.Label104)
        Me.Controls.Add(Me.Label103)
        Me.Controls.Add(Me.Label121)
        Me.Controls.Add(Me.Label120)
        Me.Controls.Add(Me.Label119)
        Me.Controls.Add(Me.Label118)
        Me.Controls.Add(Me.Label117)
        Me.Controls.Add(Me.Label113)
        Me.Controls.Add(Me.Label112)
        Me.Controls.Add(Me.Label111)
        Me.Controls.Add(Me.Label110)
        Me.Controls.Add(Me.Label109)
        Me.Controls.Add(Me.Label115)
        Me.Controls.Add(Me.Label114)
        Me.Controls.Add(Me.Label51)
        Me.Controls.Add(Me.Label52)
        Me.Controls.Add(Me.Label102)
        Me.Controls.Add(Me.Label101)
        Me.Controls.Add(Me.Label100)
        Me.Controls.Add(Me.panMail)
        Me.Controls.Add(Me.chkLogMailSend)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txtMonthNum)
        Me.Controls.Add(Me.ChkLog)
        Me.Controls.Add(Me.Cmd185)
        Me.Controls.Add(Me.Cmd10)
        Me.Controls.Add(Me.Cmd5)
        Me.Controls.Add(Me.Cmd1)
        Me.Controls.Add(Me.optReboot)
        Me.Controls.Add(Me.optShutdown)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.CmbNic)
        Me.Controls.Add(Me.CmdUpDate)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.TxtNum)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label116)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label108)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblSample)
        Me.Controls.Add(Me.CmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmColor"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "設定"
        Me.panMail.ResumeLayout(False)
        Me.panMail.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblSample As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TxtNum As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents CmdUpDate As System.Windows.Forms.Button
    Friend WithEvents CmbNic As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents optShutdown As System.Windows.Forms.RadioButton
    Friend WithEvents optReboot As System.Windows.Forms.RadioButton
    Friend WithEvents Cmd1 As System.Windows.Forms.Button
    Friend WithEvents Cmd5 As System.Windows.Forms.Button
    Friend WithEvents Cmd10 As System.Windows.Forms.Button
    Friend WithEvents Cmd185 As System.Windows.Forms.Button
    Friend WithEvents ChkLog As System.Windows.Forms.CheckBox
    Friend WithEvents txtMonthNum As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents chkLogMailSend As System.Windows.Forms.CheckBox
    Friend WithEvents panMail As System.Windows.Forms.Panel
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents TxtSMTPPort As System.Windows.Forms.TextBox
    Friend WithEvents ChkSMTPSSL As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TxtFromMailAddr As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents CmdSendTest As System.Windows.Forms.Button
    Friend WithEvents TxtSendMailAddr As System.Windows.Forms.TextBox
    Friend WithEvents TxtSMTPPass As System.Windows.Forms.TextBox
    Friend WithEvents TxtSMTPUser As System.Windows.Forms.TextBox
    Friend WithEvents TxtSMTPAddr As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtLogIntervalMin As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblSendOK As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents cmdPW As System.Windows.Forms.Button
End Class
