<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.panEdit = New System.Windows.Forms.Panel()
        Me.lblModeCopy = New System.Windows.Forms.Label()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.cmdFullScreen = New System.Windows.Forms.Button()
        Me.cmbPlace = New System.Windows.Forms.ComboBox()
        Me.chkVNC = New System.Windows.Forms.CheckBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRDPH = New System.Windows.Forms.TextBox()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdAddNew = New System.Windows.Forms.Button()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblIp = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblH = New System.Windows.Forms.Label()
        Me.lblW = New System.Windows.Forms.Label()
        Me.txtHostName = New System.Windows.Forms.TextBox()
        Me.txtRDPW = New System.Windows.Forms.TextBox()
        Me.cmdViewPW = New System.Windows.Forms.Button()
        Me.txtIpAddress = New System.Windows.Forms.TextBox()
        Me.chkEdit = New System.Windows.Forms.CheckBox()
        Me.objGrid = New System.Windows.Forms.DataGridView()
        Me.objMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.objMenuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.objMenuCopyROW = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.objMenuDeleteROW = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtVNC = New System.Windows.Forms.TextBox()
        Me.cmdCreateDeskTop = New System.Windows.Forms.Button()
        Me.cmdOpenExplorer = New System.Windows.Forms.Button()
        Me.cmdMin = New System.Windows.Forms.Button()
        Me.cmdSetting = New System.Windows.Forms.Button()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.cmdSearchWhere = New System.Windows.Forms.Button()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.lblRowNo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblFileNameFull = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lstSize = New System.Windows.Forms.ListBox()
        Me.lstIp = New System.Windows.Forms.ListBox()
        Me.txtHostNameRead = New System.Windows.Forms.TextBox()
        Me.cmbFont = New System.Windows.Forms.ComboBox()
        Me.cmbPlaceWhere = New System.Windows.Forms.ComboBox()
        Me.panEdit.SuspendLayout()
        CType(Me.objGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.objMenu.SuspendLayout()
        Me.objStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'panEdit
        '
        Me.panEdit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panEdit.Controls.Add(Me.lblModeCopy)
        Me.panEdit.Controls.Add(Me.txtUser)
        Me.panEdit.Controls.Add(Me.cmdFullScreen)
        Me.panEdit.Controls.Add(Me.cmbPlace)
        Me.panEdit.Controls.Add(Me.chkVNC)
        Me.panEdit.Controls.Add(Me.cmdSave)
        Me.panEdit.Controls.Add(Me.Label2)
        Me.panEdit.Controls.Add(Me.txtRDPH)
        Me.panEdit.Controls.Add(Me.lblColor)
        Me.panEdit.Controls.Add(Me.cmdCancel)
        Me.panEdit.Controls.Add(Me.cmdAddNew)
        Me.panEdit.Controls.Add(Me.txtPassword)
        Me.panEdit.Controls.Add(Me.lblIp)
        Me.panEdit.Controls.Add(Me.Label44)
        Me.panEdit.Controls.Add(Me.lblH)
        Me.panEdit.Controls.Add(Me.lblW)
        Me.panEdit.Controls.Add(Me.txtHostName)
        Me.panEdit.Controls.Add(Me.txtRDPW)
        Me.panEdit.Controls.Add(Me.cmdViewPW)
        Me.panEdit.Controls.Add(Me.txtIpAddress)
        Me.panEdit.Location = New System.Drawing.Point(6, 26)
        Me.panEdit.Name = "panEdit"
        Me.panEdit.Size = New System.Drawing.Size(579, 82)
        Me.panEdit.TabIndex = 0
        '
        'lblModeCopy
        '
        Me.lblModeCopy.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblModeCopy.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblModeCopy.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblModeCopy.ForeColor = System.Drawing.Color.White
        Me.lblModeCopy.Location = New System.Drawing.Point(358, 4)
        Me.lblModeCopy.Name = "lblModeCopy"
        Me.lblModeCopy.Size = New System.Drawing.Size(86, 19)
        Me.lblModeCopy.TabIndex = 332
        Me.lblModeCopy.Text = "Copy MODE"
        Me.lblModeCopy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtUser
        '
        Me.txtUser.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtUser.ImeMode = System.Windows.Forms.ImeMode.[Off]
        Me.txtUser.Location = New System.Drawing.Point(3, 54)
        Me.txtUser.MaxLength = 50
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(110, 20)
        Me.txtUser.TabIndex = 13
        Me.objToolTip.SetToolTip(Me.txtUser, "User Name")
        '
        'cmdFullScreen
        '
        Me.cmdFullScreen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFullScreen.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdFullScreen.Location = New System.Drawing.Point(419, 52)
        Me.cmdFullScreen.Name = "cmdFullScreen"
        Me.cmdFullScreen.Size = New System.Drawing.Size(26, 23)
        Me.cmdFullScreen.TabIndex = 331
        Me.cmdFullScreen.TabStop = False
        Me.cmdFullScreen.Text = "f"
        Me.cmdFullScreen.UseVisualStyleBackColor = False
        '
        'cmbPlace
        '
        Me.cmbPlace.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbPlace.FormattingEnabled = True
        Me.cmbPlace.ImeMode = System.Windows.Forms.ImeMode.[Off]
        Me.cmbPlace.Location = New System.Drawing.Point(323, 26)
        Me.cmbPlace.Name = "cmbPlace"
        Me.cmbPlace.Size = New System.Drawing.Size(179, 21)
        Me.cmbPlace.TabIndex = 12
        '
        'chkVNC
        '
        Me.chkVNC.AutoSize = True
        Me.chkVNC.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkVNC.Location = New System.Drawing.Point(450, 56)
        Me.chkVNC.Name = "chkVNC"
        Me.chkVNC.Size = New System.Drawing.Size(47, 17)
        Me.chkVNC.TabIndex = 330
        Me.chkVNC.TabStop = False
        Me.chkVNC.Text = "VNC"
        Me.chkVNC.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdSave.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(508, 25)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(63, 23)
        Me.cmdSave.TabIndex = 329
        Me.cmdSave.Text = "Save"
        Me.objToolTip.SetToolTip(Me.cmdSave, "Save")
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(310, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 328
        Me.Label2.Text = "Place"
        '
        'txtRDPH
        '
        Me.txtRDPH.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRDPH.ImeMode = System.Windows.Forms.ImeMode.[Off]
        Me.txtRDPH.Location = New System.Drawing.Point(368, 54)
        Me.txtRDPH.MaxLength = 4
        Me.txtRDPH.Name = "txtRDPH"
        Me.txtRDPH.Size = New System.Drawing.Size(46, 20)
        Me.txtRDPH.TabIndex = 21
        Me.txtRDPH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblColor
        '
        Me.lblColor.BackColor = System.Drawing.Color.White
        Me.lblColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColor.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblColor.Location = New System.Drawing.Point(508, 52)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(63, 18)
        Me.lblColor.TabIndex = 326
        Me.lblColor.Text = "Sample"
        Me.lblColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.lblColor, "Back Color")
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(508, 2)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(63, 23)
        Me.cmdCancel.TabIndex = 325
        Me.cmdCancel.Text = "Cancel"
        Me.objToolTip.SetToolTip(Me.cmdCancel, "Edit Cancel")
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdAddNew
        '
        Me.cmdAddNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdAddNew.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdAddNew.Location = New System.Drawing.Point(450, 2)
        Me.cmdAddNew.Name = "cmdAddNew"
        Me.cmdAddNew.Size = New System.Drawing.Size(52, 23)
        Me.cmdAddNew.TabIndex = 324
        Me.cmdAddNew.TabStop = False
        Me.cmdAddNew.Text = "Add New"
        Me.objToolTip.SetToolTip(Me.cmdAddNew, "Add New Host")
        Me.cmdAddNew.UseVisualStyleBackColor = False
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.[Off]
        Me.txtPassword.Location = New System.Drawing.Point(119, 54)
        Me.txtPassword.MaxLength = 50
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(113, 20)
        Me.txtPassword.TabIndex = 14
        Me.objToolTip.SetToolTip(Me.txtPassword, "Pass word")
        '
        'lblIp
        '
        Me.lblIp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblIp.Location = New System.Drawing.Point(199, 5)
        Me.lblIp.Name = "lblIp"
        Me.lblIp.Size = New System.Drawing.Size(80, 18)
        Me.lblIp.TabIndex = 322
        Me.lblIp.Text = "IpAddress"
        Me.lblIp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label44.Location = New System.Drawing.Point(6, 10)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(70, 13)
        Me.Label44.TabIndex = 321
        Me.Label44.Text = "Host Name"
        '
        'lblH
        '
        Me.lblH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH.Location = New System.Drawing.Point(343, 56)
        Me.lblH.Name = "lblH"
        Me.lblH.Size = New System.Drawing.Size(22, 17)
        Me.lblH.TabIndex = 320
        Me.lblH.Text = "H"
        Me.lblH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblW
        '
        Me.lblW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblW.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblW.Location = New System.Drawing.Point(263, 55)
        Me.lblW.Name = "lblW"
        Me.lblW.Size = New System.Drawing.Size(22, 17)
        Me.lblW.TabIndex = 319
        Me.lblW.Text = "W"
        Me.lblW.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtHostName
        '
        Me.txtHostName.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtHostName.ImeMode = System.Windows.Forms.ImeMode.[Off]
        Me.txtHostName.Location = New System.Drawing.Point(3, 27)
        Me.txtHostName.MaxLength = 50
        Me.txtHostName.Name = "txtHostName"
        Me.txtHostName.Size = New System.Drawing.Size(195, 20)
        Me.txtHostName.TabIndex = 10
        '
        'txtRDPW
        '
        Me.txtRDPW.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRDPW.ImeMode = System.Windows.Forms.ImeMode.[Off]
        Me.txtRDPW.Location = New System.Drawing.Point(291, 54)
        Me.txtRDPW.MaxLength = 4
        Me.txtRDPW.Name = "txtRDPW"
        Me.txtRDPW.Size = New System.Drawing.Size(46, 20)
        Me.txtRDPW.TabIndex = 20
        Me.txtRDPW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.objToolTip.SetToolTip(Me.txtRDPW, "9999 = Full Screen")
        '
        'cmdViewPW
        '
        Me.cmdViewPW.BackColor = System.Drawing.SystemColors.Control
        Me.cmdViewPW.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdViewPW.Location = New System.Drawing.Point(235, 52)
        Me.cmdViewPW.Name = "cmdViewPW"
        Me.cmdViewPW.Size = New System.Drawing.Size(26, 23)
        Me.cmdViewPW.TabIndex = 317
        Me.cmdViewPW.TabStop = False
        Me.cmdViewPW.Text = "*"
        Me.cmdViewPW.UseVisualStyleBackColor = False
        '
        'txtIpAddress
        '
        Me.txtIpAddress.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtIpAddress.ImeMode = System.Windows.Forms.ImeMode.[Off]
        Me.txtIpAddress.Location = New System.Drawing.Point(200, 27)
        Me.txtIpAddress.MaxLength = 50
        Me.txtIpAddress.Name = "txtIpAddress"
        Me.txtIpAddress.Size = New System.Drawing.Size(117, 20)
        Me.txtIpAddress.TabIndex = 11
        Me.txtIpAddress.Text = "xxx.xxx.xxx.xxx"
        Me.objToolTip.SetToolTip(Me.txtIpAddress, "Ipaddress")
        '
        'chkEdit
        '
        Me.chkEdit.AutoSize = True
        Me.chkEdit.Location = New System.Drawing.Point(459, 131)
        Me.chkEdit.Name = "chkEdit"
        Me.chkEdit.Size = New System.Drawing.Size(69, 17)
        Me.chkEdit.TabIndex = 1
        Me.chkEdit.TabStop = False
        Me.chkEdit.Text = "Editable"
        Me.chkEdit.UseVisualStyleBackColor = True
        '
        'objGrid
        '
        Me.objGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.objGrid.ContextMenuStrip = Me.objMenu
        Me.objGrid.Location = New System.Drawing.Point(6, 155)
        Me.objGrid.Name = "objGrid"
        Me.objGrid.RowTemplate.Height = 21
        Me.objGrid.Size = New System.Drawing.Size(579, 282)
        Me.objGrid.TabIndex = 2
        '
        'objMenu
        '
        Me.objMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenuEdit, Me.ToolStripMenuItem2, Me.objMenuCopyROW, Me.ToolStripMenuItem1, Me.objMenuDeleteROW})
        Me.objMenu.Name = "objMenu"
        Me.objMenu.Size = New System.Drawing.Size(138, 82)
        '
        'objMenuEdit
        '
        Me.objMenuEdit.Name = "objMenuEdit"
        Me.objMenuEdit.Size = New System.Drawing.Size(137, 22)
        Me.objMenuEdit.Text = "Edit ROW"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(134, 6)
        '
        'objMenuCopyROW
        '
        Me.objMenuCopyROW.Name = "objMenuCopyROW"
        Me.objMenuCopyROW.Size = New System.Drawing.Size(137, 22)
        Me.objMenuCopyROW.Text = "Copy ROW"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(134, 6)
        '
        'objMenuDeleteROW
        '
        Me.objMenuDeleteROW.Name = "objMenuDeleteROW"
        Me.objMenuDeleteROW.Size = New System.Drawing.Size(137, 22)
        Me.objMenuDeleteROW.Text = "Delete ROW"
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdClose.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(527, 1)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(58, 23)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "Close"
        Me.objToolTip.SetToolTip(Me.cmdClose, "Close Application")
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'txtVNC
        '
        Me.txtVNC.BackColor = System.Drawing.Color.Navy
        Me.txtVNC.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtVNC.ForeColor = System.Drawing.Color.White
        Me.txtVNC.Location = New System.Drawing.Point(6, 108)
        Me.txtVNC.MaxLength = 50
        Me.txtVNC.Name = "txtVNC"
        Me.txtVNC.Size = New System.Drawing.Size(527, 19)
        Me.txtVNC.TabIndex = 119
        Me.txtVNC.TabStop = False
        Me.objToolTip.SetToolTip(Me.txtVNC, "VNC File")
        '
        'cmdCreateDeskTop
        '
        Me.cmdCreateDeskTop.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCreateDeskTop.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCreateDeskTop.Location = New System.Drawing.Point(445, 1)
        Me.cmdCreateDeskTop.Name = "cmdCreateDeskTop"
        Me.cmdCreateDeskTop.Size = New System.Drawing.Size(35, 23)
        Me.cmdCreateDeskTop.TabIndex = 120
        Me.cmdCreateDeskTop.TabStop = False
        Me.cmdCreateDeskTop.Text = "d"
        Me.objToolTip.SetToolTip(Me.cmdCreateDeskTop, "Create Shut Cut Icon To DeskTop ")
        Me.cmdCreateDeskTop.UseVisualStyleBackColor = False
        '
        'cmdOpenExplorer
        '
        Me.cmdOpenExplorer.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOpenExplorer.Image = My.Resources.Resources.EXPLORE2
        Me.cmdOpenExplorer.Location = New System.Drawing.Point(544, 105)
        Me.cmdOpenExplorer.Name = "cmdOpenExplorer"
        Me.cmdOpenExplorer.Size = New System.Drawing.Size(40, 36)
        Me.cmdOpenExplorer.TabIndex = 326
        Me.cmdOpenExplorer.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdOpenExplorer, "Edit Cancel")
        Me.cmdOpenExplorer.UseVisualStyleBackColor = False
        '
        'cmdMin
        '
        Me.cmdMin.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMin.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdMin.Location = New System.Drawing.Point(486, 1)
        Me.cmdMin.Name = "cmdMin"
        Me.cmdMin.Size = New System.Drawing.Size(35, 23)
        Me.cmdMin.TabIndex = 4
        Me.cmdMin.TabStop = False
        Me.cmdMin.Text = "-"
        Me.objToolTip.SetToolTip(Me.cmdMin, "Min")
        Me.cmdMin.UseVisualStyleBackColor = False
        '
        'cmdSetting
        '
        Me.cmdSetting.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetting.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSetting.Location = New System.Drawing.Point(404, 1)
        Me.cmdSetting.Name = "cmdSetting"
        Me.cmdSetting.Size = New System.Drawing.Size(35, 23)
        Me.cmdSetting.TabIndex = 327
        Me.cmdSetting.TabStop = False
        Me.cmdSetting.Text = "s"
        Me.objToolTip.SetToolTip(Me.cmdSetting, "Setting Folder")
        Me.cmdSetting.UseVisualStyleBackColor = False
        '
        'cmdSearch
        '
        Me.cmdSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSearch.Location = New System.Drawing.Point(6, 1)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(35, 23)
        Me.cmdSearch.TabIndex = 330
        Me.cmdSearch.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdSearch, "Seach All")
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'cmdSearchWhere
        '
        Me.cmdSearchWhere.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSearchWhere.Location = New System.Drawing.Point(325, 129)
        Me.cmdSearchWhere.Name = "cmdSearchWhere"
        Me.cmdSearchWhere.Size = New System.Drawing.Size(35, 23)
        Me.cmdSearchWhere.TabIndex = 332
        Me.cmdSearchWhere.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdSearchWhere, "Seach Place Name")
        Me.cmdSearchWhere.UseVisualStyleBackColor = False
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Location = New System.Drawing.Point(127, 234)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(341, 25)
        Me.lblMessage.TabIndex = 117
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMessage.Visible = False
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblRowNo, Me.lblFileNameFull})
        Me.objStatus.Location = New System.Drawing.Point(0, 440)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(592, 22)
        Me.objStatus.TabIndex = 118
        Me.objStatus.Text = "StatusStrip1"
        '
        'lblRowNo
        '
        Me.lblRowNo.BackColor = System.Drawing.Color.Green
        Me.lblRowNo.ForeColor = System.Drawing.Color.White
        Me.lblRowNo.Name = "lblRowNo"
        Me.lblRowNo.Size = New System.Drawing.Size(12, 17)
        Me.lblRowNo.Text = "-"
        '
        'lblFileNameFull
        '
        Me.lblFileNameFull.BackColor = System.Drawing.Color.Navy
        Me.lblFileNameFull.ForeColor = System.Drawing.Color.White
        Me.lblFileNameFull.Name = "lblFileNameFull"
        Me.lblFileNameFull.Size = New System.Drawing.Size(12, 17)
        Me.lblFileNameFull.Text = "-"
        '
        'lstSize
        '
        Me.lstSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lstSize.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSize.FormattingEnabled = True
        Me.lstSize.Location = New System.Drawing.Point(325, 225)
        Me.lstSize.Name = "lstSize"
        Me.lstSize.Size = New System.Drawing.Size(147, 173)
        Me.lstSize.TabIndex = 122
        '
        'lstIp
        '
        Me.lstIp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lstIp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstIp.FormattingEnabled = True
        Me.lstIp.Location = New System.Drawing.Point(172, 225)
        Me.lstIp.Name = "lstIp"
        Me.lstIp.Size = New System.Drawing.Size(147, 277)
        Me.lstIp.TabIndex = 123
        '
        'txtHostNameRead
        '
        Me.txtHostNameRead.BackColor = System.Drawing.Color.Red
        Me.txtHostNameRead.ForeColor = System.Drawing.Color.White
        Me.txtHostNameRead.ImeMode = System.Windows.Forms.ImeMode.[Off]
        Me.txtHostNameRead.Location = New System.Drawing.Point(404, 147)
        Me.txtHostNameRead.MaxLength = 50
        Me.txtHostNameRead.Name = "txtHostNameRead"
        Me.txtHostNameRead.Size = New System.Drawing.Size(157, 20)
        Me.txtHostNameRead.TabIndex = 328
        '
        'cmbFont
        '
        Me.cmbFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFont.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbFont.FormattingEnabled = True
        Me.cmbFont.Location = New System.Drawing.Point(93, 3)
        Me.cmbFont.Name = "cmbFont"
        Me.cmbFont.Size = New System.Drawing.Size(226, 21)
        Me.cmbFont.TabIndex = 329
        Me.cmbFont.TabStop = False
        '
        'cmbPlaceWhere
        '
        Me.cmbPlaceWhere.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlaceWhere.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbPlaceWhere.FormattingEnabled = True
        Me.cmbPlaceWhere.Location = New System.Drawing.Point(6, 130)
        Me.cmbPlaceWhere.Name = "cmbPlaceWhere"
        Me.cmbPlaceWhere.Size = New System.Drawing.Size(313, 21)
        Me.cmbPlaceWhere.TabIndex = 331
        Me.cmbPlaceWhere.TabStop = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(592, 462)
        Me.Controls.Add(Me.cmdSearchWhere)
        Me.Controls.Add(Me.cmbPlaceWhere)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.cmbFont)
        Me.Controls.Add(Me.txtHostNameRead)
        Me.Controls.Add(Me.cmdSetting)
        Me.Controls.Add(Me.cmdOpenExplorer)
        Me.Controls.Add(Me.lstIp)
        Me.Controls.Add(Me.lstSize)
        Me.Controls.Add(Me.cmdCreateDeskTop)
        Me.Controls.Add(Me.txtVNC)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.cmdMin)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.objGrid)
        Me.Controls.Add(Me.chkEdit)
        Me.Controls.Add(Me.panEdit)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.Text = "RDP Connect"
        Me.panEdit.ResumeLayout(False)
        Me.panEdit.PerformLayout()
        CType(Me.objGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.objMenu.ResumeLayout(False)
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents panEdit As Panel
    Friend WithEvents chkEdit As CheckBox
    Friend WithEvents objGrid As DataGridView
    Friend WithEvents cmdClose As Button
    Friend WithEvents Label44 As Label
    Friend WithEvents lblH As Label
    Friend WithEvents lblW As Label
    Friend WithEvents txtHostName As TextBox
    Friend WithEvents txtRDPH As TextBox
    Friend WithEvents txtRDPW As TextBox
    Friend WithEvents cmdViewPW As Button
    Friend WithEvents txtIpAddress As TextBox
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents objToolTip As ToolTip
    Friend WithEvents lblIp As Label
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdAddNew As Button
    Friend WithEvents cmdMin As Button
    Friend WithEvents lblMessage As Label
    Friend WithEvents lblColor As Label
    Friend WithEvents objStatus As StatusStrip
    Friend WithEvents lblFileNameFull As ToolStripStatusLabel
    Friend WithEvents Label2 As Label
    Friend WithEvents txtVNC As TextBox
    Friend WithEvents cmdSave As Button
    Friend WithEvents lblRowNo As ToolStripStatusLabel
    Friend WithEvents chkVNC As CheckBox
    Friend WithEvents cmbPlace As ComboBox
    Friend WithEvents cmdFullScreen As Button
    Friend WithEvents cmdCreateDeskTop As Button
    Friend WithEvents objMenu As ContextMenuStrip
    Friend WithEvents objMenuCopyROW As ToolStripMenuItem
    Friend WithEvents lstSize As ListBox
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents objMenuDeleteROW As ToolStripMenuItem
    Friend WithEvents lstIp As ListBox
    Friend WithEvents cmdOpenExplorer As Button
    Friend WithEvents objMenuEdit As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents cmdSetting As Button
    Friend WithEvents txtHostNameRead As TextBox
    Friend WithEvents txtUser As TextBox
    Friend WithEvents cmbFont As ComboBox
    Friend WithEvents cmdSearch As Button
    Friend WithEvents lblModeCopy As Label
    Friend WithEvents cmbPlaceWhere As ComboBox
    Friend WithEvents cmdSearchWhere As Button
End Class
