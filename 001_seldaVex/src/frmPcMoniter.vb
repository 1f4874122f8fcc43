Option Explicit On
Option Infer On

Imports System.Runtime.InteropServices
Imports System.Text

Public Class frmPcMoniter

#Region "DLL"
    ''' <summary>
    ''' ANSI MCI entry point from winmm.dll; it is called only with fire-and-forget door commands,
    ''' so the return buffer is passed as Nothing with length 0 and no callback window.
    ''' </summary>
    Private Declare Function MciSendString Lib "winmm.dll" Alias "mciSendStringA" _
        (ByVal lpszCommand As String,
            <MarshalAs(UnmanagedType.AnsiBStr)>
            ByRef lpszReturnString As String,
        ByVal cchReturn As Integer,
        ByVal hwndCallback As Integer) As Integer

    ''' <summary>
    ''' Native blocking sleep in milliseconds; the performance-counter readers use it to wait 10 ms
    ''' between retries while a counter still reports 0.
    ''' </summary>
    Private Declare Sub Sleep Lib "kernel32" Alias "Sleep" (ByVal dwMilliseconds As Integer)
#End Region

#Region "変数:Class Level"


    '*************************************************************
    'プロシージャ名 :変数
    '機能           :
    '引数           : 
    '戻り値         : 
    '備考           :
    '*************************************************************
    Private mbolSeachNow As Boolean = False  'True/実行中
    ''' <summary>
    ''' Set while PutFileLog runs from the timer; objTimer_Tick returns at once while this or
    ''' mbolSeachNow is True, so a slow log write or refresh cannot overlap the next tick.
    ''' </summary>
    Private mbolPutLog As Boolean = False   'True/ログ中
    ''' <summary>
    ''' Form height captured after the first SetDriveInfo run, once the extra drive rows have grown
    ''' the form; it is assigned only while it is still 0.
    ''' </summary>
    Private mFormHeight As Integer = 0 'フォルムの最初の高さ
    ''' <summary>
    ''' Re-entry guard shared by cmdPut_Click and lblIpAddress_Click, so a second click during the
    ''' first one's work is ignored.
    ''' </summary>
    Private mbolEvents As Boolean = False
    Private mbolExit As Boolean = False
    ''' <summary>
    ''' Becomes True on the first Shown event; it keeps the one-time setup in Shown from running
    ''' twice and makes chkUSB_CheckedChanged ignore changes made while Load restores settings.
    ''' </summary>
    Private mbolShown As Boolean = False
    ''' <summary>
    ''' Cursor position inside lblCompName at the moment the left button went down; MouseMove uses
    ''' it as the anchor for dragging the borderless form.
    ''' </summary>
    Private mMousePoint As System.Drawing.Point
    ''' <summary>
    ''' Performance counters are created on first use by GetPerformance2CPUIdlePar and
    ''' GetPerformance2DiskIdlePar and then reused for every later sample.
    ''' </summary>
    Private minfCPU As System.Diagnostics.PerformanceCounter = Nothing
    Private minfDisk As System.Diagnostics.PerformanceCounter = Nothing
    ''' <summary>
    ''' True once the matching counter was created and primed; while False the reader tries to
    ''' create the counter again on every call.
    ''' </summary>
    Private mbolinfCpu As Boolean = False
    Private mbolinfDisk As Boolean = False
    ''' <summary>
    ''' Set when Load finds another window with the same title; FormClosed then returns without
    ''' saving position or settings, so the duplicate instance does not overwrite the running one's
    ''' files.
    ''' </summary>
    Private mbolDouble As Boolean = False

    ''' <summary>
    ''' Next moment at which the timer does a full refresh (set five minutes ahead by
    ''' CalcNextPcInfo).
    ''' </summary>
    Private mdatNextPcInfo As Date = Now 'PC情報更新時刻
    ''' <summary>
    ''' Next moment at which the timer writes a log file; CalcNextPutLog sets it.
    ''' </summary>
    Private mdatNextPutLog As Date = Now 'PC情報更新時刻

    '***************************
    'メール作成用定数
    '***************************
    Private Const mMSG_SETSTARTUP As String = "SetStartUp" 'lookup msg
    ''' <summary>
    ''' CmdStartUp's caption doubles as its state: "SetStartUp" means no auto-run entry was found,
    ''' "UnStartUp" means one exists, and the click handler branches on the caption text.
    ''' </summary>
    Private Const mMSG_UNSTARTUP As String = "UnStartUp" 'lookup msg
    ''' <summary>
    ''' Tags put on labels created at run time; SetDriveInfo removes every label whose upper-cased
    ''' tag equals one of them, and SetColor gives ADDUSB labels inverted colors.
    ''' </summary>
    Private Const mMSG_ADD As String = "ADD" 'add msg
    Private Const mMSG_ADDUSB As String = "ADDUSB" 'add msg

    ''' <summary>
    ''' Mail settings filled by basPcMoniter.pGetSaveMailInfo in PutFileLog; its bolSendOK decides
    ''' whether drive data is added and the log is mailed.
    ''' </summary>
    Private minfMail As basComm.pinfMail = Nothing

    ''' <summary>
    ''' Starts at 160 and serves as the fallback window top in Load; at the end of Load it is
    ''' overwritten with the form's computed height and from then on is the height
    ''' AddDriveName2Control must exceed before it grows the form.
    ''' </summary>
    Private mHEIGHT_MIN As Integer = 160

    '定数
    Private Const mMSG_SPACE As String = "space"
    ''' <summary>
    ''' Substrings searched for in lower-cased label names in PutFileLog: "lbldrvfreed" contains
    ''' "free" and "lbldrvspaced" contains "space", which tells free-space labels from total-size
    ''' labels.
    ''' </summary>
    Private Const mMSG_FREE As String = "free"
    ''' <summary>
    ''' When True, GetPcInfo skips its Me.Refresh call.
    ''' </summary>
    Public pSubForm As Boolean = False
#End Region

#Region "画面などの初期化"


    '構造体   
    Public Structure minfMemHistory
        ''' <summary>
        ''' Index of the newest sample; -1 means nothing has been recorded yet, and it never exceeds
        ''' intMaxCount because SetMemoryDiskInfo shifts the arrays once they are full.
        ''' </summary>
        Public intCount As Integer '現在のイベントカウンタ
        Public intMaxCount As Integer '最大カウンタ
        ''' <summary>
        ''' Parallel arrays indexed by sample number; slot i in each array belongs to the same
        ''' sample, and ReDim to intMaxCount gives intMaxCount + 1 slots.
        ''' </summary>
        Public infMem() As minfMemory 'メモリ使用率
        Public infSwap() As minfMemory 'SWAP使用率
        ''' <summary>
        ''' Holds the value returned by GetPerformance2CPUIdlePar / GetPerformance2DiskIdlePar,
        ''' which is 100 minus the idle percentage.
        ''' </summary>
        Public intCpuIdle() As Double 'CPU使用率
        Public intDiskIdle() As Double 'diskアクセス率
        Public dblNetSendPar() As Double 'NIC 送信
        Public dblNetReceivedPar() As Double 'NIC 受信
        Public dblNetSendMB() As Double 'NIC 送信
        Public dblNetReceivedMB() As Double 'NIC 受信
    End Structure

    ''' <summary>
    ''' For physical memory both fields are bytes; for swap, SetMemoryDiskInfo stores dblMax in MB
    ''' and dblFree in bytes.
    ''' </summary>
    Public Structure minfMemory
        Public dblFree As Double '空き容量
        Public dblMax As Double '最大容量
    End Structure

    ''' <summary>
    ''' One row of the log's drive section: strName is the drive letter, dblSizeUsed receives the
    ''' value from the free-space label's tooltip, and dblSizeSpace receives the total-size tooltip
    ''' value, both in bytes.
    ''' </summary>
    Public Structure minfDrive
        Public strName As String
        Public dblSizeUsed As Double
        Public dblSizeSpace As Double
    End Structure

    ''' <summary>
    ''' Rolling history of the last samples that PutGraph draws and that the labels show.
    ''' </summary>
    Private minfMem As minfMemHistory




#End Region

#Region "表示位置"

    'タイマーの間隔の設定
    Dim mTIMER_INTERVAL_DEFAULT As Integer = 15000 '15秒
    ''' <summary>
    ''' MAX and CLICK are both 30 s. Once a click, drag or Cancel sets one of them, the timer does
    ''' not go back to the 15 s default.
    ''' </summary>
    Dim mTIMER_INTERVAL_MAX As Integer = 30000 '30秒
    Dim mTIMER_INTERVAL_CLICK As Integer = 30000 '30秒
    ''' <summary>
    ''' One-second interval used only while the delayed-shutdown countdown panel is shown, so its
    ''' remaining-seconds label updates every second.
    ''' </summary>
    Dim mTIMER_INTERVAL_MIN As Integer = 1000 '1秒

#End Region


#Region "画面部品の設定"

    '***************************
    Private mClickCompName As Boolean = False
    '***************************


    Private mComputerName As String = basComm.pGetComputerName()
    ''' <summary>
    ''' Name of the log folder under the application path, built from "log" plus the machine name,
    ''' so several machines can log into one shared location without mixing files.
    ''' </summary>
    Private mFolerLogServer As String = "log" & mComputerName


    ''' <summary>
    ''' Saves window position and control settings on close; the duplicate-instance check comes
    ''' first so a second copy leaves the stored state alone.
    ''' </summary>
    Private Sub frmPcMoniter_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' mbolDouble is set in Load when an instance with the same title already runs.
        If mbolDouble Then Return

        'フォームの最終位置を保存

        basComm.pRetVal = basCommForm.pGetSaveFormSetting(basComm.eGetSave.eSave, Me, False, False, True, False, False, False, False, True)

        ' Clearing the flag makes GetPerformance2CPUIdlePar rebuild the counter if it were called
        ' after this point.
        mbolinfCpu = False

        ' Closing is wrapped because minfCPU stays Nothing when the counter could not be created;
        ' any exception is swallowed.
        Try
            Me.minfCPU.Close()
            Me.minfCPU.Dispose()
        Catch ex As Exception

        End Try

        '項目の設定
        GetSaveFormControlSetting(basComm.eGetSave.eSave)

    End Sub

    ''' <summary>
    ''' Prepares the form before it is shown: single-instance check, restored position and settings,
    ''' label texts, startup-button state, colors, history buffers and final height. Painting is
    ''' switched off here and switched back on at the end of the one-time setup in Shown.
    ''' </summary>
    Private Sub frmPcMoniter_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.PanShoutDown.Visible = False


        '画面の初期幅
        Me.Width = 445

        'loadタイトル設定
        Me.Text = "pcMoniter" & " - " & basComm.pGetUserName()
        Me.objToolTip.SetToolTip(Me.CmdColor, "Setting : ver." & basComm.pGetAppVersion(False))


        ' pAppPreviusTitle returning ok is treated as "already running": the flags make FormClosed
        ' skip saving, then Application.Exit is requested.
        If basComm.pAppPreviusTitle(Me.Text) = basComm.eRetCode.ok Then
            Me.mbolExit = True
            Me.mbolDouble = True
            Application.Exit()
        End If


        ' Redraw stays off through the rest of Load and the one-time setup in Shown, where
        ' pControlRedrawOn is called after the timer starts.
        basCommForm.pControlRedrawOff(Me)


        Me.objTimer.Stop()

        basComm.pbolDebugMode = basComm.pGetDebugMode()

        ''///フォームの初期位置
        Dim screenSize As Rectangle = Screen.PrimaryScreen.WorkingArea 'デスクトップのサイズ

        ' Restores position with the same argument pattern that FormClosed uses for saving; when
        ' nothing can be read the form goes to top 160 and is centered horizontally.
        basComm.pRetVal = basCommForm.pGetSaveFormSetting(basComm.eGetSave.eGet, Me, False, False, True, False, False, False, False, True)
        If basComm.pRetVal = basComm.eRetCode.failed Then
            ' mHEIGHT_MIN is still 160 here; it is overwritten only at the end of Load.
            Me.Top = Me.mHEIGHT_MIN
            Me.Left = CInt((screenSize.Width - Me.Width) / 2)
        Else

            Dim intScreen As Single = basCommForm.pGetScreenWidth()

            ' Recenters a window restored too far right: with width 445 and screen width 1920 the
            ' limit is 1920 - 489.5 = 1430.5, so a saved Left of 1500 becomes (1920 - 445) / 2 =
            ' 737.5, which CInt turns into 738.
            If Me.Left > intScreen - Me.Width * 1.1 Then
                Me.Left = CInt((intScreen - Me.Width) / 2)
            End If
            If Me.Top < 0 Then Me.Top = Me.mHEIGHT_MIN
        End If
        '///フォームの初期位置

        '項目の設定
        GetSaveFormControlSetting(basComm.eGetSave.eGet)

        ''///
        Me.lblNotePC.Visible = False
        Me.lblMessage.Visible = False
        '---------------------------------

        Me.objToolTip.SetToolTip(Me.lblOSversion, "OS : " & basComm.pGetOSVersionEX())


        ' Header labels are filled once here; GetPcInfo refreshes the same labels on each full
        ' update.
        Me.lblCompName.Text = System.Environment.MachineName
        Me.lblUserName.Text = System.Environment.UserName
        Me.lblIpAddress.Text = basSystemInfo.pGetIpAddress(basPcMoniter.pNicNameSelect)
        Me.lblOSversion.Text = basComm.pGetOSVersionEX()
        Me.lblOSversion.Height = Me.lblUserName.Height

        ' The timer was stopped above while setup ran; Shown calls Start again after the first
        ' data has been collected.
        Me.objTimer.Enabled = True

        'ログオンユーザーによる設定
        '///自動起動の確認 登録されていれば「-」
        basComm.pRetVal = basCommForm.pChkRegKey2AutoStart()
        ' The auto-run registry check decides the caption, and the caption is what
        ' CmdStartUp_Click later branches on.
        If basComm.pRetVal = basComm.eRetCode.failed Then
            Me.CmdStartUp.Text = Me.mMSG_SETSTARTUP
        Else
            Me.CmdStartUp.Text = Me.mMSG_UNSTARTUP
        End If

        SetColor()


        ' Places the hidden countdown panel slightly above the vertical middle (dividing by 2.5
        ' rather than 2) and centered horizontally.
        Me.PanShoutDown.Top = CInt((Me.Height - Me.PanShoutDown.Height) / 2.5)
        Me.PanShoutDown.Left = CInt((Me.Width - Me.PanShoutDown.Width) / 2)

        'パソコン情報表示
        Me.lblTime.Text = basComm.pGetSyetemUpTime()

        '短くしておかないと（最初の取得で失敗するのかの意識が強くなるため）
        Me.objTimer.Interval = Me.mTIMER_INTERVAL_DEFAULT

        '前回から1を引いて指定
        '0からカウントしているので、実際値も-1
        With Me.minfMem

            ' 59 as the last index gives 60 slots (0 to 59); intCount = -1 marks the history as
            ' empty, which PutGraph checks before drawing.
            .intMaxCount = 59
            .intCount = -1
            ReDim .infMem(.intMaxCount)
            ReDim .infSwap(.intMaxCount)
            ReDim .intCpuIdle(.intMaxCount)
            ReDim .intDiskIdle(.intMaxCount)
            ReDim .dblNetReceivedPar(.intMaxCount)
            ReDim .dblNetSendPar(.intMaxCount)
            ReDim .dblNetReceivedMB(.intMaxCount)
            ReDim .dblNetSendMB(.intMaxCount)

        End With

        ' PutGraph draws into this bitmap through Graphics.FromImage, so it must exist at the
        ' PictureBox's size before the first sample arrives.
        Me.PicG.Image = New Bitmap(Me.PicG.Width, Me.PicG.Height)

        '///
        If basComm.pGetUserName().ToLower.IndexOf("pcadmin") >= 0 Then
            Me.CmdHyperOff.Visible = True
            Me.lblNicName.Visible = True
        Else
            Me.CmdHyperOff.Visible = False
            Me.lblNicName.Visible = False

        End If
        ' The Hyper-V buttons and NIC label are shown only when the user name contains a fixed
        ' text; the form height then leaves room for the extra button row below the chart.
        Me.CmdHyperOn.Visible = Me.CmdHyperOff.Visible
        ' The height ends half a label below the chart (plus one button height when the Hyper-V
        ' buttons show); this value becomes mHEIGHT_MIN a few lines below.
        If CmdHyperOn.Visible Then Me.Height = CInt(Me.PicG.Top + Me.PicG.Height + Me.lblReceived.Height / 2 + Me.CmdHyperOn.Height) Else Me.Height = CInt(Me.PicG.Top + Me.PicG.Height + Me.lblReceived.Height / 2)

        '未使用

        Me.txtMonthNum.Visible = False
        Me.ChkLogFile.Visible = False
        Me.ChkLogSendMail.Visible = False
        Me.lblPrevDelDay.Visible = False
        Me.txtNextPcInfo.Visible = False
        Me.txtNextPutLog.Visible = False
        Me.cmdPut.Visible = False

        ' From here on mHEIGHT_MIN is the base height; extra drive rows grow the form only when
        ' their bottom passes it.
        Me.mHEIGHT_MIN = Me.Height
        basComm.pbolDebugMode = basComm.pGetDebugMode()


    End Sub


    ''' <summary>
    ''' One-time setup after the window appears: domain check, drive rows, first memory sample, and,
    ''' when a NIC name was restored, a further sample and full refresh with the first log time. It
    ''' then starts the timer and turns painting back on.
    ''' </summary>
    Private Sub frmPcMoniter_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' A True result from pNGDomainTOA ends the application before anything is collected.
        Dim boDomain = basComm.pNGDomainTOA(False)
        If boDomain Then
            Application.Exit()
        Else
            '======================================
            If Not Me.mbolShown Then
                ' Set first so a second Shown event cannot repeat the setup.
                Me.mbolShown = True

                basComm.pDoevents()

                '-----------------------------------------------------
                'ドライブ容量などのセットアップを行う
                '   Drive Memory NIC       
                basCommForm.pShowMessageLabel(Me, Me.lblMessage, True, "準備中です...", 3)

                ' Moves the window to the bottom of the z-order so it does not cover other
                ' windows.
                basWinAPI.pSetWindowPos2Low(CLng(Me.Handle), True)


                '-----------------------------------------------------
                'ドライブ容量などを設定
                SetDriveInfo()

                basComm.pDoevents()

                '-----------------------------------------------------
                'Memory Diskの情報を取得
                SetMemoryDiskInfo()
                '/////////////////////////////////

                basComm.pDoevents()
                ' With a restored NIC name, SetMemoryDiskInfo runs again and then GetPcInfo runs
                ' (which calls it once more), so three samples are recorded in the history right
                ' away; without one, only the first sample exists and the first log time stays at
                ' its initial value.
                If Me.lblNicName.Text.Length = 0 Then

                Else
                    '-----------------------------------------------------
                    'Memory Diskの情報を取得
                    SetMemoryDiskInfo()
                    '/////////////////////////////////
                    GetPcInfo()
                    CalcNextPcInfo()
                    CalcNextPutLog(True)
                End If

                ' Shows or hides the debug controls according to debug mode and the restored check
                ' boxes.
                SetViewLogControl()


                '   タイマースタート
                Me.objTimer.Start()

                basCommForm.pControlRedrawOn(Me)

            End If
        End If

        ' The "preparing" message is hidden on every Shown call, including when the setup block
        ' was skipped.
        basCommForm.pShowMessageLabel(Me, Me.lblMessage, False, "準備中です...", 3)

        '=================================================
    End Sub
#End Region

#Region "タイマー"

    ''' <summary>
    ''' Manual log trigger (shown only in debug mode by SetViewLogControl): stops the timer, writes
    ''' a log immediately and schedules the next log a full interval ahead.
    ''' </summary>
    Private Sub cmdPut_Click(sender As Object, e As EventArgs) Handles cmdPut.Click
        If Me.mbolEvents Then Return
        Me.mbolEvents = True

        Me.objTimer.Enabled = False
        basCommForm.pShowMessageLabel(Me, Me.lblMessage, True, "ログ出力中です...", 3)

        PutFileLog()
        CalcNextPutLog(False)

        basCommForm.pShowMessageLabel(Me, Me.lblMessage, False, "準備中です...", 3)
        Me.objTimer.Enabled = True
        Me.mbolEvents = False
    End Sub

    ''' <summary>
    ''' Runs every Interval ms. It updates the NumLock indicator, then either consumes a pending
    ''' name-label click or performs any due refresh and due log write, and finally drives the
    ''' shutdown countdown. The Finally block re-enables the timer on every path inside the Try,
    ''' including the early Return and swallowed exceptions.
    ''' </summary>
    Private Sub objTimer_Tick(sender As Object, e As EventArgs) Handles objTimer.Tick

        ' These two returns sit before the Try, so they leave the timer as it is; the flags are
        ' set only around GetPcInfo and PutFileLog below.
        If Me.mbolPutLog Then Return
        If Me.mbolSeachNow Then Return

        Try

            ' Round-tripping Now through text and back drops fractions of a second before
            ' comparing with the scheduled times.
            Dim strNow As String = CStr(Now)

            Dim boolInfo As Boolean = False
            Dim boolLog As Boolean = False

            ' Both checks use the same instant, so a refresh and a log that fall due together run
            ' in the same tick, refresh first.
            If CDate(strNow) >= Me.mdatNextPcInfo Then boolInfo = True
            If CDate(strNow) >= Me.mdatNextPutLog Then boolLog = True

            '設定用ボタンの色設定
            If Control.IsKeyLocked(Keys.NumLock) Then
                Me.lblIpAddress.BackColor = Me.lblUserName.BackColor
                Me.lblIpAddress.ForeColor = Me.lblUserName.ForeColor
            Else
                Me.lblIpAddress.BackColor = Color.LightBlue
                Me.lblIpAddress.ForeColor = Color.Red
            End If


            ' A click on lblCompName sets this flag; the next tick only pushes the window down,
            ' sets the 30 s interval and clears the flag, so that tick skips refresh and logging.
            If Me.mClickCompName Then
                '最前面に
                basWinAPI.pSetWindowPos2Low(CLng(Me.Handle), True)

                Me.objTimer.Interval = Me.mTIMER_INTERVAL_MAX
                Me.mClickCompName = False
            Else

                If Not boolInfo Then
                Else
                    ' The timer is disabled and mbolSeachNow set around GetPcInfo so a slow
                    ' collection is not interrupted by further ticks or by the double-click
                    ' handler.
                    Me.objTimer.Enabled = False
                    basCommForm.pControlRedrawOff(Me)
                    Me.mbolSeachNow = True
                    GetPcInfo()
                    CalcNextPcInfo()
                    basCommForm.pControlRedrawOn(Me)
                    Me.mbolSeachNow = False
                End If

                'ログファイル出力
                If Me.ChkLogFile.Checked Then
                    ' Log output is considered only when ChkLogFile is checked; that box is hidden
                    ' in Load and its state comes from the settings file.
                    If Not boolLog Then
                    Else
                        ' The next log time is recomputed after writing, so a long write pushes
                        ' the next one out instead of letting ticks catch up.
                        Me.objTimer.Enabled = False
                        Me.mbolPutLog = True

                        PutFileLog()
                        CalcNextPutLog(False)

                        Me.mbolPutLog = False
                    End If
                End If

                '   タイマースタート
                Me.objTimer.Enabled = True

            End If

            ' The Return here still runs the Finally block, so the timer is always re-enabled on
            ' this path.
            If Not Me.PanShoutDown.Visible Then
                Return

            Else
                ' The deadline is stored as text in lblTimeShoutDown by CmdLogOutTime_Click and
                ' parsed back here; once it has passed, "r" (any case) on CmdLogOut reboots and
                ' any other text shuts down.
                If CDate(Me.lblTimeShoutDown.Text) < Now Then
                    If Me.CmdLogOut.Text.ToLower = "r" Then
                        basComm.pOSRebootBat()
                    Else
                        basComm.pOSShoutDownBat()
                    End If
                Else
                    ' Remaining whole seconds until the deadline; with a 1 s interval this counts
                    ' down once per tick, e.g. a deadline 90 s away shows "90秒後".
                    Dim intSec As Integer = CInt(DateDiff(DateInterval.Second, Now, CDate(Me.lblTimeShoutDown.Text)))
                    Me.lblTimeLast.Text = intSec.ToString & "秒後"
                End If
            End If
        Catch ex As Exception

        Finally
            ' Any exception in the tick body is swallowed and the timer keeps running.
            Me.objTimer.Enabled = True
        End Try

    End Sub

#End Region


#Region "ボタンなどの設定"


    ''' <summary>
    ''' Asks for confirmation before closing; in debug mode the answer is taken as Yes without
    ''' showing the dialog.
    ''' </summary>
    Private Sub CmdEnd_Click(sender As Object, e As EventArgs) Handles CmdEnd.Click

        '確認メッセージ
        Dim strMes As String = "終了します."
        Dim intRES As MsgBoxResult = MsgBoxResult.No
        Me.Activate()
        ' MessageBox returns DialogResult; casting it to MsgBoxResult works because the Yes and No
        ' values of the two enums match.
        If basComm.pbolDebugMode Then intRES = MsgBoxResult.Yes Else intRES = CType(MessageBox.Show(Me, strMes, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question), MsgBoxResult)
        If intRES = MsgBoxResult.No Then Return

        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles the auto-run registry entry; the button caption is both the state and the label, and
    ''' it changes only when the registry call reports ok.
    ''' </summary>
    Private Sub CmdStartUp_Click(sender As Object, e As EventArgs) Handles CmdStartUp.Click

        Dim strMes As String = "レジストリ登録に失敗しました."

        ' Registering needs no confirmation; removing asks first.
        If Me.CmdStartUp.Text = Me.mMSG_SETSTARTUP Then
            '登録実行
            basComm.pRetVal = basCommForm.pREGSet2AutoRun()
            If basComm.pRetVal = basComm.eRetCode.ok Then
                Me.CmdStartUp.Text = Me.mMSG_UNSTARTUP
            Else
                MsgBox(strMes, MsgBoxStyle.Critical, "確認")
            End If
        Else
            Dim intRES As MsgBoxResult = MsgBox("自動起動を解除します.", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認")
            If intRES = MsgBoxResult.Yes Then
                '削除処理
                basComm.pRetVal = basCommForm.pREGDel2AutoRun()
                If basComm.pRetVal = basComm.eRetCode.ok Then
                    Me.CmdStartUp.Text = Me.mMSG_SETSTARTUP
                Else
                    strMes = "レジストリ登録削除に失敗しました."
                    MsgBox(strMes, MsgBoxStyle.Critical, "確認")

                End If
            End If
        End If
        ' Every path ends by sending the window back to the bottom of the z-order.
        basWinAPI.pSetWindowPos2Low(CLng(Me.Handle), True)

    End Sub


    Private Sub cmdLock_DoubleClick(sender As Object, e As EventArgs) Handles cmdLock.DoubleClick
    End Sub

    ''' <summary>
    ''' Locks the workstation through the standard rundll32 entry point; failures to start the
    ''' command are swallowed.
    ''' </summary>
    Private Sub cmdLock_Click(sender As Object, e As EventArgs) Handles cmdLock.Click
        '-----------------------------------------------------
        Try
            basComm.pRuncmd("rundll32.exe user32.dll,LockWorkStation")
        Catch ex As Exception
        End Try

        '-----------------------------------------------------
    End Sub


    Private Sub CmdColor_Click(sender As Object, e As EventArgs) Handles CmdColor.Click

        '設定画面を開く
        OpenSettingForm()

    End Sub


    ''' <summary>
    ''' Only the first click is recorded; the flag is consumed by the next timer tick, and the
    ''' interval is lengthened so that tick comes later.
    ''' </summary>
    Private Sub lblCompName_Click(sender As Object, e As EventArgs) Handles lblCompName.Click
        If Not Me.mClickCompName Then
            Me.mClickCompName = True
            'Timperをシフト
            Me.objTimer.Interval = Me.mTIMER_INTERVAL_CLICK
        End If

    End Sub


    ''' <summary>
    ''' Forces an immediate full refresh; mbolSeachNow keeps it from running while a timer refresh
    ''' is in progress, and the timer is paused during the call.
    ''' </summary>
    Private Sub lblCompName_DoubleClick(sender As Object, e As EventArgs) Handles lblCompName.DoubleClick
        If Me.mbolSeachNow Then Return
        Me.mbolSeachNow = True
        Me.objTimer.Enabled = False

        GetPcInfo()

        Me.objTimer.Enabled = True
        Me.mbolSeachNow = False

    End Sub


    Private Sub lblACPU_DoubleClick(sender As Object, e As EventArgs) Handles lblACPU.DoubleClick
        Dim strExeFile As String = "msinfo32.exe"
        basFile.pOpenExplorer(strExeFile)
    End Sub


    ''' <summary>
    ''' Remembers where in the label the left button went down; the form can then be dragged by the
    ''' name label.
    ''' </summary>
    Private Sub lblCompName_MouseDown(sender As Object, e As MouseEventArgs) Handles lblCompName.MouseDown
        'プレスされた場合の処理
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            Me.mMousePoint = New Point(e.X, e.Y)
            Me.objTimer.Interval = Me.mTIMER_INTERVAL_MAX
        End If

    End Sub

    ''' <summary>
    ''' Each move shifts the form by how far the cursor has moved from the press point inside the
    ''' label: pressed at (10, 5) and now at (15, 8), the form moves 5 right and 3 down, and because
    ''' the label moves with the form the offset resets to zero.
    ''' </summary>
    Private Sub lblCompName_MouseMove(sender As Object, e As MouseEventArgs) Handles lblCompName.MouseMove
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' マウスダウンにして移動中
            'クリックして移動中（ボタンを離す前？）
            Me.Left += (e.X - Me.mMousePoint.X)
            Me.Top += (e.Y - Me.mMousePoint.Y)

            '最前面に
            basWinAPI.pSetWindowPos2TopFocus(CLng(Me.Handle))

            Me.objTimer.Interval = Me.mTIMER_INTERVAL_CLICK
        End If


    End Sub

    ''' <summary>
    ''' Hiding the panel stops the countdown, because objTimer_Tick acts on the deadline only while
    ''' PanShoutDown is visible; the interval leaves the 1 s countdown rate.
    ''' </summary>
    Private Sub CmdCancel_Click(sender As Object, e As EventArgs) Handles CmdCancel.Click
        Me.PanShoutDown.Visible = False
        Me.objTimer.Interval = Me.mTIMER_INTERVAL_MAX

    End Sub

    ''' <summary>
    ''' The Off and On buttons differ only in the flag passed to ExecuteHyperVbat; both ask for
    ''' confirmation because the call reboots the machine.
    ''' </summary>
    Private Sub CmdHyperOff_Click(sender As Object, e As EventArgs) Handles CmdHyperOff.Click
        Dim intRES As MsgBoxResult = MsgBox("HyperVをOffにします." & vbCrLf & "再起動します.", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認")
        If intRES = MsgBoxResult.Yes Then
            ExecuteHyperVbat(True)
        End If
    End Sub

    Private Sub CmdHyperOn_Click(sender As Object, e As EventArgs) Handles CmdHyperOn.Click
        Dim intRES As MsgBoxResult = MsgBox("HyperVをOnにします." & vbCrLf & "再起動します.", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認")
        If intRES = MsgBoxResult.Yes Then
            ExecuteHyperVbat(False)
        End If

    End Sub


    Private Sub lblOSversion_DoubleClick(sender As Object, e As EventArgs) Handles lblOSversion.DoubleClick
        basFile.pOpenExplorer("winver.exe")
    End Sub

    Private Sub CmdControl_Click(sender As Object, e As EventArgs) Handles CmdControl.Click
        Try
            System.Diagnostics.Process.Start("control")
        Catch ex As Exception
        End Try

    End Sub

    Private Sub CmdOpenLogFolder_Click(sender As Object, e As EventArgs) Handles CmdOpenLogFolder.Click

        Dim strLogPath As String = basFile.pAdd_PathFileNet(basFile.pGetAppPath(), Me.mFolerLogServer)
        basFile.pOpenExplorer(strLogPath)
    End Sub


    Private Sub CmdTask_Click(sender As Object, e As EventArgs) Handles CmdTask.Click

        Try
            System.Diagnostics.Process.Start("taskmgr.exe")
        Catch ex As Exception
        End Try

    End Sub


    Private Sub cmdExplorer_Click(sender As Object, e As EventArgs) Handles cmdExplorer.Click
        Try
            Dim strdeskTop As String = basFile.pGetPath2DeskTop()
            basFile.pOpenExplorer(strdeskTop)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' MCI commands for the default CD audio device; "wait" makes the call return only after the
    ''' door command finishes.
    ''' </summary>
    Private Sub CmdOpen_Click(sender As Object, e As EventArgs) Handles CmdOpen.Click

        Call MciSendString("Set CDAudio Door Open Wait", Nothing, 0, 0)

    End Sub

    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles CmdClose.Click
        Call MciSendString("Set cdaudio door closed wait", Nothing, 0, 0)
    End Sub

    ''' <summary>
    ''' CmdLogOut's text selects the action: "r" in any case means reboot, anything else means
    ''' shutdown, the same rule the countdown in objTimer_Tick uses.
    ''' </summary>
    Private Sub CmdLogOut_Click(sender As Object, e As EventArgs) Handles CmdLogOut.Click
        Dim strMessage As String = "すぐにシャットダウン(電源Off)します."
        If Me.CmdLogOut.Text.ToLower = "r" Then
            strMessage = "すぐに再起動します."
        End If


        Dim intRES As MsgBoxResult = MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認")
        If intRES = MsgBoxResult.Yes Then
            If Me.CmdLogOut.Text.ToLower = "r" Then
                basComm.pOSRebootBat()
            Else
                basComm.pOSShoutDownBat()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Schedules a shutdown or reboot after the number of minutes shown on CmdLogOutTime; zero acts
    ''' immediately, otherwise the countdown panel is shown and the timer switches to 1 s ticks.
    ''' </summary>
    Private Sub CmdLogOutTime_Click(sender As Object, e As EventArgs) Handles CmdLogOutTime.Click
        '///
        Dim strMessage As String = ""
        If Me.CmdLogOut.Text.ToLower = "r" Then
            strMessage = Me.CmdLogOutTime.Text & "分後、再起動します."
        Else
            strMessage = Me.CmdLogOutTime.Text & "分後、シャットダウン(電源Off)します."
        End If


        Dim intRES As MsgBoxResult = MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認")
        If intRES = MsgBoxResult.Yes Then
            ' pIn2Number turns the button text into a number; a result of 0 means act now.
            If basComm.pIn2Number(Me.CmdLogOutTime.Text) = 0 Then
                If Me.CmdLogOut.Text.ToLower = "r" Then
                    basComm.pOSRebootBat()
                Else
                    basComm.pOSShoutDownBat()
                End If
            Else
                Me.lblTitle1.Text = "シャットダウン予定時間"
                Me.lblTitle2.Text = "シャットダウンまで残り"

                Me.PanShoutDown.Visible = True
                Me.PanShoutDown.BringToFront()

                Me.objTimer.Interval = Me.mTIMER_INTERVAL_MIN
                ' The deadline is stored as text so objTimer_Tick can compare it with Now on each
                ' tick; the display label gets the same deadline formatted as HH:mm:ss.
                Me.lblTimeShoutDown.Text = CStr(DateAdd(DateInterval.Minute,
                                                        basComm.pIn2Number(Me.CmdLogOutTime.Text),
                                                        Now))
                Me.lblTimeShoutDownDisp.Text = Format$(DateAdd(DateInterval.Minute,
                                                        basComm.pIn2Number(Me.CmdLogOutTime.Text),
                                                        Now),
                                                "HH:mm:ss")

                ' A fixed placeholder shown until the first 1 s tick replaces it with the real
                ' remaining seconds.
                Me.lblTimeLast.Text = "300秒後"

            End If
        End If
    End Sub

    ''' <summary>
    ''' Queries the Windows Update agent for installed software updates and copies the result to the
    ''' clipboard: first one bracketed title per line, then a blank line, then every KB article ID.
    ''' </summary>
    Private Sub CmdGetAppList_Click(sender As Object, e As EventArgs) Handles CmdGetAppList.Click
        Dim uSession = New WUApiLib.UpdateSession()
        Dim uSearcher = uSession.CreateUpdateSearcher()

        ' Search criteria in the Windows Update query language: installed items of type Software.
        Dim uResult = uSearcher.Search("IsInstalled=1 and Type='Software'")

        Dim sb = New StringBuilder
        For Each Item As WUApiLib.IUpdate In uResult.Updates


            sb.AppendLine("[" & Item.Title & "]")
        Next
        sb.AppendLine()
        ' Second pass over the same collection so all titles come before all KB IDs in the text.
        For Each Item As WUApiLib.IUpdate In uResult.Updates

            For Each Item2 In Item.KBArticleIDs
                sb.AppendLine(CStr(Item2))
            Next
        Next
        ' The clipboard is cleared first and then replaced with the whole text.
        Clipboard.Clear()
        Clipboard.SetText(sb.ToString)
    End Sub

    ''' <summary>
    ''' Rebuilds the drive rows when USB display is toggled, but only after the form has been shown,
    ''' because Load sets Checked from the settings file.
    ''' </summary>
    Private Sub chkUSB_CheckedChanged(sender As Object, e As EventArgs) Handles chkUSB.CheckedChanged
        If Not Me.mbolShown Then
        Else
            '-----------------------------------------------------
            'ドライブ容量などを設定
            SetDriveInfo()

        End If

    End Sub


#End Region

#Region "演算"

    Private Sub lblUserName_DoubleClick(sender As Object, e As EventArgs) Handles lblUserName.DoubleClick
        Dim strUrl As String = "http://help.example/files/PCMONITOR.pdf"

        Try
            System.Diagnostics.Process.Start(strUrl)
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Toggles NumLock by sending a key press through WScript.Shell, then colors the IP label for
    ''' the new state: NumLock off shows light blue with red text, on shows the user-name label's
    ''' colors, the same rule objTimer_Tick applies.
    ''' </summary>
    Private Sub lblIpAddress_Click(sender As Object, e As EventArgs) Handles lblIpAddress.Click


        If Me.mbolEvents Then Return
        Me.mbolEvents = True

        Try
            ' The state is read before the toggle, so True here means NumLock will be off
            ' afterwards.
            Dim boNum = Control.IsKeyLocked(Keys.NumLock)
            With CreateObject("WScript.Shell")
                .SendKeys("{NUMLOCK}") : End With
            ' Colors are set here at once instead of waiting up to a timer interval for
            ' objTimer_Tick to repaint them.
            If boNum Then
                Me.lblIpAddress.BackColor = Color.LightBlue
                Me.lblIpAddress.ForeColor = Color.Red
            Else
                Me.lblIpAddress.BackColor = Me.lblUserName.BackColor
                Me.lblIpAddress.ForeColor = Me.lblUserName.ForeColor
            End If
            Application.DoEvents()
        Catch ex As Exception

        End Try
        Me.mbolEvents = False
    End Sub

#End Region

#Region "関数"

    '*************************************************************
    'プロシージャ名 :CalcNextPcInfo
    '機能           :次のPC情報取得情報
    '引数           : 
    '戻り値         : 
    '備考           :
    '*************************************************************
    Private Sub CalcNextPcInfo()
        ' Schedules the next full refresh five minutes from now and shows that time in the hidden
        ' debug text box and tooltips.
        Dim intInterval As Integer = 5 '5分で取得
        Me.mdatNextPcInfo = DateAdd(DateInterval.Minute, intInterval, Now)


        'フォルダー取得時刻の仮表示
        Me.txtNextPcInfo.Text = Me.mdatNextPcInfo.ToString("HH:mm:ss")
        Me.objToolTip.SetToolTip(Me.txtNextPcInfo, Me.mdatNextPcInfo.ToString("yyyy/MM/dd HH:mm:ss"))
        ' This tooltip shows only the refresh time; CalcNextPutLog replaces it with "refresh -
        ' log" when it runs.
        Me.objToolTip.SetToolTip(Me.CmdOpenLogFolder, Me.mdatNextPcInfo.ToString("HH:mm:ss"))

    End Sub

    ''' <summary>
    ''' Sets the next log time: on the first call (bolAppFirst) it matches the next refresh time;
    ''' otherwise it is now plus the interval from txtLogIntervalMin.
    ''' </summary>
    Private Sub CalcNextPutLog(bolAppFirst As Boolean)
        Dim intIntervalMin As Integer = CInt(basComm.pIn2Number(Me.txtLogIntervalMin.Text))
        ' Interval from txtLogIntervalMin: 0 or less becomes 10 minutes, over 180 becomes 180,
        ' and 45 stays 45.
        If intIntervalMin <= 0 Then intIntervalMin = 10
        If intIntervalMin > 180 Then intIntervalMin = 180


        ' At startup the log is due together with the refresh set just before by CalcNextPcInfo,
        ' so the first log reflects freshly collected data.
        If bolAppFirst Then
            Me.mdatNextPutLog = Me.mdatNextPcInfo
        Else
            Me.mdatNextPutLog = DateAdd(DateInterval.Minute, intIntervalMin, Now)
        End If

        'フォルダー取得時刻の仮表示
        Me.txtNextPutLog.Text = Me.mdatNextPutLog.ToString("HH:mm:ss")
        Me.objToolTip.SetToolTip(Me.txtNextPutLog, Me.mdatNextPutLog.ToString("yyyy/MM/dd HH:mm:ss"))
        ' The log-folder button's tooltip combines both scheduled times, e.g. "10:05:00 -
        ' 10:05:00" right after startup.
        Me.objToolTip.SetToolTip(Me.CmdOpenLogFolder, Me.mdatNextPcInfo.ToString("HH:mm:ss") & " - " & Me.mdatNextPutLog.ToString("HH:mm:ss"))

    End Sub

    '*************************************************************
    'プロシージャ名 :OpenSettingForm
    '機能           :設定画面を開く
    '引数           : 
    '戻り値         : 
    '備考           :
    '*************************************************************
    Private Sub OpenSettingForm()
        ' Opens the settings dialog modally with the timer stopped, seeding it from the current
        ' controls. Afterwards, if basPcMoniter.pChangeData is True, it reapplies colors, saves
        ' settings, refreshes the IP address, creates the log folder and reschedules logging.
        Dim clsFrm As frmColor = New frmColor

        ' The timer stays stopped for the whole modal dialog and is restarted on the last line.
        Me.objTimer.Stop()
        '色のデータが変わったかのポイント
        basPcMoniter.pChangeData = False


        clsFrm.StartPosition = FormStartPosition.Manual
        clsFrm.Left = Me.Left
        clsFrm.Top = CInt(Me.Top + Me.Height / 2)


        clsFrm.lblSample.BackColor = Me.lblCompName.BackColor
        clsFrm.lblSample.ForeColor = Me.lblCompName.ForeColor

        clsFrm.TxtNum.Text = Me.CmdLogOutTime.Text
        clsFrm.ChkLog.Checked = Me.CmdOpenLogFolder.Visible
        clsFrm.chkLogMailSend.Checked = Me.ChkLogSendMail.Checked
        clsFrm.lblSendOK.Visible = Me.lblSendOK.Visible
        clsFrm.txtLogIntervalMin.Text = Me.txtLogIntervalMin.Text
        clsFrm.txtMonthNum.Text = Me.txtMonthNum.Text

        clsFrm.ShowDialog()
        clsFrm.Dispose()

        ' pChangeData is cleared before ShowDialog, so only a change reported while the dialog was
        ' open reaches this block.
        If basPcMoniter.pChangeData Then
            SetColor()

            GetSaveFormControlSetting(basComm.eGetSave.eSave)

            'IPアドレス
            Me.lblIpAddress.Text = basSystemInfo.pGetIpAddress(basPcMoniter.pNicNameSelect)

            ' The folder is created under pGetPath2Exe here, while PutFileLog writes under
            ' pGetAppPath.
            If Not Me.ChkLogFile.Checked Then
            Else
                Dim strAppPath As String = basFile.pAdd_PathFileNet(basFile.pGetPath2Exe(), Me.mFolerLogServer)
                basFile.pCreateFolder(strAppPath)
            End If

            ' Changing settings with mail sending on pushes the next log a full interval out.
            If Not Me.ChkLogSendMail.Checked Then
            Else
                '次のログ出力時刻
                CalcNextPutLog(False)
            End If

            SetViewLogControl()

        End If

        basWinAPI.pSetWindowPos2Low(CLng(Me.Handle), True)

        ' Restarted here whether or not anything changed.
        Me.objTimer.Start()

    End Sub


    ''' <summary>
    ''' Writes a one-line batch file with a bcdedit command that sets hypervisorlaunchtype, runs it
    ''' elevated and reboots. bolOn True appends "off" and uses the file name HyperVOn.bat; False
    ''' appends "auto" with HyperVOff.bat.
    ''' </summary>
    Private Sub ExecuteHyperVbat(bolOn As Boolean)

        Dim strPath As String = basFile.pGetAppPath()
        Dim strBatFilePath As String = ""
        Dim strCmd As String = "C:\Windows\System32\bcdedit.exe /set hypervisorlaunchtype"
        Dim strDesc As String = ""

        ' CmdHyperOff_Click passes True and CmdHyperOn_Click passes False, so the flag and the
        ' file names are paired exactly as written here.
        If bolOn Then
            strBatFilePath = "HyperVOn.bat"
            strCmd += " " & "off"
        Else
            strBatFilePath = "HyperVOff.bat"
            strCmd += " " & "auto"
        End If

        strBatFilePath = basFile.pAdd_PathFile(strPath, strBatFilePath)



        ' The batch file is written only when missing; an existing file with the same name is run
        ' as it is.
        If basFile.pChk_File(strBatFilePath) = basComm.eRetCode.failed Then

            Try
                Dim objStreamWriter As IO.StreamWriter
                objStreamWriter = New IO.StreamWriter(strBatFilePath, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
                objStreamWriter.WriteLine("@echo on")
                objStreamWriter.WriteLine(strCmd)
                objStreamWriter.Close()

            Catch ex As Exception

            End Try
        End If
        ' Checked again so a failed write shows a message instead of trying to run a missing file.
        If basFile.pChk_File(strBatFilePath) = basComm.eRetCode.failed Then
            strDesc = "指定のファイルが存在しません."
            MsgBox(strDesc, MsgBoxStyle.Critical, "確認")

        Else

            '----------------------------------------
            Try
                ' Elevation and reboot share one Try, so an exception in either shows the message
                ' with the exception text.
                basCommForm.pExecuteElevated(strBatFilePath, "", Nothing, True)
                basComm.pOSReboot()

            Catch ex As Exception
                strDesc = "処理エラーが発生しました."
                strDesc &= " " & ex.Message
                strDesc &= "のエラーがありました."
                MsgBox(strDesc, MsgBoxStyle.Critical, "確認")
            End Try
        End If


    End Sub

    '*************************************************************
    'プロシージャ名 :AddDriveName2Control
    '機能           : COntrolにドライブ情報を送る
    '引数           : String / strDrvName  ドライブレター
    'Long / lngDrvSpace  容量
    '       Integer  / intInterVal 間隔
    '       Integer  / rCount ドライブ数ー返却
    '       Integer  / rTop 高さのー返却
    '戻り値         : 
    '備考           :
    '*************************************************************
    Private Sub AddDriveName2Control(strDrvName As String, lngDrvSpace As Long, lngFreeSpace As Long, intInterVal As Integer, ByRef rCount As Integer, ByRef rTop As Integer, bolTypeUSB As Boolean)
        ' Adds one drive row (letter, total size, free space) below the previous row by cloning
        ' the look of the C-drive template labels. rCount counts the rows added and is decremented
        ' again if creation throws; rTop carries the previous row's top so rows stack. The form
        ' grows when the new row's bottom passes mHEIGHT_MIN.
        Dim strLblDrv As String = LCase("lblDrv" & strDrvName)
        Dim strLblDrvSpace As String = LCase("lblDrvSpace" & strDrvName)
        Dim strLblDrvFree As String = LCase("lblDrvFree" & strDrvName)

        '行数
        Dim intRow As Integer = -1
        '----------
        Dim lblWork As Label = New Label
        Dim lblWorkSpace As Label = New Label
        Dim lblWorkFree As Label = New Label
        Dim intWkTop As Integer = 0

        Try
            ' Counted before the work so the Catch can undo it when creating the labels fails.
            rCount += 1
            lblWorkSpace.Name = strLblDrvSpace
            lblWorkSpace.BackColor = Me.lblDrvSpaceC.BackColor
            lblWorkSpace.BorderStyle = Me.lblDrvSpaceC.BorderStyle
            lblWorkSpace.ForeColor = Me.lblDrvSpaceC.ForeColor
            lblWorkSpace.Width = Me.lblDrvSpaceC.Width
            lblWorkSpace.Height = Me.lblDrvSpaceC.Height
            lblWorkSpace.Tag = Me.mMSG_ADD
            lblWorkSpace.Font = Me.lblDrvSpaceC.Font
            lblWorkSpace.TextAlign = Me.lblDrvSpaceC.TextAlign
            ' Each row goes one template height plus the gap below the previous one: with rTop
            ' 100, height 20 and gap 4 the row sits at 124 and the next at 148.
            lblWorkSpace.Top = rTop + Me.lblDrvSpaceC.Height + intInterVal
            lblWorkSpace.Left = Me.lblDrvSpaceC.Left
            ' Bytes shown as GB with one decimal: 500,107,862,016 / 1024^3 = 465.76, displayed as
            ' "465.8 GB".
            lblWorkSpace.Text = Format$(lngDrvSpace / 1024 ^ 3, "#,##0.0") & " GB"
            lblWorkSpace.Visible = True
            ' The raw byte count is kept in the tooltip because PutFileLog reads sizes back from
            ' these tooltips instead of re-querying the drives.
            Me.objToolTip.SetToolTip(lblWorkSpace, lngDrvSpace.ToString)
            Me.Controls.Add(lblWorkSpace)


            ' ''--------------
            lblWorkFree.Name = strLblDrvFree
            lblWorkFree.BackColor = Me.lblDrvFreeC.BackColor
            lblWorkFree.BorderStyle = Me.lblDrvFreeC.BorderStyle
            lblWorkFree.ForeColor = Me.lblDrvFreeC.ForeColor
            lblWorkFree.Width = Me.lblDrvFreeC.Width
            lblWorkFree.Height = Me.lblDrvFreeC.Height
            lblWorkFree.Tag = Me.mMSG_ADD
            lblWorkFree.Font = Me.lblDrvFreeC.Font
            lblWorkFree.TextAlign = Me.lblDrvFreeC.TextAlign
            lblWorkFree.Top = rTop + Me.lblDrvFreeC.Height + intInterVal
            lblWorkFree.Left = Me.lblDrvFreeC.Left
            lblWorkFree.Text = Format$(lngFreeSpace / 1024 ^ 3, "#,##0.0") & " GB"
            lblWorkFree.Visible = True
            Me.objToolTip.SetToolTip(lblWorkFree, lngFreeSpace.ToString)
            ' Bottom of this row plus one gap; used at the end to grow the form.
            intWkTop = lblWorkFree.Top + lblWorkFree.Height + intInterVal
            Me.Controls.Add(lblWorkFree)

            '/////////////////////////////
            rTop = lblWorkSpace.Top
            '---------------------------------------------------------
            lblWork.Name = strLblDrv
            ' USB rows swap the template's colors and get the ADDUSB tag, so SetColor keeps them
            ' inverted when colors change.
            If Not bolTypeUSB Then
                lblWork.BackColor = Me.lblDrvC.BackColor
                lblWork.BorderStyle = Me.lblDrvC.BorderStyle
                lblWork.ForeColor = Me.lblDrvC.ForeColor
                lblWork.Tag = Me.mMSG_ADD
            Else
                lblWork.BackColor = Me.lblDrvC.ForeColor
                lblWork.BorderStyle = Me.lblDrvC.BorderStyle
                lblWork.ForeColor = Me.lblDrvC.BackColor
                lblWork.Tag = Me.mMSG_ADDUSB
            End If

            lblWork.Width = Me.lblDrvC.Width
            lblWork.Height = Me.lblDrvC.Height
            lblWork.Font = Me.lblDrvC.Font
            lblWork.TextAlign = Me.lblDrvC.TextAlign
            lblWork.Top = lblWorkSpace.Top
            lblWork.Left = Me.lblDrvC.Left
            lblWork.Text = strDrvName
            lblWork.Visible = True
            Me.Controls.Add(lblWork)
            '-------------------------------------------------------
            Select Case strDrvName
                ' Dynamic rows get their double-click handler by letter; C uses the designer-wired
                ' lblDrvC handler, and letters with no Case (such as A or B) get none.
                Case "D" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvD_DoubleClick
                Case "E" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvE_DoubleClick
                Case "F" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvF_DoubleClick
                Case "G" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvG_DoubleClick
                Case "H" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvH_DoubleClick
                Case "I" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvI_DoubleClick
                Case "J" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvJ_DoubleClick
                Case "K" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvK_DoubleClick
                Case "L" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvL_DoubleClick
                Case "M" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvM_DoubleClick
                Case "N" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvN_DoubleClick
                Case "O" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvO_DoubleClick
                Case "P" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvP_DoubleClick
                Case "Q" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvQ_DoubleClick
                Case "R" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvR_DoubleClick
                Case "S" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvS_DoubleClick
                Case "T" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvT_DoubleClick
                Case "U" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvU_DoubleClick
                Case "V" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvV_DoubleClick
                Case "W" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvW_DoubleClick
                Case "X" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvX_DoubleClick
                Case "Y" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvY_DoubleClick
                Case "Z" : AddHandler lblWork.DoubleClick, AddressOf Me.lblDrvZ_DoubleClick
            End Select
        Catch ex As Exception
            ' On failure the row is not counted; labels already added to Controls stay and carry
            ' the ADD tag, so the next SetDriveInfo removes them.
            rCount -= 1

        End Try

        '----
        '将来 Activeアイコン追加

        If intWkTop > Me.mHEIGHT_MIN Then
            ' The form only ever grows here; SetDriveInfo does not shrink it when rows disappear.
            Me.Height = intWkTop
        End If

    End Sub
    ''' <summary>
    ''' Opens the drive's root in Explorer using the letter shown on the label; an empty label does
    ''' nothing.
    ''' </summary>
    Private Sub lblDrvC_DoubleClick(sender As Object, e As EventArgs) Handles lblDrvC.DoubleClick
        Dim strDrv As String = basComm.pIn2String(Me.lblDrvC.Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub

    ''' <summary>
    ''' Every dynamic handler from D to Z does the same thing: it reads the letter from the clicked
    ''' label (sender), so any of them would work for any row.
    ''' </summary>
    Private Sub lblDrvD_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")

    End Sub
    Private Sub lblDrvE_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvF_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvG_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvH_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvI_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvJ_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvK_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvL_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvM_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvN_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvO_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvP_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvQ_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvR_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvS_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvT_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvU_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvV_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvW_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvX_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvY_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub
    Private Sub lblDrvZ_DoubleClick(sender As Object, e As EventArgs)
        Dim strDrv As String = basComm.pIn2String(CType(sender, Label).Text, False, "", False)
        If strDrv.Length = 0 Then Return
        basFile.pOpenExplorer(strDrv & ":\")
    End Sub

    ''' <summary>
    ''' Loads the saved back and fore colors and applies them to every control that has a non-empty
    ''' Tag, inverted for ADDUSB rows, plus the background of the memory, CPU, disk and network
    ''' labels. Nothing changes when the colors cannot be read.
    ''' </summary>
    Private Sub SetColor()
        Dim clr As System.Drawing.Color = New System.Drawing.Color
        Dim clrFont As System.Drawing.Color = New System.Drawing.Color
        Dim ctlWork As Control = Nothing
        Dim strType As String = ""
        '------------------------------------
        'ファイルより色を読み込む
        basComm.pRetVal = basPcMoniter.pGetSaveColor(basComm.eGetSave.eGet, clr, clrFont)
        ' Applied only when pGetSaveColor reports ok, so a missing color file leaves the designer
        ' colors.
        If basComm.pRetVal = basComm.eRetCode.ok Then
            For Each ctlWork In Me.Controls
                If Not basComm.IsNull(ctlWork.Tag, True) Then
                    strType = ctlWork.Tag.ToString.Trim.ToUpper
                    ' Tags are compared after trimming and upper-casing, matching how SetDriveInfo
                    ' reads them.
                    If strType = Me.mMSG_ADDUSB Then
                        ctlWork.BackColor = clrFont
                        ctlWork.ForeColor = clr
                    Else
                        ctlWork.BackColor = clr
                        ctlWork.ForeColor = clrFont
                    End If
                End If
            Next
            'Memory
            Me.lblMemoryFree.BackColor = clr
            ' These value labels get only the background color; their fore colors stay as they
            ' are, because PutGraph uses those fore colors as the chart's line colors.
            Me.lblACPU.BackColor = clr
            Me.lblADisk.BackColor = clr

            Me.lblReceived.BackColor = clr
            Me.lblSend.BackColor = clr

        End If
    End Sub

    '*************************************************************
    'プロシージャ名 :SetDriveInfo
    '機能           :ドライブ情報を取得
    '引数           : 
    '戻り値         : 
    '備考           :
    '*************************************************************
    Private Sub SetDriveInfo()
        ' Rebuilds the drive area: removes the previously added rows, fills the fixed C labels and
        ' adds one row per other displayable drive. Fixed drives are always shown, removable
        ' drives only while chkUSB is checked, and CD, network, RAM, no-root and unknown types
        ' never.
        Dim info As Control
        Dim drives As System.IO.DriveInfo() = System.IO.DriveInfo.GetDrives() 'ドライブすべて
        Dim strDrvName As String = ""
        Dim lngDrvSpace As Long = 0
        ' The gap between rows equals the designer gap between the memory label's bottom and the
        ' C-size label's top.
        Dim intInterVal As Integer = Me.lblDrvSpaceC.Top - (Me.lblMemory.Top + Me.lblMemory.Height)

        Dim intCount As Integer = 0 '
        Dim intTop As Integer = Me.lblDrvSpaceC.Top
        Dim i As Integer = -1
        'USB対応
        Dim bolType As Boolean = False
        Dim bolTypeUSB As Boolean = Me.chkUSB.Checked
        Dim bolView As Boolean = False
        Dim strTag As String = ""

        '--------------------------------------
        '始めに存在するドライブを削除
        For Each info In Me.Controls.OfType(Of Control).ToArray
            i += 1
            ' Enumerates a snapshot array because removing controls while enumerating Me.Controls
            ' itself would break the enumeration.
            If info.GetType().Name = "Label" Then
                'Labelの場合ドライブがあるかチェック
                strTag = basComm.pIn2String(info.Tag, False, "", False)
                If strTag.Length = 0 Then
                Else
                    strTag = strTag.ToUpper
                    ' Only labels created by AddDriveName2Control carry these tags, so the
                    ' designer's C labels are kept.
                    If strTag = Me.mMSG_ADD Or
                        strTag = Me.mMSG_ADDUSB Then
                        Me.Controls.Remove(info)
                        info.Dispose()
                    End If
                End If
            End If
        Next
        'Controlの再描画
        Me.ResizeRedraw = True
        ' Repaints after the old rows are gone so stale labels do not linger while the drives are
        ' queried.
        Me.Refresh()
        Application.DoEvents()

        'オリジナルのドライブを出力
        Try
            For Each infDrv As System.IO.DriveInfo In drives
                '-------------------
                strDrvName = Mid$(infDrv.Name, 1, 1)

                '存在を確認
                basComm.pRetVal = basFile.pDriveExists(strDrvName)
                ' A letter that basFile.pDriveExists rejects is skipped even though GetDrives
                ' listed it.
                If basComm.pRetVal = basComm.eRetCode.failed Then

                Else
                    '表示するか
                    bolView = False
                    bolType = False
                    ' The Select sets bolView (show it) and bolType (treat as USB) for the drive's
                    ' type.
                    Select Case infDrv.DriveType
                        Case System.IO.DriveType.CDRom
                            '表示しない
                        Case System.IO.DriveType.Fixed
                            bolView = True
                        Case System.IO.DriveType.Network
                            '表示しない
                        Case System.IO.DriveType.NoRootDirectory
                            '表示しない
                        Case System.IO.DriveType.Ram
                            '表示しない
                        Case System.IO.DriveType.Removable
                            'USB
                            bolView = bolTypeUSB
                            ' bolType marks the row as USB for coloring even when it is visible
                            ' only because chkUSB is checked.
                            bolType = True
                        Case System.IO.DriveType.Unknown
                            '表示しない

                    End Select

                    If Not bolView Then
                    Else
                        ' C has fixed designer labels, so it is filled in place instead of getting
                        ' a new row.
                        If strDrvName = "C" Then
                            'C
                            lngDrvSpace = infDrv.TotalSize
                            ' The tooltip keeps the exact byte count for PutFileLog, as for the
                            ' added rows.
                            Me.lblDrvSpaceC.Text = Format$(lngDrvSpace / 1024 ^ 3, "#,##0.0") & " GB"
                            Me.objToolTip.SetToolTip(Me.lblDrvSpaceC, CStr(lngDrvSpace))

                            lngDrvSpace = infDrv.AvailableFreeSpace
                            Me.lblDrvFreeC.Text = Format$(lngDrvSpace / 1024 ^ 3, "#,##0.0") & " GB"
                            Me.objToolTip.SetToolTip(Me.lblDrvFreeC, CStr(lngDrvSpace))

                        Else
                            'C以外
                            Try
                                lngDrvSpace = infDrv.TotalSize
                                ' A drive that throws while reading sizes (for example not ready)
                                ' is skipped silently.
                                AddDriveName2Control(strDrvName, infDrv.TotalSize, infDrv.AvailableFreeSpace, intInterVal, intCount, intTop, bolType)
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

        'Controlの再描画
        Me.Refresh()
        Application.DoEvents()

        ' Captured only on the first run, after the initial rows have been laid out.
        If Me.mFormHeight = 0 Then Me.mFormHeight = Me.Height
    End Sub

    '*************************************************************
    'プロシージャ名 :SetMemoryDiskInfo
    '機能           :メモリDISK情報をコントロールに表示
    '引数           : 
    '戻り値         : 
    '備考           : ドライブレターを上から順に表示するため
    '   SetDriveInfoはDrive情報のみの取得
    '   SetMemoryDiskInfoは表示のみの処理
    '*************************************************************
    Private Sub SetMemoryDiskInfo()
        ' Collects one sample: physical and swap memory for the labels, CPU and disk busy rates
        ' from the performance counters, and traffic for the selected NIC. It appends the sample
        ' to minfMem, shifting out the oldest when full, calls PutGraph, then updates the power
        ' label. With several NICs and none selected it shows a message and opens the settings
        ' dialog.
        Dim infMem As minfMemory = Nothing
        Dim infSwap As minfMemory = Nothing
        ''====================================
        ' PCメモリ関連
        Dim lstNw As IList = New List(Of basNetwork.pinfNetworkVolume)

        Dim infNw As basNetwork.pinfNetworkVolume = Nothing
        Dim infNwVol As basNetwork.pinfNetworkVolume = Nothing
        Dim bolNic As Boolean = False
        Dim intCpuIdle As Integer = 0
        Dim intDiskIdle As Integer = 0
        Dim intJ As Integer = 0
        Dim intI As Integer = 0
        Dim strNicName As String = Me.lblNicName.Text

        Dim bolMsg As Boolean = False
        Dim strMsg As String = ""
        Dim strAppMsg As String = ""
        'NIC

        Try

            '/////////////////////////////////
            'memory メモリ
            infMem.dblMax = My.Computer.Info.TotalPhysicalMemory
            'last - free
            Me.lblMemory.Text = Format$(infMem.dblMax / (1024 ^ 2), "#,##0") & " MB"
            ' Labels show MB: 17,179,869,184 bytes / 1024^2 = 16,384, displayed as "16,384 MB".
            infMem.dblFree = My.Computer.Info.AvailablePhysicalMemory '空きメモリ
            Me.lblMemoryFree.Text = Format$(infMem.dblFree / (1024 ^ 2), "#,##0") & " MB"
            'MB
            '/////////////////////////////////
            'SWAP スワップメモリ 仮想メモリ

            '//--------------------
            infSwap.dblMax = My.Computer.Info.TotalVirtualMemory / (1024 ^ 2)
            ' Swap dblMax is already in MB; above 9999 MB it is shown in GB by dividing by 1024
            ' (20,480 MB shows "20 GB") and the free value in bytes by 1024^3.
            If infSwap.dblMax > 9999 Then
                Me.lblSwapSize.Text = Format$(infSwap.dblMax / (1024 ^ 1), "#,##0") & " GB"
                infSwap.dblFree = My.Computer.Info.AvailableVirtualMemory '空きメモリ
                Me.lblSwapFreeSize.Text = Format$((infSwap.dblFree) / (1024 ^ 3), "#,##0") & " GB"
            Else
                Me.lblSwapSize.Text = Format$(infSwap.dblMax, "#,##0") & " MB"
                infSwap.dblFree = My.Computer.Info.AvailableVirtualMemory '空きメモリ
                Me.lblSwapFreeSize.Text = Format$(infSwap.dblFree / (1024 ^ 2), "#,##0") & " MB"
            End If
            '//////////////////////////////////
            'CPU/DISk 稼働率
            Me.minfMem.intCount += 1 'イベントカウントアップ

            ' Both readers return 100 minus the idle percentage and may block about 110 ms each
            ' while a counter still reads 0.
            intCpuIdle = CInt(GetPerformance2CPUIdlePar())
            intDiskIdle = CInt(GetPerformance2DiskIdlePar())

            '//////////////////////////////////
            'Network稼働率
            lstNw = basNetwork.pGetNetDataVolume(True) '

            ' With exactly one NIC that NIC is used even if none was selected, and the name list
            ' is reset to it.
            If lstNw.Count = 1 Then '
                infNw = CType(lstNw(0), basNetwork.pinfNetworkVolume)
                strNicName = infNw.strNicName
                ReDim basPcMoniter.pNicNames(0)
                basPcMoniter.pNicNames(0) = strNicName
            Else
                ' With several NICs the name list is built only once, while it is still Nothing,
                ' and then reused.
                If IsNothing(basPcMoniter.pNicNames) Then
                    ReDim basPcMoniter.pNicNames(lstNw.Count - 1)
                    For intJ = 0 To lstNw.Count - 1
                        infNw = CType(lstNw(intJ), basNetwork.pinfNetworkVolume)
                        basPcMoniter.pNicNames(intJ) = infNw.strNicName
                    Next

                End If

            End If

            ' History full: intCount has just become 60 while the last index is 59, so it is set
            ' back to 59 and every array moves one slot toward 0, leaving slot 59 free for the new
            ' sample.
            If Me.minfMem.intMaxCount < Me.minfMem.intCount Then
                'キャパオーバー 最大数がMAXになった場合（Maxは常に最大数）

                Me.minfMem.intCount = Me.minfMem.intMaxCount
                'Maxに達した場合
                '最大数になると前データを削除するためそれをコピー（0から）
                For intI = 0 To Me.minfMem.intMaxCount - 1
                    ' After the shift, slots 58 and 59 hold the same old value until the new
                    ' sample overwrites 59.
                    Me.minfMem.infMem(intI) = Me.minfMem.infMem(intI + 1)
                    Me.minfMem.infSwap(intI) = Me.minfMem.infSwap(intI + 1)
                    Me.minfMem.intCpuIdle(intI) = Me.minfMem.intCpuIdle(intI + 1)
                    Me.minfMem.intDiskIdle(intI) = Me.minfMem.intDiskIdle(intI + 1)

                    Me.minfMem.dblNetReceivedPar(intI) = Me.minfMem.dblNetReceivedPar(intI + 1)
                    Me.minfMem.dblNetSendPar(intI) = Me.minfMem.dblNetSendPar(intI + 1)

                    Me.minfMem.dblNetReceivedMB(intI) = Me.minfMem.dblNetReceivedMB(intI + 1)
                    Me.minfMem.dblNetSendMB(intI) = Me.minfMem.dblNetSendMB(intI + 1)

                Next

            End If

            ' The arrays are created in Load; this guards a call before they exist.
            If IsNothing(Me.minfMem.dblNetReceivedMB) Then
                '何もしない

            Else
                ' Memory, swap, CPU and disk values are stored for every sample; the network slots
                ' are written only when the selected NIC is found below, otherwise the slot keeps
                ' its previous contents.
                Me.minfMem.infMem(Me.minfMem.intCount) = infMem
                Me.minfMem.infSwap(Me.minfMem.intCount) = infSwap
                Me.minfMem.intCpuIdle(Me.minfMem.intCount) = intCpuIdle
                Me.minfMem.intDiskIdle(Me.minfMem.intCount) = intDiskIdle

                ' No name and no NICs stores no traffic; no name but NICs present raises the
                ' message after the Try.
                If strNicName = "" Then
                    If lstNw.Count = 0 Then
                    Else
                        '未選択状態
                        bolMsg = True '
                    End If
                Else
                    '選択されていれば、該当の処理
                    If lstNw.Count = 1 Then '
                        ' With a single NIC it is used without comparing names.
                        infNwVol = CType(lstNw(0), basNetwork.pinfNetworkVolume)
                        bolNic = True
                    Else
                        For intJ = 0 To lstNw.Count - 1

                            infNw = CType(lstNw(intJ), basNetwork.pinfNetworkVolume)
                            If infNw.strNicName = strNicName Then
                                infNwVol = infNw
                                bolNic = True
                                Exit For

                            End If

                        Next

                    End If

                    ' Percent values feed the chart lines; MB values feed the send and receive
                    ' labels in PutGraph.
                    If bolNic Then
                        Me.minfMem.dblNetReceivedPar(Me.minfMem.intCount) = infNwVol.dblReceivedPercent
                        Me.minfMem.dblNetSendPar(Me.minfMem.intCount) = infNwVol.dblSendPercent

                        Me.minfMem.dblNetReceivedMB(Me.minfMem.intCount) = infNwVol.dblReceivedMB
                        Me.minfMem.dblNetSendMB(Me.minfMem.intCount) = infNwVol.dblSendMB

                    End If

                    '=================================
                End If

                '/////////////////////
                'グラフにセット
                Me.PutGraph()
            End If

            Dim bolPower As Boolean = False
            ' Offline (running on battery) also reveals lblNotePC, which is saved in the settings
            ' and keeps the battery display on later samples.
            Select Case System.Windows.Forms.SystemInformation.PowerStatus.PowerLineStatus
                Case PowerLineStatus.Offline
                    bolPower = True
                    '電力線に接続されていません
                    Me.lblPower.BackColor = Color.LightPink
                    Me.lblPower.ForeColor = Color.Blue
                    Me.lblNotePC.Visible = True

                Case PowerLineStatus.Online
                    'AC 電力線に接続されている
                    Me.lblPower.BackColor = Me.CmdLogOut.BackColor
                    Me.lblPower.ForeColor = Me.CmdLogOut.ForeColor
                    bolPower = False

                Case PowerLineStatus.Unknown
                    'わかりません。
                    Me.lblPower.BackColor = Me.CmdLogOut.BackColor
                    Me.lblPower.ForeColor = Me.CmdLogOut.ForeColor
                    'ノートパソコン
            End Select
            '/////

            '/////
            Dim strtooltip As String = ""
            '-------------------------------
            If bolPower = False And Me.lblNotePC.Visible = False Then
                'ノートパソコンでない場合
                Me.lblPower.Text = "-"
                ' A machine that is on AC and not marked as a notebook hides the power label
                ' entirely.
                strtooltip = "Battery Online"
                Me.lblPower.Visible = False
            Else
                '----------------------
                'バッテリー残量
                Dim intPowerLife As Single = System.Windows.Forms.SystemInformation.PowerStatus.BatteryLifePercent * 100 '
                ' BatteryLifePercent is a 0 to 1 fraction; after multiplying by 100, values above
                ' 99 are capped so the label stays two digits.
                If intPowerLife > 99 Then
                    Me.lblPower.Text = "99"
                Else
                    Dim strPowerLife As String = intPowerLife.ToString("0")
                    Me.lblPower.Text = strPowerLife

                End If

                '/////////////////////
                Dim intPowerTime As Integer = System.Windows.Forms.SystemInformation.PowerStatus.BatteryLifeRemaining '
                ' BatteryLifeRemaining is -1 when the remaining time is unknown, for example while
                ' charging.
                If intPowerTime > -1 Then
                    ' Seconds are shown as hours:minutes: 5400 s gives 90 minutes, so 90 \ 60 = 1
                    ' and 90 Mod 60 = 30, and the tooltip reads "01:30".
                    Dim intTimeMin As Integer = CInt((intPowerTime / 60) \ 60)
                    Dim intTimeSec As Integer = CInt((intPowerTime / 60) Mod 60)
                    strtooltip = "Remaining Time : " & intTimeMin.ToString("00") & ":" & intTimeSec.ToString("00")
                Else
                    strtooltip = "Remaining Time Unknown"

                End If
                Me.lblPower.Visible = True
                Me.lblPower.BringToFront()
                Application.DoEvents()
            End If

            Me.objToolTip.SetToolTip(Me.lblPower, strtooltip)
            Application.DoEvents()
        Catch ex As Exception

        End Try
        '-----------------------------------
        If bolMsg Then
            ' The message and dialog come after the Try so they run even if a later part of the
            ' sample failed.
            strAppMsg = "トラフィックを計測するNICを設定してください."
            MessageBox.Show(Me, strAppMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            OpenSettingForm()
        End If
    End Sub

    '*************************************************************
    'プロシージャ名 :GetSharedResources
    '機能           : 共有情報の結果
    '引数           : 
    '戻り値         : 
    '備考           : http://e-words.jp/w/WMI.html
    '   WMI ( Windows Management Instrumentation )
    '   モデル:CIMOM(Common Information Model Object Manager)
    '   言語:MOF(Managed Object Format language)

    '*************************************************************
    Private Function GetSharedResources() As Dictionary(Of String, String)
        ' Returns share name to local path for every share reported by the WMI Win32_Share class.
        ' Any exception, including a repeated name, stops the scan and returns the entries
        ' collected so far.
        Dim dic As New Dictionary(Of String, String)
        Try
            For Each item As Management.ManagementObject In (New Management.ManagementClass("Win32_Share")).GetInstances
                ' Dictionary.Add throws on a duplicate key, which ends the loop through the Catch.
                dic.Add(CStr(item("Name")), CStr(item("Path")))
            Next

        Catch ex As Exception
        End Try
        Return dic
    End Function

    '*************************************************************
    'プロシージャ名 :PutGraph
    '機能           : グラフ表示
    '引数           : 
    '戻り値         : 
    '備考           : X軸:秒 Y軸:メモリ使用率%
    '*************************************************************
    Private Sub PutGraph()
        ' Redraws the chart bitmap from the history: black background, grey grid lines, then one
        ' segment per pair of neighbouring samples for free memory, CPU, disk, NIC receive and NIC
        ' send. Each line uses the fore color of the matching value label, and the labels are
        ' updated with the newest sample.
        Dim intI As Integer = 0
        Dim dblMax As Double = 0

        ' Horizontal step divides by intMaxCount, the number of segments: 224 / 59 is about 3.80 px.
        Dim dblPaintWidth = Me.PicG.Width / Me.minfMem.intMaxCount
        Dim dblPaintHeight As Double = 0
        Dim dblPanelHight As Double = Me.PicG.Height
        ' Draws into the bitmap created in Load; Invalidate at the end makes the PictureBox show
        ' it.
        Dim grf = Graphics.FromImage(Me.PicG.Image) '描画クラスの作成

        '描画色などのペンを作成
        Dim myPen As Pen = New Pen(System.Drawing.Color.Blue, 1)
        Dim myPenMem As Pen = New Pen(System.Drawing.Color.Red, 1)
        Dim myPenDmy As Pen = New Pen(System.Drawing.Color.White, 1)
        Dim myPenRece As Pen = New Pen(System.Drawing.Color.Blue, 2)
        Dim myPenSend As Pen = New Pen(System.Drawing.Color.Blue, 2)


        Dim intStartX As Integer = 0
        Dim intStartY As Integer = 0
        Dim intEndX As Integer = 0
        Dim intEndY As Integer = 0
        Dim pt1 As System.Drawing.Point
        Dim pt2 As System.Drawing.Point
        Dim intUpdate As Integer = 1

        pt1 = New Point(0, 10)
        pt2 = New Point(10, 0)

        ' With no samples, or with both maxima of sample 0 at zero, only the invalidate runs and
        ' the previous image stays.
        If Me.minfMem.intCount = -1 Then
            '未使用 -1の場合
            GoTo L01
        End If
        '実質0なら戻る
        If Me.minfMem.infSwap(0).dblMax = 0 And Me.minfMem.infMem(0).dblMax = 0 Then GoTo L01


        ''//////////////////////////////////////////////
        ' 最大値を求める
        If Me.minfMem.infSwap(0).dblMax > Me.minfMem.infMem(0).dblMax Then
            ' Free memory is scaled against the larger of the two dblMax values of sample 0,
            ' giving a fixed pixel-per-unit for the whole chart.
            dblMax = Me.minfMem.infSwap(0).dblMax
        Else
            dblMax = Me.minfMem.infMem(0).dblMax
        End If
        '1ピッセル動作単価
        '1/　Mem最大数 x　高さ/
        dblPaintHeight = Me.PicG.Height / dblMax
        '//////////////////////////////////////////////
        '背景のクリア
        grf.FillRectangle(Brushes.Black, 0, 0, Me.PicG.Width, Me.PicG.Height)
        '1分毎にラインを出力
        myPen = New Pen(System.Drawing.Color.Gray, 1)
        ' A grey line every 4 samples. x is 0, 15, 30 and so on, with the last at sample 56.
        For intI = 0 To Me.minfMem.intMaxCount Step 4
            intStartX = CInt(intI * dblPaintWidth)
            pt1 = New Point(intStartX, 0)
            pt2 = New Point(intStartX, CInt(dblPanelHight))
            grf.DrawLine(myPen, pt1, pt2)
        Next

        ' Line colors come from the labels' fore colors, so the labels double as the legend.
        myPen = New Pen(Me.lblMemoryFree.ForeColor, 1)
        myPenMem = New Pen(Me.lblACPU.ForeColor, intUpdate)
        myPenDmy = New Pen(Me.lblADisk.ForeColor, intUpdate)

        myPenSend = New Pen(Me.lblSend.ForeColor, intUpdate)
        myPenRece = New Pen(Me.lblReceived.ForeColor, intUpdate)

        ' Labels show the newest sample; the network labels show MB with three decimals, e.g. 1.5
        ' shows "1.500".
        Me.lblACPU.Text = Format$(Me.minfMem.intCpuIdle(Me.minfMem.intCount), "0.0")
        Me.lblADisk.Text = Format$(Me.minfMem.intDiskIdle(Me.minfMem.intCount), "0.0")

        Me.lblSend.Text = Format$(Me.minfMem.dblNetSendMB(Me.minfMem.intCount), "#,##0.000")
        Me.lblReceived.Text = Format$(Me.minfMem.dblNetReceivedMB(Me.minfMem.intCount), "#,##0.000")


        ' intCount samples need intCount segments from i to i + 1; a single sample draws no line.
        For intI = 0 To Me.minfMem.intCount - 1

            intStartX = CInt(intI * dblPaintWidth)
            intEndX = CInt((intI + 1) * dblPaintWidth)
            ' y = height minus free times pixels-per-unit: with height 80, a maximum of 16e9 and
            ' 8e9 free the point lands at y = 40, the middle.
            intStartY = CInt(dblPanelHight - (dblPaintHeight * Me.minfMem.infMem(intI).dblFree))
            intEndY = CInt(dblPanelHight - (dblPaintHeight * Me.minfMem.infMem(intI + 1).dblFree))

            ' A sample that equals exactly 100 is drawn one pixel lower; the same adjustment is
            ' repeated for each line below.
            If Me.minfMem.infMem(intI).dblFree = 100 Then
                intStartY += 1
            End If
            If Me.minfMem.infMem(intI + 1).dblFree = 100 Then
                intEndY += 1
            End If

            pt1 = New Point(intStartX, intStartY)
            pt2 = New Point(intEndX, intEndY)
            grf.DrawLine(myPen, pt1, pt2)

            ' Rates are scaled so 90 fills the height: with height 80, a value of 45 gives 80 - 80
            ' * 45 / 90 = 40, and values above 90 fall above the top edge.
            intStartY = CInt(dblPanelHight - (dblPanelHight * Me.minfMem.intCpuIdle(intI) / 90))
            intEndY = CInt(dblPanelHight - (dblPanelHight * Me.minfMem.intCpuIdle(intI + 1) / 90))
            If Me.minfMem.intCpuIdle(intI) = 100 Then
                intStartY += 1
            End If
            If Me.minfMem.intCpuIdle(intI + 1) = 100 Then
                intEndY += 1
            End If
            pt1 = New Point(intStartX, intStartY)
            pt2 = New Point(intEndX, intEndY)
            grf.DrawLine(myPenMem, pt1, pt2)

            intStartY = CInt(dblPanelHight - (dblPanelHight * Me.minfMem.intDiskIdle(intI) / 90))
            intEndY = CInt(dblPanelHight - (dblPanelHight * Me.minfMem.intDiskIdle(intI + 1) / 90))
            If Me.minfMem.intDiskIdle(intI) = 100 Then
                intStartY += 1
            End If
            If Me.minfMem.intDiskIdle(intI + 1) = 100 Then
                intEndY += 1
            End If
            pt1 = New Point(intStartX, intStartY)
            pt2 = New Point(intEndX, intEndY)
            grf.DrawLine(myPenDmy, pt1, pt2)

            '-----------
            'NIC 受信
            intStartY = CInt(dblPanelHight - (dblPanelHight * Me.minfMem.dblNetReceivedPar(intI) / 90))
            intEndY = CInt(dblPanelHight - (dblPanelHight * Me.minfMem.dblNetReceivedPar(intI + 1) / 90))
            If Me.minfMem.dblNetReceivedPar(intI) = 100 Then
                intStartY += 1
            End If
            If Me.minfMem.dblNetReceivedPar(intI + 1) = 100 Then
                intEndY += 1
            End If
            pt1 = New Point(intStartX, intStartY)
            pt2 = New Point(intEndX, intEndY)
            grf.DrawLine(myPenRece, pt1, pt2)

            'NIC 送信
            intStartY = CInt(dblPanelHight - (dblPanelHight * Me.minfMem.dblNetSendPar(intI) / 90))
            intEndY = CInt(dblPanelHight - (dblPanelHight * Me.minfMem.dblNetSendPar(intI + 1) / 90))
            If Me.minfMem.dblNetSendPar(intI) = 100 Then
                intStartY += 1
            End If
            If Me.minfMem.dblNetSendPar(intI + 1) = 100 Then
                intEndY += 1
            End If
            pt1 = New Point(intStartX, intStartY)
            pt2 = New Point(intEndX, intEndY)
            grf.DrawLine(myPenSend, pt1, pt2)

        Next

        '再描画
L01:
        ' Reached directly by the GoTo when there is nothing to draw, so the PictureBox is still
        ' repainted.
        Me.PicG.Invalidate()

    End Sub

    ''' <summary>
    ''' Returns the processor busy rate as 100 minus the "_Total" % Idle Time counter. The counter
    ''' is created and primed on first call; a creation failure returns 0 and is retried on the next
    ''' call. While the counter reads exactly 0 it is read again up to 11 times, 10 ms apart.
    ''' </summary>
    Public Function GetPerformance2CPUIdlePar() As Double
        Dim dblValue As Double = 0
        Dim intCnt As Integer = 0

        ' The first NextValue of a rate counter has no earlier sample to compare against and
        ' returns 0, so it is read once here and discarded.
        If Not Me.mbolinfCpu Then
            Try
                Me.minfCPU = New System.Diagnostics.PerformanceCounter
                Me.minfCPU.CategoryName = "Processor"
                Me.minfCPU.CounterName = "% Idle Time"
                Me.minfCPU.InstanceName = "_Total"
                Me.minfCPU.NextValue()
                Me.mbolinfCpu = True
            Catch ex As Exception
                ' Returns 0 directly, not 100 - 0, so a counter that cannot be created shows as 0
                ' % busy.
                Return 0
            End Try
        End If

        If Me.mbolinfCpu Then
            Try
                dblValue = Me.minfCPU.NextValue()
                ' The loop exits either with a non-zero reading or after intCnt reaches 11, i.e.
                ' about 110 ms at most.
                While dblValue = 0
                    '待った後再度取得
                    Sleep(10)
                    dblValue = Me.minfCPU.NextValue()
                    intCnt += 1
                    If intCnt > 10 Then GoTo L01
                End While
            Catch ex As Exception
            End Try
        End If

L01:
        ' Idle time can read slightly above 100, so it is capped before subtracting; 100 idle
        ' gives 0 busy and 30 idle gives 70.
        If dblValue > 100 Then dblValue = 100

        GetPerformance2CPUIdlePar = 100 - dblValue

    End Function

    ''' <summary>
    ''' Same scheme as the CPU reader, applied to the "_Total" instance of LogicalDisk % Idle Time:
    ''' returns 100 minus idle, 0 on creation failure, retries while the reading is 0.
    ''' </summary>
    Public Function GetPerformance2DiskIdlePar() As Double

        Dim dblValue As Double = 0
        Dim intCnt As Integer = 0

        If Not Me.mbolinfDisk Then
            Try
                Me.minfDisk = New System.Diagnostics.PerformanceCounter
                Me.minfDisk.CategoryName = "LogicalDisk"
                'PhysicalDisk
                Me.minfDisk.CounterName = "% Idle Time"
                Me.minfDisk.InstanceName = "_Total"
                Me.minfDisk.NextValue()
                Me.mbolinfDisk = True
            Catch ex As Exception
                Return 0
            End Try
        End If

        ' An exception while reading leaves dblValue at its last value, so a failure on the first
        ' read returns 100.
        If Me.mbolinfDisk Then
            Try
                dblValue = Me.minfDisk.NextValue()
                While dblValue = 0
                    Sleep(10)
                    dblValue = Me.minfDisk.NextValue()
                    intCnt += 1
                    If intCnt > 10 Then GoTo L01
                End While
            Catch ex As Exception
            End Try
        End If


L01:
        If dblValue > 100 Then dblValue = 100

        ' With a 100 cap, an idle reading of 100 gives 0 and a reading of 25 gives 75.
        GetPerformance2DiskIdlePar = 100 - dblValue

    End Function


    '*************************************************************
    'プロシージャ名 :GetPcInfo
    '機能           :動的な情報を取得
    '引数           : 
    '戻り値         : 
    '備考           :
    '*************************************************************
    Private Sub GetPcInfo()
        '   Drive Memory NIC       
        SetDriveInfo()


        ' Full refresh: drive rows first, then one memory/CPU/disk/NIC sample with a chart redraw,
        ' then the header labels and uptime, and finally the window goes back to the bottom of the
        ' z-order.
        SetMemoryDiskInfo()
        '/////////////////////////////////
        Me.lblCompName.Text = System.Environment.MachineName


        '------------------------
        Me.lblUserName.Text = System.Environment.UserName
        Me.lblIpAddress.Text = basSystemInfo.pGetIpAddress(basPcMoniter.pNicNameSelect)
        Me.lblTime.Text = basComm.pGetSyetemUpTime()


        ' Refresh is skipped when pSubForm is set.
        If Not Me.pSubForm Then Me.Refresh()

        '最前面に
        basWinAPI.pSetWindowPos2Low(CLng(Me.Handle), True)

    End Sub

    '*************************************************************
    'プロシージャ名 :pSaveFormControlSetting
    '機能           : 呼び出し用
    '引数           : 
    '戻り値         : 
    '備考           :
    '*************************************************************
    Public Sub pSaveFormControlSetting()
        ' Public entry that saves the current control settings to the per-user ini file.
        GetSaveFormControlSetting(basComm.eGetSave.eSave)
    End Sub

    ''' <summary>
    ''' Loads or saves the per-user settings file, named after the form and user, one "KEY:value"
    ''' line per setting. Loading resets the defaults only when the file exists, applies known keys,
    ''' then updates the log-folder button and debug controls. Saving deletes the file and writes
    ''' every key again.
    ''' </summary>
    Private Sub GetSaveFormControlSetting(eGetSave As basComm.eGetSave)
        Dim strPath As String = basFile.pAdd_PathFile(basFile.pGetPath2Galratec, basFile.pGetApp2RouteName())
        Dim strFileName As String = Me.Name & "_" & basComm.pGetUserName & "_Setting.ini"
        Dim strId As String = ""
        Dim intPos As Integer = 0
        Dim strData1 As String = ""
        Dim strData As String = ""
        Dim dblData As Double = 0
        Dim bolData As Boolean = False
        Dim rgb As System.Drawing.Color = Nothing
        '-----------------------------------------------------


        basFile.pCreatePath(strPath)


        ' The folder is created before both reading and writing, so saving does not fail on a
        ' missing folder.
        strFileName = basFile.pAdd_PathFile(strPath, strFileName)
        '=================================================
        If eGetSave = basComm.eGetSave.eGet Then


            'ファイル存在チェック
            If System.IO.File.Exists(strFileName) Then

                '初期値設定

                Me.lblNotePC.Visible = False
                ' Defaults for keys missing from an existing file; when the file does not exist
                ' the designer values stay.
                Me.chkUSB.Checked = False
                Me.ChkLogFile.Checked = False
                Me.ChkLogSendMail.Checked = False
                Me.lblSendOK.Visible = False
                Me.txtLogIntervalMin.Text = "5"
                Me.txtDelNumDay.Text = "99"


                Dim objStreamReader As IO.StreamReader
                objStreamReader = New IO.StreamReader(strFileName)


                Try

                    ' Reads until ReadLine returns Nothing; blank lines and lines without a colon
                    ' are skipped.
                    Do
                        strData1 = objStreamReader.ReadLine()
                        If IsNothing(strData1) Then
                        Else
                            If strData1 = "" Then
                            Else
                                ' Split at the first colon only, so the value may itself contain
                                ' colons.
                                intPos = InStr(strData1, ":")
                                If intPos > 0 Then
                                    ' The key keeps its trailing colon (e.g. "NIC_NAME:"), which
                                    ' is why the Case labels end with ":".
                                    strId = Mid$(strData1, 1, intPos)
                                    strData = Mid$(strData1, intPos + 1)
                                    dblData = basComm.pIn2Numeric(strData)

                                    rgb = System.Drawing.ColorTranslator.FromOle(CInt(dblData))
                                    If UCase$(strData) = "TRUE" Then bolData = True Else bolData = False
                                    ' Each value is parsed both as a number and as a Boolean
                                    ' ("TRUE" in any case); every key uses whichever form it
                                    ' needs.
                                    Select Case strId
                                        Case "SHOUTDOWN_NUM:" : Me.CmdLogOutTime.Text = CStr(dblData)
                                        Case "NIC_NAME:" : Me.lblNicName.Text = strData : basPcMoniter.pNicNameSelect = strData
                                        ' An empty LOGOUT value becomes "S", which the shutdown
                                        ' buttons treat as shutdown.
                                        Case "LOGOUT:"
                                            If strData.Length = 0 Then
                                                Me.CmdLogOut.Text = "S"
                                            Else
                                                Me.CmdLogOut.Text = strData
                                            End If
                                        Case "CHK_FILE_LOG:" : Me.ChkLogFile.Checked = bolData
                                        Case "CHK_LOG_SEND_MAIL:"
                                            Me.ChkLogSendMail.Checked = bolData

                                        Case "FILE_LOG_MONTHNUM:" : Me.txtMonthNum.Text = dblData.ToString
                                        Case "DELDAY:" : Me.lblPrevDelDay.Text = strData
                                        Case "NOTE_PC:" : Me.lblNotePC.Visible = bolData
                                        Case "PUT_USB_INFO:" : Me.chkUSB.Checked = bolData
                                        Case "LBL_SEND_OK:" : Me.lblSendOK.Visible = bolData
                                        Case "TXT_INTERVAL_MIN:"
                                            ' Clamped on load: 0 or less becomes 60 and anything
                                            ' above 180 becomes 180, so 240 loads as 180 and 45
                                            ' stays 45.
                                            If dblData <= 0 Then dblData = 60
                                            If dblData > 180 Then dblData = 180
                                            Me.txtLogIntervalMin.Text = dblData.ToString

                                        Case "TXT_DEL_NUM:"
                                            ' Out-of-range values (0 or less, or above 100) load
                                            ' as 99.
                                            If dblData <= 0 Then dblData = 99
                                            If dblData > 100 Then dblData = 99
                                            Me.txtDelNumDay.Text = dblData.ToString

                                    End Select

                                End If

                            End If
                        End If
                    Loop While Not IsNothing(strData1)
                    '共通項目の設定
                    pSetToolTipCmdLotOut()




                Catch ex As Exception

                Finally

                    objStreamReader.Close()
                End Try
            End If

            ' The log-folder button is shown exactly when file logging is on.
            Me.CmdOpenLogFolder.Visible = Me.ChkLogFile.Checked

            SetViewLogControl()

        Else

            ' The old file is deleted first and then fully rewritten, so keys not written here do
            ' not survive a save.
            If System.IO.File.Exists(strFileName) Then System.IO.File.Delete(strFileName)


            ' The writer uses the StreamWriter default encoding, while the reader also uses the
            ' StreamReader default.
            Dim obj = New IO.StreamWriter(strFileName)
            Try
                obj.WriteLine("SHOUTDOWN_NUM:" & Me.CmdLogOutTime.Text)
                obj.WriteLine("NIC_NAME:" & Me.lblNicName.Text)
                obj.WriteLine("LOGOUT:" & Me.CmdLogOut.Text)
                obj.WriteLine("CHK_FILE_LOG:" & Me.ChkLogFile.Checked.ToString)
                obj.WriteLine("CHK_LOG_SEND_MAIL:" & Me.ChkLogSendMail.Checked.ToString)

                obj.WriteLine("FILE_LOG_MONTHNUM:" & Me.txtMonthNum.Text)
                obj.WriteLine("DELDAY:" & Me.lblPrevDelDay.Text)
                obj.WriteLine("NOTE_PC:" & Me.lblNotePC.Visible.ToString)
                obj.WriteLine("PUT_USB_INFO:" & Me.chkUSB.Checked.ToString)
                obj.WriteLine("LBL_SEND_OK:" & Me.lblSendOK.Visible.ToString)
                ' Numbers are normalised through pIn2Number before saving; the range clamps are
                ' applied only when loading.
                obj.WriteLine("TXT_INTERVAL_MIN:" & CStr(basComm.pIn2Number(Me.txtLogIntervalMin.Text)))
                obj.WriteLine("TXT_DEL_NUM:" & CStr(basComm.pIn2Number(Me.txtDelNumDay.Text)))

            Catch ex As Exception
            Finally
                obj.Close()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Sets the two shutdown buttons' tooltips: CmdLogOut text "s" (any case) gives "ShutDown", any
    ''' other text gives "Reboot".
    ''' </summary>
    Public Sub pSetToolTipCmdLotOut()
        Dim strText As String = "ShutDown"
        If Me.CmdLogOut.Text.ToLower = "s" Then
            strText = "ShutDown"
        Else
            strText = "Reboot"
        End If

        Me.objToolTip.SetToolTip(Me.CmdLogOut, strText & " " & "Now")
        Me.objToolTip.SetToolTip(Me.CmdLogOutTime, strText & " " & "Minute")

    End Sub
    '*************************************************************
    'プロシージャ名 :PutFileLog
    '機能           :ログファイル出力
    '引数           : 
    '戻り値         : 
    '備考           :
    '*************************************************************
    Private Sub PutFileLog()
        ' Writes one tab-separated snapshot file per call into a per-month folder under the log
        ' folder, optionally adds per-drive sizes and mails it, then deletes old month folders
        ' when the last cleanup date is missing, invalid or more than one day back.
        Dim strLogPath As String = basFile.pAdd_PathFileNet(basFile.pGetAppPath(), Me.mFolerLogServer)
        Dim strFolder As String = ""
        ' The file name carries the machine name and the current time to the second, so each call
        ' creates a new file; two calls within the same second would reuse the name.
        Dim strPathFileName As String = "logPcMonitor" & "_" & Me.mComputerName & "_" & Now.ToString("yyyyMMddHHmmss") & ".csv"

        Dim bolCreateFile As Boolean = False
        Dim objStreamWriter As IO.StreamWriter = Nothing
        Dim strText As String = ""
        Dim intI As Integer = 0
        Dim intJ As Integer = 0

        Dim datNow As Date = Now
        Dim bolDel As Boolean = False

        '================================================
        'データー情報
        'メモリー
        '   Drive Memory NIC
        Dim ctl As Control = Nothing
        Dim lblWork As Label = Nothing
        Dim infLable As New List(Of Label)

        Dim infDrive As minfDrive = Nothing
        Dim lstDrive As New List(Of minfDrive)
        Dim bolExists As Boolean = False
        Dim strNameCheck = ""

        Dim strFreeCheck = ""
        Dim strDrv As String = ""
        Dim lngSpace As Long = 0
        Dim lngFree As Long = 0
        Dim bolSend As Boolean = False

        '/////////////////
        'フォーマット作成

        'ログ記録ファイルの比較
        strFolder = basFile.pAdd_PathFileNet(strLogPath, Now.ToString("yyyyMM"))

        ' Layout: application path \ log<machine> \ yyyyMM \
        ' logPcMonitor_<machine>_<yyyyMMddHHmmss>.csv.
        strPathFileName = basFile.pAdd_PathFileNet(strFolder, strPathFileName)
        basFile.pCreateFolder(strFolder)

        '///////////////////////////////////////////
        basComm.pRetVal = basFile.pChk_File(strPathFileName)
        ' bolCreateFile records whether the file already existed; the writer below opens with
        ' append False either way.
        If basComm.pRetVal = basComm.eRetCode.failed Then
            bolCreateFile = True
        Else
            bolCreateFile = False
        End If
        ''=====
        If Not Me.ChkLogSendMail.Checked Then
            ' With mail sending off, bolSendOK is cleared so the drive section and the mail are
            ' skipped.
            Me.minfMail.bolSendOK = False
        Else
            ' Reads the stored mail settings into minfMail; its bolSendOK decides below whether to
            ' add drive data and send.
            basComm.pRetVal = basPcMoniter.pGetSaveMailInfo(True, Me.minfMail)
        End If

        '-----------------------------------------------------
        '***************************
        'ログファイル出力
        Try
            ' Written in Shift-JIS with tab-separated fields and "#... START/END" section markers.
            objStreamWriter = New IO.StreamWriter(strPathFileName, False, System.Text.Encoding.GetEncoding("Shift-JIS"))

            'メモリー情報
            strText = "#MEMORY_INFO START"
            objStreamWriter.WriteLine(strText)
            strText = "#ComputerName" & vbTab & "DateTime" & vbTab & "Memory-Free(MB)" & vbTab & "Memory-SPACE(MB)" & vbTab & "CPU(%)" & vbTab & "Disk(%)" & vbTab & "LAN-Send(MB)" & vbTab & "LAN-Receive(MB)"
            objStreamWriter.WriteLine(strText)

            strText = Me.mComputerName
            strText &= vbTab & datNow.ToString("yyyy/MM/dd HH:mm:ss")
            ' Values are copied from the labels, with the "MB" unit and thousands separators
            ' removed, so "16,384 MB" is logged as 16384.
            strText &= vbTab & Me.lblMemoryFree.Text.Trim.Replace("MB", "").Replace(",", "")
            strText &= vbTab & Me.lblMemory.Text.Trim.Replace("MB", "").Replace(",", "")
            strText &= vbTab & Me.lblACPU.Text.Replace("%", "").Trim
            strText &= vbTab & Me.lblADisk.Text.Replace("%", "").Trim
            ' Send and receive are the label texts as formatted by PutGraph, e.g. "1.500".
            strText &= vbTab & Me.lblSend.Text.Trim
            strText &= vbTab & Me.lblReceived.Text.Trim

            objStreamWriter.WriteLine(strText)

            strText = "#MEMORY_INFO END" & vbCrLf
            objStreamWriter.WriteLine(strText)

            ''=====


            ''=====
            If Not Me.ChkLogSendMail.Checked Then

            ElseIf Me.minfMail.bolSendOK Then


                '---------------------------------
                'ドライブの空き容量
                For Each ctl In Me.Controls
                    ' Collects every label whose name contains "lbldrv", both designer C labels
                    ' and the rows added by AddDriveName2Control.
                    If ctl.GetType().Name.ToLower = "label" Then
                        lblWork = CType(ctl, Label)
                        If lblWork.Name.ToLower.IndexOf("lbldrv") = -1 Then
                        Else
                            infLable.Add(lblWork)

                        End If

                    End If

                Next

                '名前で検索
                If infLable.Count = 0 Then
                Else
                    '-----------------------
                    'ドライブ情報を先に設定
                    For intI = 0 To infLable.Count - 1
                        lblWork = infLable(intI)

                        '-----------------------
                        lngSpace = -1
                        ' -1 marks "not provided by this label"; only values other than -1 are
                        ' merged into a drive's entry.
                        lngFree = -1
                        bolExists = False
                        ' Names are lower-cased before matching, and the drive letter is the last
                        ' character upper-cased: "lblDrvSpaceC" becomes "lbldrvspacec", giving "C"
                        ' and a match on "space".
                        strNameCheck = lblWork.Name.ToLower
                        strDrv = strNameCheck.Substring(lblWork.Name.Length - 1, 1).ToUpper
                        '-----------------------
                        If strNameCheck.IndexOf(Me.mMSG_FREE) > -1 Then
                            '空き容量
                            lngFree = CLng(basComm.pIn2Number(objToolTip.GetToolTip(lblWork)))
                        ElseIf strNameCheck.IndexOf(Me.mMSG_SPACE) > -1 Then
                            lngSpace = CLng(basComm.pIn2Number(objToolTip.GetToolTip(lblWork)))
                        Else
                        End If

                        '-----------------------------------------
                        'Listで重複を確認
                        If lstDrive.Count = 0 Then
                            bolExists = False
                        Else
                            ' Labels for the same letter arrive separately (letter, size, free),
                            ' so each merges into the existing entry for that letter instead of
                            ' adding a second one.
                            For intJ = 0 To lstDrive.Count - 1
                                infDrive = lstDrive(intJ)
                                If infDrive.strName = strDrv Then
                                    If lngFree = -1 Then
                                        '-----------------------
                                    Else
                                        ' The free-space value goes into dblSizeUsed, which
                                        ' becomes the DRIVE_USED column of the file.
                                        infDrive.dblSizeUsed = lngFree
                                    End If
                                    If lngSpace = -1 Then
                                        '-----------------------
                                    Else
                                        infDrive.dblSizeSpace = lngSpace
                                    End If
                                    lstDrive(intJ) = infDrive

                                    bolExists = True
                                    Exit For
                                End If
                            Next

                        End If

                        '=========================================
                        '存在チェック（まだ書かれていないので存在する）
                        If Not bolExists Then
                            ' New entries start at 0 for both sizes, so a letter label seen first
                            ' yields an entry that the size labels fill in later.
                            infDrive.strName = strDrv
                            infDrive.dblSizeUsed = 0
                            infDrive.dblSizeSpace = 0


                            If lngFree = -1 Then
                                '-----------------------
                            Else
                                infDrive.dblSizeUsed = lngFree
                            End If
                            If lngSpace = -1 Then
                                '-----------------------
                            Else
                                infDrive.dblSizeSpace = lngSpace
                            End If


                            lstDrive.Add(infDrive)

                        Else

                        End If

                    Next
                    ' Sorted by letter so the drive section lists drives in alphabetical order
                    ' regardless of control order.
                    lstDrive.Sort(Function(x, y) String.Compare(x.strName, y.strName))
                    'ドライブを並べて保存
                    strText = "#DISK_INFO START"
                    objStreamWriter.WriteLine(strText)
                    ' Each drive row uses the same timestamp as the memory row, taken once at the
                    ' start of the method.
                    strText = "#ComputerName" & vbTab & "DateTime" & vbTab & "DRIVE_NAME" & vbTab & "DRIVE_USED (BYTE)" & vbTab & "SPACE (BYTE)"
                    objStreamWriter.WriteLine(strText)

                    For intJ = 0 To lstDrive.Count - 1
                        infDrive = lstDrive(intJ)
                        strText = Me.mComputerName
                        strText &= vbTab & datNow.ToString("yyyy/MM/dd HH:mm:ss")
                        strText &= vbTab & infDrive.strName
                        strText &= vbTab & infDrive.dblSizeUsed.ToString
                        strText &= vbTab & infDrive.dblSizeSpace.ToString
                        objStreamWriter.WriteLine(strText)
                    Next
                    strText = "#DISK_INFO END" & vbCrLf
                    objStreamWriter.WriteLine(strText)


                End If
                ' Set whenever mail is enabled and ready, even when no drive labels were found.
                bolSend = True

            End If

            objStreamWriter.Close()

            If Not bolSend Then
            Else
                ' The file is closed above before being attached.
                Me.minfMail.File = strPathFileName

                Me.minfMail.Subject = "PCMONITOR : [ " & Me.lblCompName.Text.Trim & " ]" & " " & Now.ToString("yyyy/MM/dd HH:mm:ss")
                'メッセージ
                Me.minfMail.Body = "管理者様"
                Me.minfMail.Body &= vbCrLf
                Me.minfMail.Body &= vbCrLf
                Me.minfMail.Body &= " " & "pcMoniterからの情報送信です."
                Me.minfMail.Body &= vbCrLf

                ' Mails the log file as an attachment using the stored settings; its result is not
                ' checked.
                basComm.pSendMailAttachFile(Me.minfMail, True)
            End If
        Catch ex As Exception
        Finally
            ' Dispose runs even after Close or a failure; any exception while writing or sending
            ' is swallowed.
            If Not IsNothing(objStreamWriter) Then objStreamWriter.Dispose()

        End Try


        '/////////////////////////////////////////////////////////////
        '古いログの削除（日数単位）
        '/////////////////////////////////////////////////////////////
        If Me.lblPrevDelDay.Text = "" Then
            ' An empty or unreadable last-cleanup value always leads to cleanup.
            bolDel = True
            GoTo L01

        ElseIf Not IsDate(Me.lblPrevDelDay.Text) Then
            bolDel = True
            GoTo L01

        End If

        ' DateDiff counts calendar-day boundaries: a last cleanup two days back gives 2 and
        ' triggers cleanup, yesterday gives 1 and does not.
        If DateDiff(DateInterval.Day, CDate(Me.lblPrevDelDay.Text), datNow) > 1 Then bolDel = True

L01:
        ' The cleanup date is updated inside DelFileLogFolder, which keeps cleanup to about once
        ' every two days.
        If Not bolDel Then Return
        DelFileLogFolder(strLogPath)


    End Sub

    ''
    ''上位の古いフォルダを削除

    Private Sub DelFileLogFolder(strPath As String)
        ' Deletes month folders under strPath whose numeric name is below the yyyyMM of the
        ' current month minus txtMonthNum months. The month count 0 becomes 12 and values above 99
        ' become 99, and the corrected value is written back to the text box. lblPrevDelDay is set
        ' to today when the scan finishes.
        Dim intMonth As Integer = CInt(basComm.pIn2Number(Me.txtMonthNum.Text))
        Dim lngYYYYMM As Long = 0


        ' A month count of 0 keeps the last 12 months.
        If intMonth = 0 Then intMonth = 12
        If intMonth > 99 Then intMonth = 99
        Me.txtMonthNum.Text = intMonth.ToString

        ' The cutoff becomes a number like the folder names, so comparing two yyyyMM numbers
        ' orders them by month.
        lngYYYYMM = CLng(basComm.pIn2Number(Format$(DateAdd(DateInterval.Month, -intMonth, Now), "yyyyMM")))

        Dim intI As Integer = 0
        Dim lngDayOrg As Long = 0
        Dim infFolders() As String = Nothing
        Dim strYYYYMM As String = ""

        Try
            infFolders = System.IO.Directory.GetDirectories(strPath)
            If infFolders.Length = 0 Then
            Else
                '---------------------------------------      
                For intI = 0 To infFolders.Length - 1

                    ' Only the last path part is compared, which PutFileLog names yyyyMM.
                    strYYYYMM = basFile.pGetFilePathName2FileNameNet(infFolders(intI))
                    lngDayOrg = CLng(basComm.pIn2Number(strYYYYMM))

                    ' Folders whose name does not give a number (pIn2Number returns 0) are left
                    ' alone.
                    If lngDayOrg = 0 Then Continue For
                    If lngDayOrg < lngYYYYMM Then
                        basFile.pFolderDelete(infFolders(intI))
                    End If

                Next
            End If

            ' Not reached when listing or deleting throws, so a failed cleanup is retried on the
            ' next log.
            Me.lblPrevDelDay.Text = Now.ToString("yyyy/MM/dd")

        Catch ex As Exception
        End Try


    End Sub


    ''' <summary>
    ''' Outside debug mode the next-time boxes and the manual log button stay hidden; in debug mode
    ''' the refresh-time box follows ChkLogFile, and the log-time box and button follow
    ''' ChkLogSendMail.
    ''' </summary>
    Private Sub SetViewLogControl()

        If Not basComm.pbolDebugMode Then
            Me.txtNextPcInfo.Visible = False
            Me.txtNextPutLog.Visible = False
            Me.cmdPut.Visible = False

        Else
            Me.txtNextPcInfo.Visible = Me.ChkLogFile.Checked
            Me.txtNextPutLog.Visible = Me.ChkLogSendMail.Checked
            Me.cmdPut.Visible = Me.ChkLogSendMail.Checked
        End If

    End Sub

#End Region

End Class
