<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPcMoniter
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPcMoniter))
        Me.lblCompName = New System.Windows.Forms.Label()
        Me.lblIpAddress = New System.Windows.Forms.Label()
        Me.CmdStartUp = New System.Windows.Forms.Button()
        Me.CmdEnd = New System.Windows.Forms.Button()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.lblMemoryFree = New System.Windows.Forms.Label()
        Me.lblMemory = New System.Windows.Forms.Label()
        Me.lblDrvSpaceC = New System.Windows.Forms.Label()
        Me.lblDrvFreeC = New System.Windows.Forms.Label()
        Me.objTimer = New System.Windows.Forms.Timer(Me.components)
        Me.CmdColor = New System.Windows.Forms.Button()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblDrvC = New System.Windows.Forms.Label()
        Me.CmdShare = New System.Windows.Forms.Button()
        Me.lblSwapSize = New System.Windows.Forms.Label()
        Me.lblSwapFreeSize = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.lblACPU = New System.Windows.Forms.Label()
        Me.lblADisk = New System.Windows.Forms.Label()
        Me.CmdOpen = New System.Windows.Forms.Button()
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.CmdLogOut = New System.Windows.Forms.Button()
        Me.CmdGetAppList = New System.Windows.Forms.Button()
        Me.CmdTask = New System.Windows.Forms.Button()
        Me.CmdLogOutTime = New System.Windows.Forms.Button()
        Me.CmdHyperOff = New System.Windows.Forms.Button()
        Me.CmdHyperOn = New System.Windows.Forms.Button()
        Me.lblReceived = New System.Windows.Forms.Label()
        Me.lblSend = New System.Windows.Forms.Label()
        Me.CmdControl = New System.Windows.Forms.Button()
        Me.CmdOpenLogFolder = New System.Windows.Forms.Button()
        Me.lblOSversion = New System.Windows.Forms.Label()
        Me.cmdLock = New System.Windows.Forms.Button()
        Me.cmdExplorer = New System.Windows.Forms.Button()
        Me.lblNotePC = New System.Windows.Forms.Label()
        Me.chkUSB = New System.Windows.Forms.CheckBox()
        Me.PicG = New System.Windows.Forms.PictureBox()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.PanShoutDown = New System.Windows.Forms.Panel()
        Me.lblTimeShoutDownDisp = New System.Windows.Forms.Label()
        Me.lblTimeLast = New System.Windows.Forms.Label()
        Me.lblTitle2 = New System.Windows.Forms.Label()
        Me.lblTimeShoutDown = New System.Windows.Forms.Label()
        Me.lblTitle1 = New System.Windows.Forms.Label()
        Me.CmdCancel = New System.Windows.Forms.Button()
        Me.lblNicName = New System.Windows.Forms.Label()
        Me.txtMonthNum = New System.Windows.Forms.TextBox()
        Me.ChkLogFile = New System.Windows.Forms.CheckBox()
        Me.lblPrevDelDay = New System.Windows.Forms.Label()
        Me.lblPower = New System.Windows.Forms.Button()
        Me.ChkLogSendMail = New System.Windows.Forms.CheckBox()
        Me.txtDelNumDay = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtLogIntervalMin = New System.Windows.Forms.TextBox()
        Me.lblSendOK = New System.Windows.Forms.Label()
        Me.txtNextPcInfo = New System.Windows.Forms.TextBox()
        Me.txtNextPutLog = New System.Windows.Forms.TextBox()
        Me.cmdPut = New System.Windows.Forms.Button()
        CType(Me.PicG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanShoutDown.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCompName
        '
        Me.lblCompName.BackColor = System.Drawing.SystemColors.Desktop
        Me.lblCompName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCompName.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCompName.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompName.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCompName.Location = New System.Drawing.Point(4, 8)
        Me.lblCompName.Name = "lblCompName"
        Me.lblCompName.Size = New System.Drawing.Size(172, 23)
        Me.lblCompName.TabIndex = 0
        Me.lblCompName.Tag = "COLOR"
        Me.lblCompName.Text = "ComputerName"
        Me.lblCompName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.objToolTip.SetToolTip(Me.lblCompName, "コンピュータ名 (左クリックのまま、表示位置の移動)")
        '
        'lblIpAddress
        '
        Me.lblIpAddress.BackColor = System.Drawing.SystemColors.Desktop
        Me.lblIpAddress.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIpAddress.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblIpAddress.Location = New System.Drawing.Point(107, 35)
        Me.lblIpAddress.Name = "lblIpAddress"
        Me.lblIpAddress.Size = New System.Drawing.Size(94, 19)
        Me.lblIpAddress.TabIndex = 1
        Me.lblIpAddress.Tag = "COLOR"
        Me.lblIpAddress.Text = "IpAddress"
        Me.lblIpAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.objToolTip.SetToolTip(Me.lblIpAddress, "Ipアドレス")
        '
        'CmdStartUp
        '
        Me.CmdStartUp.BackColor = System.Drawing.SystemColors.Desktop
        Me.CmdStartUp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdStartUp.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdStartUp.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.CmdStartUp.Location = New System.Drawing.Point(278, 8)
        Me.CmdStartUp.Name = "CmdStartUp"
        Me.CmdStartUp.Size = New System.Drawing.Size(71, 24)
        Me.CmdStartUp.TabIndex = 2
        Me.CmdStartUp.TabStop = False
        Me.CmdStartUp.Tag = ""
        Me.CmdStartUp.Text = "SetStartUp"
        Me.objToolTip.SetToolTip(Me.CmdStartUp, "StartUp")
        Me.CmdStartUp.UseVisualStyleBackColor = False
        '
        'CmdEnd
        '
        Me.CmdEnd.BackColor = System.Drawing.SystemColors.Desktop
        Me.CmdEnd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdEnd.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdEnd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.CmdEnd.Location = New System.Drawing.Point(392, 8)
        Me.CmdEnd.Name = "CmdEnd"
        Me.CmdEnd.Size = New System.Drawing.Size(42, 24)
        Me.CmdEnd.TabIndex = 3
        Me.CmdEnd.TabStop = False
        Me.CmdEnd.Tag = ""
        Me.CmdEnd.Text = "Close"
        Me.objToolTip.SetToolTip(Me.CmdEnd, "The end of the program")
        Me.CmdEnd.UseVisualStyleBackColor = False
        '
        'lblUserName
        '
        Me.lblUserName.BackColor = System.Drawing.SystemColors.Desktop
        Me.lblUserName.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserName.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblUserName.Location = New System.Drawing.Point(9, 35)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(94, 19)
        Me.lblUserName.TabIndex = 4
        Me.lblUserName.Tag = "COLOR"
        Me.lblUserName.Text = "UserName"
        Me.lblUserName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.objToolTip.SetToolTip(Me.lblUserName, "ログインユーザー名(ダブルクリックでヘルプ)")
        '
        'lblMemoryFree
        '
        Me.lblMemoryFree.BackColor = System.Drawing.Color.White
        Me.lblMemoryFree.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMemoryFree.ForeColor = System.Drawing.Color.Blue
        Me.lblMemoryFree.Location = New System.Drawing.Point(47, 58)
        Me.lblMemoryFree.Name = "lblMemoryFree"
        Me.lblMemoryFree.Size = New System.Drawing.Size(73, 19)
        Me.lblMemoryFree.TabIndex = 5
        Me.lblMemoryFree.Tag = ""
        Me.lblMemoryFree.Text = "Free Mem"
        Me.lblMemoryFree.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.objToolTip.SetToolTip(Me.lblMemoryFree, "メモリ空き容量")
        '
        'lblMemory
        '
        Me.lblMemory.BackColor = System.Drawing.Color.White
        Me.lblMemory.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMemory.ForeColor = System.Drawing.Color.Black
        Me.lblMemory.Location = New System.Drawing.Point(126, 58)
        Me.lblMemory.Name = "lblMemory"
        Me.lblMemory.Size = New System.Drawing.Size(78, 19)
        Me.lblMemory.TabIndex = 6
        Me.lblMemory.Tag = "COLOR"
        Me.lblMemory.Text = "Memory"
        Me.lblMemory.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.objToolTip.SetToolTip(Me.lblMemory, "メモリ容量")
        '
        'lblDrvSpaceC
        '
        Me.lblDrvSpaceC.BackColor = System.Drawing.Color.White
        Me.lblDrvSpaceC.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDrvSpaceC.ForeColor = System.Drawing.Color.Black
        Me.lblDrvSpaceC.Location = New System.Drawing.Point(126, 80)
        Me.lblDrvSpaceC.Name = "lblDrvSpaceC"
        Me.lblDrvSpaceC.Size = New System.Drawing.Size(78, 19)
        Me.lblDrvSpaceC.TabIndex = 8
        Me.lblDrvSpaceC.Tag = "COLOR"
        Me.lblDrvSpaceC.Text = "C-Drv"
        Me.lblDrvSpaceC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.objToolTip.SetToolTip(Me.lblDrvSpaceC, "Cドライブ容量")
        '
        'lblDrvFreeC
        '
        Me.lblDrvFreeC.BackColor = System.Drawing.Color.White
        Me.lblDrvFreeC.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDrvFreeC.ForeColor = System.Drawing.Color.Black
        Me.lblDrvFreeC.Location = New System.Drawing.Point(47, 80)
        Me.lblDrvFreeC.Name = "lblDrvFreeC"
        Me.lblDrvFreeC.Size = New System.Drawing.Size(73, 19)
        Me.lblDrvFreeC.TabIndex = 7
        Me.lblDrvFreeC.Tag = "COLOR"
        Me.lblDrvFreeC.Text = "Free C-Drv"
        Me.lblDrvFreeC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.objToolTip.SetToolTip(Me.lblDrvFreeC, "Cドライブ空き容量")
        '
        'objTimer
        '
        Me.objTimer.Interval = 1000
        '
        'CmdColor
        '
        Me.CmdColor.BackColor = System.Drawing.SystemColors.Desktop
        Me.CmdColor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdColor.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdColor.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.CmdColor.Location = New System.Drawing.Point(360, 8)
        Me.CmdColor.Name = "CmdColor"
        Me.CmdColor.Size = New System.Drawing.Size(24, 24)
        Me.CmdColor.TabIndex = 10
        Me.CmdColor.TabStop = False
        Me.CmdColor.Tag = ""
        Me.CmdColor.Text = "!"
        Me.objToolTip.SetToolTip(Me.CmdColor, "Setting")
        Me.CmdColor.UseVisualStyleBackColor = False
        '
        'lblDrvC
        '
        Me.lblDrvC.BackColor = System.Drawing.Color.White
        Me.lblDrvC.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDrvC.ForeColor = System.Drawing.Color.Black
        Me.lblDrvC.Location = New System.Drawing.Point(10, 80)
        Me.lblDrvC.Name = "lblDrvC"
        Me.lblDrvC.Size = New System.Drawing.Size(31, 19)
        Me.lblDrvC.TabIndex = 11
        Me.lblDrvC.Tag = "COLOR"
        Me.lblDrvC.Text = "C"
        Me.lblDrvC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.lblDrvC, "Cドライブ空き容量")
        '
        'CmdShare
        '
        Me.CmdShare.BackColor = System.Drawing.Color.Red
        Me.CmdShare.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdShare.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdShare.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.CmdShare.Location = New System.Drawing.Point(225, 201)
        Me.CmdShare.Name = "CmdShare"
        Me.CmdShare.Size = New System.Drawing.Size(31, 21)
        Me.CmdShare.TabIndex = 13
        Me.CmdShare.TabStop = False
        Me.CmdShare.Tag = ""
        Me.CmdShare.Text = "F"
        Me.objToolTip.SetToolTip(Me.CmdShare, "Share Folder List")
        Me.CmdShare.UseVisualStyleBackColor = False
        Me.CmdShare.Visible = False
        '
        'lblSwapSize
        '
        Me.lblSwapSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSwapSize.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSwapSize.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSwapSize.Location = New System.Drawing.Point(96, 237)
        Me.lblSwapSize.Name = "lblSwapSize"
        Me.lblSwapSize.Size = New System.Drawing.Size(68, 19)
        Me.lblSwapSize.TabIndex = 16
        Me.lblSwapSize.Tag = "COLOR"
        Me.lblSwapSize.Text = "Swap Mem"
        Me.lblSwapSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.objToolTip.SetToolTip(Me.lblSwapSize, "仮想メモリ容量")
        Me.lblSwapSize.Visible = False
        '
        'lblSwapFreeSize
        '
        Me.lblSwapFreeSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSwapFreeSize.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSwapFreeSize.ForeColor = System.Drawing.Color.Blue
        Me.lblSwapFreeSize.Location = New System.Drawing.Point(22, 237)
        Me.lblSwapFreeSize.Name = "lblSwapFreeSize"
        Me.lblSwapFreeSize.Size = New System.Drawing.Size(68, 19)
        Me.lblSwapFreeSize.TabIndex = 15
        Me.lblSwapFreeSize.Tag = ""
        Me.lblSwapFreeSize.Text = "Swap Free Mem"
        Me.lblSwapFreeSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.objToolTip.SetToolTip(Me.lblSwapFreeSize, "仮想メモリ空き容量")
        Me.lblSwapFreeSize.Visible = False
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.White
        Me.lblTime.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.ForeColor = System.Drawing.Color.Black
        Me.lblTime.Location = New System.Drawing.Point(361, 35)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(73, 19)
        Me.lblTime.TabIndex = 19
        Me.lblTime.Tag = "AA"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.lblTime, "OS稼働時間(システム権限必要)")
        '
        'lblACPU
        '
        Me.lblACPU.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblACPU.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblACPU.ForeColor = System.Drawing.Color.Red
        Me.lblACPU.Location = New System.Drawing.Point(209, 58)
        Me.lblACPU.Name = "lblACPU"
        Me.lblACPU.Size = New System.Drawing.Size(65, 19)
        Me.lblACPU.TabIndex = 21
        Me.lblACPU.Tag = ""
        Me.lblACPU.Text = "000"
        Me.lblACPU.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.objToolTip.SetToolTip(Me.lblACPU, "CPU 使用率")
        '
        'lblADisk
        '
        Me.lblADisk.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblADisk.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblADisk.ForeColor = System.Drawing.Color.White
        Me.lblADisk.Location = New System.Drawing.Point(277, 58)
        Me.lblADisk.Name = "lblADisk"
        Me.lblADisk.Size = New System.Drawing.Size(65, 19)
        Me.lblADisk.TabIndex = 22
        Me.lblADisk.Tag = ""
        Me.lblADisk.Text = "000"
        Me.lblADisk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.objToolTip.SetToolTip(Me.lblADisk, "Disk 使用率")
        '
        'CmdOpen
        '
        Me.CmdOpen.BackColor = System.Drawing.SystemColors.Desktop
        Me.CmdOpen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdOpen.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdOpen.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.CmdOpen.Location = New System.Drawing.Point(245, 8)
        Me.CmdOpen.Name = "CmdOpen"
        Me.CmdOpen.Size = New System.Drawing.Size(16, 24)
        Me.CmdOpen.TabIndex = 23
        Me.CmdOpen.TabStop = False
        Me.CmdOpen.Tag = ""
        Me.CmdOpen.Text = "O"
        Me.objToolTip.SetToolTip(Me.CmdOpen, "Door Open")
        Me.CmdOpen.UseVisualStyleBackColor = False
        '
        'CmdClose
        '
        Me.CmdClose.BackColor = System.Drawing.SystemColors.Desktop
        Me.CmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdClose.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdClose.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.CmdClose.Location = New System.Drawing.Point(260, 8)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(16, 24)
        Me.CmdClose.TabIndex = 24
        Me.CmdClose.TabStop = False
        Me.CmdClose.Tag = ""
        Me.CmdClose.Text = "C"
        Me.objToolTip.SetToolTip(Me.CmdClose, "Door Closed")
        Me.CmdClose.UseVisualStyleBackColor = False
        '
        'CmdLogOut
        '
        Me.CmdLogOut.BackColor = System.Drawing.SystemColors.Desktop
        Me.CmdLogOut.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdLogOut.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdLogOut.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.CmdLogOut.Location = New System.Drawing.Point(178, 8)
        Me.CmdLogOut.Name = "CmdLogOut"
        Me.CmdLogOut.Size = New System.Drawing.Size(26, 24)
        Me.CmdLogOut.TabIndex = 25
        Me.CmdLogOut.TabStop = False
        Me.CmdLogOut.Tag = ""
        Me.CmdLogOut.Text = "S"
        Me.objToolTip.SetToolTip(Me.CmdLogOut, "Shut Down Now")
        Me.CmdLogOut.UseVisualStyleBackColor = False
        '
        'CmdGetAppList
        '
        Me.CmdGetAppList.BackColor = System.Drawing.SystemColors.Desktop
        Me.CmdGetAppList.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdGetAppList.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdGetAppList.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.CmdGetAppList.Location = New System.Drawing.Point(196, 232)
        Me.CmdGetAppList.Name = "CmdGetAppList"
        Me.CmdGetAppList.Size = New System.Drawing.Size(18, 19)
        Me.CmdGetAppList.TabIndex = 26
        Me.CmdGetAppList.TabStop = False
        Me.CmdGetAppList.Tag = ""
        Me.CmdGetAppList.Text = "-"
        Me.objToolTip.SetToolTip(Me.CmdGetAppList, "ApplicationList")
        Me.CmdGetAppList.UseVisualStyleBackColor = False
        Me.CmdGetAppList.Visible = False
        '
        'CmdTask
        '
        Me.CmdTask.BackColor = System.Drawing.SystemColors.Desktop
        Me.CmdTask.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdTask.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdTask.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.CmdTask.Location = New System.Drawing.Point(373, 57)
        Me.CmdTask.Name = "CmdTask"
        Me.CmdTask.Size = New System.Drawing.Size(21, 21)
        Me.CmdTask.TabIndex = 28
        Me.CmdTask.TabStop = False
        Me.CmdTask.Tag = ""
        Me.CmdTask.Text = "T"
        Me.objToolTip.SetToolTip(Me.CmdTask, "Task Manager")
        Me.CmdTask.UseVisualStyleBackColor = False
        '
        'CmdLogOutTime
        '
        Me.CmdLogOutTime.BackColor = System.Drawing.SystemColors.Desktop
        Me.CmdLogOutTime.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdLogOutTime.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdLogOutTime.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.CmdLogOutTime.Location = New System.Drawing.Point(206, 8)
        Me.CmdLogOutTime.Name = "CmdLogOutTime"
        Me.CmdLogOutTime.Size = New System.Drawing.Size(36, 24)
        Me.CmdLogOutTime.TabIndex = 33
        Me.CmdLogOutTime.TabStop = False
        Me.CmdLogOutTime.Tag = ""
        Me.CmdLogOutTime.Text = "O"
        Me.objToolTip.SetToolTip(Me.CmdLogOutTime, "Shut Down Minute")
        Me.CmdLogOutTime.UseVisualStyleBackColor = False
        '
        'CmdHyperOff
        '
        Me.CmdHyperOff.BackColor = System.Drawing.SystemColors.Desktop
        Me.CmdHyperOff.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdHyperOff.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdHyperOff.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.CmdHyperOff.Location = New System.Drawing.Point(370, 171)
        Me.CmdHyperOff.Name = "CmdHyperOff"
        Me.CmdHyperOff.Size = New System.Drawing.Size(31, 19)
        Me.CmdHyperOff.TabIndex = 34
        Me.CmdHyperOff.TabStop = False
        Me.CmdHyperOff.Tag = ""
        Me.CmdHyperOff.Text = "Off"
        Me.CmdHyperOff.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.objToolTip.SetToolTip(Me.CmdHyperOff, "Hypervisor Off ")
        Me.CmdHyperOff.UseVisualStyleBackColor = False
        '
        'CmdHyperOn
        '
        Me.CmdHyperOn.BackColor = System.Drawing.SystemColors.Desktop
        Me.CmdHyperOn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdHyperOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdHyperOn.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.CmdHyperOn.Location = New System.Drawing.Point(404, 171)
        Me.CmdHyperOn.Name = "CmdHyperOn"
        Me.CmdHyperOn.Size = New System.Drawing.Size(30, 19)
        Me.CmdHyperOn.TabIndex = 35
        Me.CmdHyperOn.TabStop = False
        Me.CmdHyperOn.Tag = ""
        Me.CmdHyperOn.Text = "On"
        Me.objToolTip.SetToolTip(Me.CmdHyperOn, "Hypervisor On")
        Me.CmdHyperOn.UseVisualStyleBackColor = False
        '
        'lblReceived
        '
        Me.lblReceived.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblReceived.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceived.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblReceived.Location = New System.Drawing.Point(277, 80)
        Me.lblReceived.Name = "lblReceived"
        Me.lblReceived.Size = New System.Drawing.Size(65, 19)
        Me.lblReceived.TabIndex = 36
        Me.lblReceived.Tag = ""
        Me.lblReceived.Text = "000"
        Me.lblReceived.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.objToolTip.SetToolTip(Me.lblReceived, "受信Mbps")
        '
        'lblSend
        '
        Me.lblSend.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSend.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSend.ForeColor = System.Drawing.Color.Yellow
        Me.lblSend.Location = New System.Drawing.Point(209, 80)
        Me.lblSend.Name = "lblSend"
        Me.lblSend.Size = New System.Drawing.Size(65, 19)
        Me.lblSend.TabIndex = 37
        Me.lblSend.Tag = ""
        Me.lblSend.Text = "000"
        Me.lblSend.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.objToolTip.SetToolTip(Me.lblSend, "送信Mbps")
        '
        'CmdControl
        '
        Me.CmdControl.BackColor = System.Drawing.SystemColors.Desktop
        Me.CmdControl.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdControl.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdControl.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.CmdControl.Location = New System.Drawing.Point(400, 57)
        Me.CmdControl.Name = "CmdControl"
        Me.CmdControl.Size = New System.Drawing.Size(21, 21)
        Me.CmdControl.TabIndex = 38
        Me.CmdControl.TabStop = False
        Me.CmdControl.Tag = ""
        Me.CmdControl.Text = "C"
        Me.objToolTip.SetToolTip(Me.CmdControl, "Control Panel")
        Me.CmdControl.UseVisualStyleBackColor = False
        '
        'CmdOpenLogFolder
        '
        Me.CmdOpenLogFolder.BackColor = System.Drawing.SystemColors.GrayText
        Me.CmdOpenLogFolder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdOpenLogFolder.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdOpenLogFolder.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.CmdOpenLogFolder.Location = New System.Drawing.Point(346, 79)
        Me.CmdOpenLogFolder.Name = "CmdOpenLogFolder"
        Me.CmdOpenLogFolder.Size = New System.Drawing.Size(21, 21)
        Me.CmdOpenLogFolder.TabIndex = 43
        Me.CmdOpenLogFolder.TabStop = False
        Me.CmdOpenLogFolder.Tag = ""
        Me.CmdOpenLogFolder.Text = "O"
        Me.objToolTip.SetToolTip(Me.CmdOpenLogFolder, "ログフォルダーを開く")
        Me.CmdOpenLogFolder.UseVisualStyleBackColor = False
        '
        'lblOSversion
        '
        Me.lblOSversion.AutoEllipsis = True
        Me.lblOSversion.BackColor = System.Drawing.Color.White
        Me.lblOSversion.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOSversion.ForeColor = System.Drawing.Color.Black
        Me.lblOSversion.Location = New System.Drawing.Point(222, 35)
        Me.lblOSversion.Name = "lblOSversion"
        Me.lblOSversion.Size = New System.Drawing.Size(133, 19)
        Me.lblOSversion.TabIndex = 44
        Me.lblOSversion.Tag = "AA"
        Me.lblOSversion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.objToolTip.SetToolTip(Me.lblOSversion, "OS version")
        '
        'cmdLock
        '
        Me.cmdLock.BackColor = System.Drawing.Color.Silver
        Me.cmdLock.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdLock.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLock.ForeColor = System.Drawing.Color.Black
        Me.cmdLock.Location = New System.Drawing.Point(9, 57)
        Me.cmdLock.Name = "cmdLock"
        Me.cmdLock.Size = New System.Drawing.Size(33, 21)
        Me.cmdLock.TabIndex = 45
        Me.cmdLock.TabStop = False
        Me.cmdLock.Tag = ""
        Me.cmdLock.Text = "L"
        Me.objToolTip.SetToolTip(Me.cmdLock, "Lock WorkStation (Double Click)")
        Me.cmdLock.UseVisualStyleBackColor = False
        '
        'cmdExplorer
        '
        Me.cmdExplorer.BackColor = System.Drawing.SystemColors.Desktop
        Me.cmdExplorer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdExplorer.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExplorer.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdExplorer.Location = New System.Drawing.Point(346, 57)
        Me.cmdExplorer.Name = "cmdExplorer"
        Me.cmdExplorer.Size = New System.Drawing.Size(21, 21)
        Me.cmdExplorer.TabIndex = 46
        Me.cmdExplorer.TabStop = False
        Me.cmdExplorer.Tag = ""
        Me.cmdExplorer.Text = "E"
        Me.objToolTip.SetToolTip(Me.cmdExplorer, "Explorer")
        Me.cmdExplorer.UseVisualStyleBackColor = False
        '
        'lblNotePC
        '
        Me.lblNotePC.BackColor = System.Drawing.SystemColors.Desktop
        Me.lblNotePC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNotePC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNotePC.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotePC.ForeColor = System.Drawing.Color.White
        Me.lblNotePC.Location = New System.Drawing.Point(402, 80)
        Me.lblNotePC.Name = "lblNotePC"
        Me.lblNotePC.Size = New System.Drawing.Size(19, 19)
        Me.lblNotePC.TabIndex = 48
        Me.lblNotePC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.lblNotePC, "Note PC")
        Me.lblNotePC.Visible = False
        '
        'chkUSB
        '
        Me.chkUSB.AutoSize = True
        Me.chkUSB.Location = New System.Drawing.Point(205, 38)
        Me.chkUSB.Name = "chkUSB"
        Me.chkUSB.Size = New System.Drawing.Size(15, 14)
        Me.chkUSB.TabIndex = 49
        Me.chkUSB.TabStop = False
        Me.objToolTip.SetToolTip(Me.chkUSB, "USBメモリも表示する")
        Me.chkUSB.UseVisualStyleBackColor = True
        '
        'PicG
        '
        Me.PicG.BackColor = System.Drawing.SystemColors.Desktop
        Me.PicG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicG.Location = New System.Drawing.Point(210, 102)
        Me.PicG.Name = "PicG"
        Me.PicG.Size = New System.Drawing.Size(224, 68)
        Me.PicG.TabIndex = 17
        Me.PicG.TabStop = False
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(448, 58)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(194, 23)
        Me.lblMessage.TabIndex = 30
        Me.lblMessage.Text = "処理中です..."
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMessage.Visible = False
        '
        'PanShoutDown
        '
        Me.PanShoutDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PanShoutDown.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanShoutDown.Controls.Add(Me.lblTimeShoutDownDisp)
        Me.PanShoutDown.Controls.Add(Me.lblTimeLast)
        Me.PanShoutDown.Controls.Add(Me.lblTitle2)
        Me.PanShoutDown.Controls.Add(Me.lblTimeShoutDown)
        Me.PanShoutDown.Controls.Add(Me.lblTitle1)
        Me.PanShoutDown.Controls.Add(Me.CmdCancel)
        Me.PanShoutDown.Location = New System.Drawing.Point(260, 210)
        Me.PanShoutDown.Name = "PanShoutDown"
        Me.PanShoutDown.Size = New System.Drawing.Size(312, 55)
        Me.PanShoutDown.TabIndex = 32
        '
        'lblTimeShoutDownDisp
        '
        Me.lblTimeShoutDownDisp.AutoSize = True
        Me.lblTimeShoutDownDisp.ForeColor = System.Drawing.Color.Blue
        Me.lblTimeShoutDownDisp.Location = New System.Drawing.Point(144, 9)
        Me.lblTimeShoutDownDisp.Name = "lblTimeShoutDownDisp"
        Me.lblTimeShoutDownDisp.Size = New System.Drawing.Size(61, 13)
        Me.lblTimeShoutDownDisp.TabIndex = 5
        Me.lblTimeShoutDownDisp.Text = "HH:mm:ss"
        '
        'lblTimeLast
        '
        Me.lblTimeLast.AutoSize = True
        Me.lblTimeLast.ForeColor = System.Drawing.Color.Blue
        Me.lblTimeLast.Location = New System.Drawing.Point(144, 31)
        Me.lblTimeLast.Name = "lblTimeLast"
        Me.lblTimeLast.Size = New System.Drawing.Size(42, 13)
        Me.lblTimeLast.TabIndex = 4
        Me.lblTimeLast.Text = "mm:ss"
        '
        'lblTitle2
        '
        Me.lblTitle2.AutoSize = True
        Me.lblTitle2.ForeColor = System.Drawing.Color.Black
        Me.lblTitle2.Location = New System.Drawing.Point(15, 31)
        Me.lblTitle2.Name = "lblTitle2"
        Me.lblTitle2.Size = New System.Drawing.Size(115, 13)
        Me.lblTitle2.TabIndex = 3
        Me.lblTitle2.Text = "シャットダウンまで残り"
        '
        'lblTimeShoutDown
        '
        Me.lblTimeShoutDown.AutoSize = True
        Me.lblTimeShoutDown.BackColor = System.Drawing.Color.Red
        Me.lblTimeShoutDown.Location = New System.Drawing.Point(183, 31)
        Me.lblTimeShoutDown.Name = "lblTimeShoutDown"
        Me.lblTimeShoutDown.Size = New System.Drawing.Size(61, 13)
        Me.lblTimeShoutDown.TabIndex = 2
        Me.lblTimeShoutDown.Text = "HH:mm:ss"
        Me.lblTimeShoutDown.Visible = False
        '
        'lblTitle1
        '
        Me.lblTitle1.AutoSize = True
        Me.lblTitle1.ForeColor = System.Drawing.Color.Black
        Me.lblTitle1.Location = New System.Drawing.Point(13, 11)
        Me.lblTitle1.Name = "lblTitle1"
        Me.lblTitle1.Size = New System.Drawing.Size(125, 13)
        Me.lblTitle1.TabIndex = 1
        Me.lblTitle1.Text = "シャットダウン予定時間"
        '
        'CmdCancel
        '
        Me.CmdCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdCancel.Location = New System.Drawing.Point(247, 6)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(59, 41)
        Me.CmdCancel.TabIndex = 0
        Me.CmdCancel.Text = "Cancel"
        Me.CmdCancel.UseVisualStyleBackColor = False
        '
        'lblNicName
        '
        Me.lblNicName.BackColor = System.Drawing.Color.Red
        Me.lblNicName.ForeColor = System.Drawing.Color.White
        Me.lblNicName.Location = New System.Drawing.Point(220, 175)
        Me.lblNicName.Name = "lblNicName"
        Me.lblNicName.Size = New System.Drawing.Size(148, 16)
        Me.lblNicName.TabIndex = 39
        '
        'txtMonthNum
        '
        Me.txtMonthNum.BackColor = System.Drawing.Color.Red
        Me.txtMonthNum.Location = New System.Drawing.Point(249, 129)
        Me.txtMonthNum.MaxLength = 3
        Me.txtMonthNum.Name = "txtMonthNum"
        Me.txtMonthNum.Size = New System.Drawing.Size(43, 20)
        Me.txtMonthNum.TabIndex = 41
        Me.txtMonthNum.TabStop = False
        Me.txtMonthNum.Text = "999"
        Me.txtMonthNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ChkLogFile
        '
        Me.ChkLogFile.AutoSize = True
        Me.ChkLogFile.BackColor = System.Drawing.Color.Red
        Me.ChkLogFile.Location = New System.Drawing.Point(230, 277)
        Me.ChkLogFile.Name = "ChkLogFile"
        Me.ChkLogFile.Size = New System.Drawing.Size(119, 17)
        Me.ChkLogFile.TabIndex = 40
        Me.ChkLogFile.Text = "ログファイルの出力"
        Me.ChkLogFile.UseVisualStyleBackColor = False
        '
        'lblPrevDelDay
        '
        Me.lblPrevDelDay.BackColor = System.Drawing.Color.Red
        Me.lblPrevDelDay.ForeColor = System.Drawing.Color.White
        Me.lblPrevDelDay.Location = New System.Drawing.Point(357, 333)
        Me.lblPrevDelDay.Name = "lblPrevDelDay"
        Me.lblPrevDelDay.Size = New System.Drawing.Size(194, 24)
        Me.lblPrevDelDay.TabIndex = 42
        '
        'lblPower
        '
        Me.lblPower.BackColor = System.Drawing.SystemColors.Desktop
        Me.lblPower.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblPower.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPower.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPower.Location = New System.Drawing.Point(373, 79)
        Me.lblPower.Name = "lblPower"
        Me.lblPower.Size = New System.Drawing.Size(27, 21)
        Me.lblPower.TabIndex = 47
        Me.lblPower.TabStop = False
        Me.lblPower.Tag = ""
        Me.lblPower.UseVisualStyleBackColor = False
        '
        'ChkLogSendMail
        '
        Me.ChkLogSendMail.AutoSize = True
        Me.ChkLogSendMail.BackColor = System.Drawing.Color.Red
        Me.ChkLogSendMail.Location = New System.Drawing.Point(230, 304)
        Me.ChkLogSendMail.Name = "ChkLogSendMail"
        Me.ChkLogSendMail.Size = New System.Drawing.Size(144, 17)
        Me.ChkLogSendMail.TabIndex = 50
        Me.ChkLogSendMail.Text = "ログファイルをメールする"
        Me.ChkLogSendMail.UseVisualStyleBackColor = False
        '
        'txtDelNumDay
        '
        Me.txtDelNumDay.BackColor = System.Drawing.Color.Red
        Me.txtDelNumDay.ForeColor = System.Drawing.Color.White
        Me.txtDelNumDay.Location = New System.Drawing.Point(178, 301)
        Me.txtDelNumDay.MaxLength = 3
        Me.txtDelNumDay.Name = "txtDelNumDay"
        Me.txtDelNumDay.Size = New System.Drawing.Size(43, 20)
        Me.txtDelNumDay.TabIndex = 114
        Me.txtDelNumDay.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(96, 304)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(78, 13)
        Me.Label15.TabIndex = 113
        Me.Label15.Text = "ログ保持日数"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(73, 278)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 13)
        Me.Label9.TabIndex = 112
        Me.Label9.Text = "ログ作成間隔(分)"
        '
        'txtLogIntervalMin
        '
        Me.txtLogIntervalMin.BackColor = System.Drawing.Color.Red
        Me.txtLogIntervalMin.ForeColor = System.Drawing.Color.White
        Me.txtLogIntervalMin.Location = New System.Drawing.Point(178, 275)
        Me.txtLogIntervalMin.MaxLength = 3
        Me.txtLogIntervalMin.Name = "txtLogIntervalMin"
        Me.txtLogIntervalMin.Size = New System.Drawing.Size(43, 20)
        Me.txtLogIntervalMin.TabIndex = 111
        Me.txtLogIntervalMin.TabStop = False
        '
        'lblSendOK
        '
        Me.lblSendOK.BackColor = System.Drawing.Color.Red
        Me.lblSendOK.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSendOK.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSendOK.Location = New System.Drawing.Point(409, 290)
        Me.lblSendOK.Name = "lblSendOK"
        Me.lblSendOK.Size = New System.Drawing.Size(133, 27)
        Me.lblSendOK.TabIndex = 131
        Me.lblSendOK.Text = "Mail Send OK"
        Me.lblSendOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSendOK.Visible = False
        '
        'txtNextPcInfo
        '
        Me.txtNextPcInfo.BackColor = System.Drawing.Color.Silver
        Me.txtNextPcInfo.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNextPcInfo.Location = New System.Drawing.Point(9, 173)
        Me.txtNextPcInfo.Name = "txtNextPcInfo"
        Me.txtNextPcInfo.ReadOnly = True
        Me.txtNextPcInfo.Size = New System.Drawing.Size(62, 21)
        Me.txtNextPcInfo.TabIndex = 132
        Me.txtNextPcInfo.TabStop = False
        Me.txtNextPcInfo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtNextPcInfo.Visible = False
        '
        'txtNextPutLog
        '
        Me.txtNextPutLog.BackColor = System.Drawing.Color.Silver
        Me.txtNextPutLog.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNextPutLog.Location = New System.Drawing.Point(81, 173)
        Me.txtNextPutLog.Name = "txtNextPutLog"
        Me.txtNextPutLog.ReadOnly = True
        Me.txtNextPutLog.Size = New System.Drawing.Size(62, 21)
        Me.txtNextPutLog.TabIndex = 133
        Me.txtNextPutLog.TabStop = False
        Me.txtNextPutLog.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtNextPutLog.Visible = False
        '
        'cmdPut
        '
        Me.cmdPut.Location = New System.Drawing.Point(146, 172)
        Me.cmdPut.Name = "cmdPut"
        Me.cmdPut.Size = New System.Drawing.Size(41, 23)
        Me.cmdPut.TabIndex = 134
        Me.cmdPut.Text = "Log"
        Me.cmdPut.UseVisualStyleBackColor = True
        Me.cmdPut.Visible = False
        '
        'frmPcMoniter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Desktop
        Me.ClientSize = New System.Drawing.Size(445, 366)
        Me.Controls.Add(Me.cmdPut)
        Me.Controls.Add(Me.txtNextPutLog)
        Me.Controls.Add(Me.txtNextPcInfo)
        Me.Controls.Add(Me.lblSendOK)
        Me.Controls.Add(Me.txtDelNumDay)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtLogIntervalMin)
        Me.Controls.Add(Me.ChkLogSendMail)
        Me.Controls.Add(Me.lblNotePC)
        Me.Controls.Add(Me.lblPower)
        Me.Controls.Add(Me.cmdExplorer)
        Me.Controls.Add(Me.cmdLock)
        Me.Controls.Add(Me.lblOSversion)
        Me.Controls.Add(Me.CmdOpenLogFolder)
        Me.Controls.Add(Me.lblPrevDelDay)
        Me.Controls.Add(Me.txtMonthNum)
        Me.Controls.Add(Me.ChkLogFile)
        Me.Controls.Add(Me.lblNicName)
        Me.Controls.Add(Me.CmdControl)
        Me.Controls.Add(Me.lblSend)
        Me.Controls.Add(Me.lblReceived)
        Me.Controls.Add(Me.CmdHyperOn)
        Me.Controls.Add(Me.CmdHyperOff)
        Me.Controls.Add(Me.CmdLogOutTime)
        Me.Controls.Add(Me.PanShoutDown)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.CmdTask)
        Me.Controls.Add(Me.CmdGetAppList)
        Me.Controls.Add(Me.CmdLogOut)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdOpen)
        Me.Controls.Add(Me.lblADisk)
        Me.Controls.Add(Me.lblACPU)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.PicG)
        Me.Controls.Add(Me.lblSwapSize)
        Me.Controls.Add(Me.lblSwapFreeSize)
        Me.Controls.Add(Me.CmdShare)
        Me.Controls.Add(Me.lblDrvC)
        Me.Controls.Add(Me.CmdColor)
        Me.Controls.Add(Me.lblDrvSpaceC)
        Me.Controls.Add(Me.lblDrvFreeC)
        Me.Controls.Add(Me.lblMemory)
        Me.Controls.Add(Me.lblMemoryFree)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.CmdEnd)
        Me.Controls.Add(Me.CmdStartUp)
        Me.Controls.Add(Me.lblIpAddress)
        Me.Controls.Add(Me.lblCompName)
        Me.Controls.Add(Me.chkUSB)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPcMoniter"
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.PicG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanShoutDown.ResumeLayout(False)
        Me.PanShoutDown.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCompName As System.Windows.Forms.Label
    Friend WithEvents lblIpAddress As System.Windows.Forms.Label
    Friend WithEvents CmdStartUp As System.Windows.Forms.Button
    Friend WithEvents CmdEnd As System.Windows.Forms.Button
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents lblMemoryFree As System.Windows.Forms.Label
    Friend WithEvents lblMemory As System.Windows.Forms.Label
    Friend WithEvents lblDrvSpaceC As System.Windows.Forms.Label
    Friend WithEvents lblDrvFreeC As System.Windows.Forms.Label
    Friend WithEvents objTimer As System.Windows.Forms.Timer
    Friend WithEvents CmdColor As System.Windows.Forms.Button
    Friend WithEvents objToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lblDrvC As System.Windows.Forms.Label
    Friend WithEvents CmdShare As System.Windows.Forms.Button
    Friend WithEvents lblSwapSize As System.Windows.Forms.Label
    Friend WithEvents lblSwapFreeSize As System.Windows.Forms.Label
    Friend WithEvents PicG As System.Windows.Forms.PictureBox
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents lblACPU As System.Windows.Forms.Label
    Friend WithEvents lblADisk As System.Windows.Forms.Label
    Friend WithEvents CmdOpen As System.Windows.Forms.Button
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents CmdLogOut As System.Windows.Forms.Button
    Friend WithEvents CmdGetAppList As System.Windows.Forms.Button
    Friend WithEvents CmdTask As System.Windows.Forms.Button
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents PanShoutDown As System.Windows.Forms.Panel
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblTimeShoutDown As System.Windows.Forms.Label
    Friend WithEvents lblTitle1 As System.Windows.Forms.Label
    Friend WithEvents lblTimeLast As System.Windows.Forms.Label
    Friend WithEvents lblTitle2 As System.Windows.Forms.Label
    Friend WithEvents lblTimeShoutDownDisp As System.Windows.Forms.Label
    Friend WithEvents CmdLogOutTime As System.Windows.Forms.Button
    Friend WithEvents CmdHyperOff As System.Windows.Forms.Button
    Friend WithEvents CmdHyperOn As System.Windows.Forms.Button
    Friend WithEvents lblReceived As System.Windows.Forms.Label
    Friend WithEvents lblSend As System.Windows.Forms.Label
    Friend WithEvents CmdControl As System.Windows.Forms.Button
    Friend WithEvents lblNicName As System.Windows.Forms.Label
    Friend WithEvents txtMonthNum As System.Windows.Forms.TextBox
    Friend WithEvents ChkLogFile As System.Windows.Forms.CheckBox
    Friend WithEvents lblPrevDelDay As System.Windows.Forms.Label
    Friend WithEvents CmdOpenLogFolder As System.Windows.Forms.Button
    Friend WithEvents lblOSversion As System.Windows.Forms.Label
    Friend WithEvents cmdLock As System.Windows.Forms.Button
    Friend WithEvents cmdExplorer As System.Windows.Forms.Button
    Friend WithEvents lblPower As System.Windows.Forms.Button
    Friend WithEvents lblNotePC As System.Windows.Forms.Label
    Friend WithEvents chkUSB As System.Windows.Forms.CheckBox
    Friend WithEvents ChkLogSendMail As System.Windows.Forms.CheckBox
    Friend WithEvents txtDelNumDay As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtLogIntervalMin As System.Windows.Forms.TextBox
    Friend WithEvents lblSendOK As System.Windows.Forms.Label
    Friend WithEvents txtNextPcInfo As System.Windows.Forms.TextBox
    Friend WithEvents txtNextPutLog As System.Windows.Forms.TextBox
    Friend WithEvents cmdPut As System.Windows.Forms.Button
End Class
