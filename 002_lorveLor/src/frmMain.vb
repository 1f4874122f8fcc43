Imports Microsoft.VisualBasic.FileIO
Imports System.Text

''' <summary>
''' Form that lists remote hosts, one text file per host, in objGrid; it edits them through the
''' controls on panEdit and connects to the selected host with mstsc or a configured VNC viewer.
''' Rows hold the parsed file values, and the column constants below give the cell index of each
''' value. The flag fields guard the grid and save events, because moving the current row raises
''' RowEnter, and RowEnter overwrites the edit fields.
''' </summary>
Public Class frmMain
    ''' <summary>
    ''' Set once, in the first Shown event. frmMain_Resize exits until it is True, so no layout is
    ''' done before the form is first shown.
    ''' </summary>
    Dim mbolShown As Boolean = False       'True...Load時の処理済み
    ''' <summary>
    ''' Blocks a second cmdSave_Click from starting while one save is still running.
    ''' </summary>
    Dim mbolEvents As Boolean = False       'イベント発生中
    ''' <summary>
    ''' Re-entry guard for GridIni; it is True only while the grid columns are being rebuilt.
    ''' </summary>
    Dim mbolGridEventsIni As Boolean = False
    ''' <summary>
    ''' True while RowEnter is copying a row into the edit fields, so a nested RowEnter raised
    ''' during SetGridToText does nothing.
    ''' </summary>
    Dim mbolGridEventsRowEnter As Boolean = False
    ''' <summary>
    ''' RowEnter skips its work while this is True; objGrid_Sorted sets it around its status
    ''' message.
    ''' </summary>
    Dim mbolGridEventsOn As Boolean = False
    ''' <summary>
    ''' True during SaveHostInfo. Rows added or moved then must not raise a RowEnter that reloads
    ''' the edit fields from the grid before the save finishes.
    ''' </summary>
    Dim mbolSaveEvents As Boolean = False   'SavaData処理中
    ''' <summary>
    ''' Width and height used at Load and kept as the minimum by frmMain_Resize; cmdMin_Click sets
    ''' the form to 10 pixels more than each.
    ''' </summary>
    Dim mFORM_W As Integer = 608   ' Me.Width
    Dim mFORM_H As Integer = 501    'Me.Height
    '色
    '背景色
    '文字色
    Public pobjColorFore As Color = Color.Black
    Public pobjColorBack As Color = Color.White

    ''' <summary>
    ''' Suffix of every host file. GetHostInfoList loads files whose names end with it, and
    ''' SaveHostInfo names a file as the upper-cased host name plus this suffix, e.g. host "pc01"
    ''' gives "PC01_ServerHostInfo.txt".
    ''' </summary>
    Const mFileKeyName As String = "_ServerHostInfo.txt"
    ''' <summary>
    ''' Separator joined to every key, so each data line reads key, separator, value.
    ''' GetHostInfoList splits a line at the first occurrence of this separator.
    ''' </summary>
    Const mKEY_KUGI As String = "_@:@_:"
    ''' <summary>
    ''' Keys written by SaveHostInfo and matched exactly by the Select Case in GetHostInfoList; a
    ''' line is "PLACE_NAME" + separator + value.
    ''' </summary>
    Const mKEY_PLACE As String = "PLACE_NAME" & mKEY_KUGI
    Const mKEY_HOST As String = "HOST_NAME" & mKEY_KUGI
    Const mKEY_VNC As String = "VNC" & mKEY_KUGI
    Const mKEY_IPADDRESS As String = "IPADDRESS" & mKEY_KUGI
    Const mKEY_USER As String = "USER" & mKEY_KUGI
    Const mKEY_SCREEN_W As String = "SCREEN_W" & mKEY_KUGI
    Const mKEY_SCREEN_H As String = "SCREEN_H" & mKEY_KUGI
    Const mKEY_COLOR_FORE As String = "COLOR_FORE" & mKEY_KUGI
    Const mKEY_COLOR_BACK As String = "COLOR_BACK" & mKEY_KUGI
    Const mKEY_PASSWORD As String = "PASSWORD" & mKEY_KUGI
    'Column
    Const COL_NO As Integer = 0         'NO
    Const COL_PLACE_NM As Integer = 1   '場所
    Const COL_HOST_NM As Integer = 2    'ホスト名
    Const COL_TYPE_VNC As Integer = 3   'VNCか         
    Const COL_IPADDRESS As Integer = 4  'IpAddress
    Const COL_USER As Integer = 5       'ユーザー名
    Const COL_SCREEN_W As Integer = 6       '
    Const COL_SCREEN_H As Integer = 7       '
    Const COL_COLOR As Integer = 8      'Color
    Const COL_PASSWORD As Integer = 9   'パスワード
    ''' <summary>
    ''' Full path of the file a row came from. It is empty for a new or copied row until
    ''' SaveHostInfo writes the file.
    ''' </summary>
    Const COL_FILE_FULL As Integer = 10 'ファイル名
    ''' <summary>
    ''' Holds pMSG_MARK_ON for a row made by the Copy menu. SetGridToText shows lblModeCopy from it,
    ''' and SaveHostInfo clears it after a save.
    ''' </summary>
    Const COL_MODE_COPY As Integer = 11 'コピーモード識別

    '=========================================================================================
    '初めに行う処理
    '=========================================================================================
    '終了確認処理
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'フォームの設定保存
        pGetSaveFormSetting(eGetSave.eSave, Me, True, False, True, False, False, False, False, False)
        'Iniの保存
        GetSaveFormSetting(eGetSave.eSave)

    End Sub

    '起動時処理
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        '表示サイズの保持
        Me.Width = mFORM_W   'ステータスバー表示時
        ' Start at the minimum size; layout of the buttons and grid waits for the first Shown
        ' event.
        Me.Height = mFORM_H   'ステータスバー表示時
        ' Appends the version from pGetAppVersion to the caption, e.g. " ver." plus that text.
        Me.Text = Me.Text & " ver." & pGetAppVersion(True)
        'フォームの設定読み込み
        pGetSaveFormSetting(eGetSave.eGet, Me, True, False, True, False, False, False, False, False)
        ' Fills cmbFont before the ini is read, so the FONT_NAME value can select an entry;
        ' GridIni later builds the grid font from cmbFont.Text.
        SetFontName()
        'Iniの読込
        GetSaveFormSetting(eGetSave.eGet)
        'プログラム独自処理
        'コントロールの初期化 
        SetDisplaySize()
        txtIpAddress.Text = ""
        '起動時処理を設定・・各プログラムにて設定
        'KeyPreview機能をTrueにして、フォームが若干のキー入力を処理できるようにする 
        Me.KeyPreview = True
        ' Read before the first GridIni call in Shown, because it decides whether the Color,
        ' Password, FileFull and ModeCopy columns are visible.
        pbolDebugMode = pGetDebugMode()

        ' Editing stays off until chkEdit is checked; chkEdit_CheckedChanged ties panEdit.Enabled
        ' to it.
        panEdit.Enabled = False
        lblMessage.Visible = False
        ' Empty lblFileNameFull and lblRowNo are the state SaveHostInfo reads as a host not yet in
        ' the grid.
        lblFileNameFull.Text = ""
        lblRowNo.Text = ""

        ' The visibility of lblModeCopy is the copy-mode flag that SaveHostInfo reads.
        lblModeCopy.Visible = False

        ' Drops on txtVNC set the VNC viewer path; see txtVNC_DragDrop.
        Me.AllowDrop = True
        txtVNC.AllowDrop = True

        ' Both pop-up lists sit just below txtVNC and start hidden; the label double-click
        ' handlers toggle them, and only one is shown at a time.
        lstSize.Visible = False
        lstIp.Visible = False
        lstSize.Top = txtVNC.Top + txtVNC.Height
        lstSize.Left = lblW.Left
        lstIp.Top = txtVNC.Top + txtVNC.Height
        lstIp.Left = lblIp.Left

        ' Hidden field that keeps the host name as it was loaded. SaveHostInfo compares it with
        ' txtHostName to see whether the file must be renamed.
        txtHostNameRead.Visible = False

        pbolDebugMode = pGetDebugMode()

    End Sub
    '表示処理
    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Only the first Shown loads the host list; later Shown events only re-enable the buttons
        ' and hide the message.
        If mbolShown = False Then
            'フォーム起動
            mbolShown = True
            ' Buttons are disabled and a message is shown while the files are read.
            pEnabledCommandBoutton(Me, False, False, True)
            pShowMessageLabel(Me, lblMessage, True, "In preparation", 3)
            ' Called after mbolShown is True, since frmMain_Resize exits while it is False.
            frmMain_Resize(sender, e)  '画面サイズを設定

            '色々な設定
            GetHostInfoList(True)
        End If
        ' Runs on every Shown and undoes the disabled state set above.
        pEnabledCommandBoutton(Me, True, False, True)
        pShowMessageLabel(Me, lblMessage, False, "In preparation", 3)
        objGrid.Cursor = Me.DefaultCursor

    End Sub

    '=========================================================================================
    'キー及びフォームサイズ変更
    '=========================================================================================
    Private Sub frmMain_KeyDown(cSender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Dim bolShift As Boolean
        ' Enter moves focus as Tab does; Shift+Enter moves backward, since SelectNextControl goes
        ' forward only when bolShift is True.
        Select Case e.KeyCode
            Case Keys.Enter
                '次の項目へ移動する
                bolShift = If(e.Modifiers = Keys.Shift, False, True)
                Me.SelectNextControl(Me.ActiveControl, bolShift, True, True, True)
                ' Marks the key handled so the focused control does not also receive the Enter.
                e.Handled = True
            Case Else
        End Select
    End Sub

    Private Sub frmMain_Resize(cSender As Object, e As EventArgs) Handles Me.Resize
        ' Skips layout before the first show and while minimised, when ClientSize is not a usable
        ' size.
        If mbolShown = False Then Exit Sub
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub

        Dim sizeRet As Size = Me.ClientSize
        Dim intControlTop As Integer = 0
        ' The left offset of panEdit is used as the margin on every side.
        Dim intControlLeft As Integer = panEdit.Left

        ' Enforces the minimum size. Setting Width and Height raises Resize again, and ClientSize
        ' is then read again so this pass also lays out with the new size.
        If Me.Width < mFORM_W Or Me.Height < mFORM_H Then
            Me.Width = mFORM_W   'ステータスバー表示時
            Me.Height = mFORM_H   'ステータスバー表示時
            sizeRet = Me.ClientSize
        End If

        ' The four buttons are chained right to left from the client edge, one margin apart.
        ' Example: client width 600, margin 8, cmdClose width 80 gives Left 512; cmdMin width 80
        ' then gives 424.
        cmdClose.Left = sizeRet.Width - cmdClose.Width - intControlLeft
        cmdMin.Left = cmdClose.Left - cmdMin.Width - intControlLeft
        cmdCreateDeskTop.Left = cmdMin.Left - cmdCreateDeskTop.Width - intControlLeft
        cmdSetting.Left = cmdCreateDeskTop.Left - cmdSetting.Width - intControlLeft
        'Grid
        objGrid.Height = sizeRet.Height - objGrid.Top - objStatus.Height - intControlLeft
        objGrid.Width = sizeRet.Width - (intControlLeft * 2)

    End Sub

    '=========================================================================================
    'タスク処理
    '=========================================================================================
    'フォームを閉じる
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Clears the edit fields for a new host. Empty lblRowNo and lblFileNameFull make SaveHostInfo
    ''' append a row and write a new file; txtHostNameRead is emptied as well.
    ''' </summary>
    Private Sub cmdAddNew_Click(sender As Object, e As EventArgs) Handles cmdAddNew.Click
        lblFileNameFull.Text = ""
        lblFileNameFull.Visible = True
        txtHostName.Text = ""
        txtHostNameRead.Text = ""

        txtIpAddress.Text = ""
        cmbPlace.Text = ""
        txtUser.Text = ""
        txtPassword.Text = ""
        chkVNC.Checked = False
        lblRowNo.Text = ""
        lblFileNameFull.Text = ""
        lblModeCopy.Visible = False

        ' Focus goes to the host name, the first field ChkFrom checks.
        txtHostName.Focus()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        ' The re-entry check and validation come before the flags are set, so a rejected form
        ' leaves both flags False.
        If mbolEvents Then Exit Sub
        If ChkFrom() = eRetCode.failed Then Exit Sub
        mbolEvents = True
        ' Suppresses RowEnter while SaveHostInfo adds a row or moves the current cell.
        mbolSaveEvents = True

        pEnabledCommandBoutton(Me, False, False, True)
        pShowMessageLabel(Me, lblMessage, True, "Saveing Data", 3)

        ' pRetVal is a shared result variable; only the result of SaveHostInfo is read here.
        pRetVal = SaveHostInfo()

        ' Editing is closed only after a successful save; on failure the fields stay editable with
        ' the entered values.
        If pRetVal = eRetCode.failed Then
        Else
            chkEdit.Checked = False
        End If
        ' Restores the buttons and clears both flags, whether or not the save succeeded.
        pEnabledCommandBoutton(Me, True, False, True)
        pShowMessageLabel(Me, lblMessage, False, "In preparation", 3)
        objGrid.Cursor = Me.DefaultCursor
        mbolEvents = False
        mbolSaveEvents = False
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Only disables panEdit through chkEdit_CheckedChanged; the field values stay as typed
        ' until another row is entered.
        chkEdit.Checked = False

    End Sub

    ''' <summary>
    ''' パスワードの確認
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdViewPW_Click(sender As Object, e As EventArgs) Handles cmdViewPW.Click
        ' Toggles masking. A PasswordChar of Chr(0) shows the text, so an unset or Chr(0) mask
        ' becomes "*" and any other mask becomes Chr(0).
        Dim ini As String = pIn2String(txtPassword.PasswordChar, False, "", False)
        If ini.Length = 0 Then
            txtPassword.PasswordChar = "*"c
        Else
            If ini = Chr(0) Then
                txtPassword.PasswordChar = "*"c
            Else
                txtPassword.PasswordChar = Chr(0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' フルスクリーン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdFullScreen_Click(sender As Object, e As EventArgs) Handles cmdFullScreen.Click

        ' 9999 is the width RDPConnect reads as full screen: a width of 9999 adds "/f", and 9999
        ' for both width and height adds "/f /multimon".
        txtRDPW.Text = 9999
        txtRDPW.Focus()
    End Sub

    Private Sub cmdMin_Click(sender As Object, e As EventArgs) Handles cmdMin.Click
        ' Sets the form to 10 pixels above the minimum in each direction; frmMain_Resize then lays
        ' out the controls for that size.
        Me.Width = mFORM_W + 10   'ステータスバー表示時
        Me.Height = mFORM_H + 10   'ステータスバー表示時
    End Sub

    Private Sub cmdCreateDeskTop_Click(sender As Object, e As EventArgs) Handles cmdCreateDeskTop.Click
        ' Name passed to both the shortcut check and the shortcut creation.
        Dim _strAppName As String = "aldafenRDP"

        'ショートカットがデスクトップにあるか。
        pRetVal = pChk_ShortcutMyApp(_strAppName)
        ' A shortcut is created only when pChk_ShortcutMyApp does not return ok.
        If pRetVal = eRetCode.ok Then
            '存在時
        Else
            'ない場合は追加
            pCreatorShortcut(_strAppName)
        End If
    End Sub

    Private Sub cmdOpenExplorer_Click(sender As Object, e As EventArgs) Handles cmdOpenExplorer.Click
        ' Opens Explorer for the configured VNC viewer path; nothing happens when the path is
        ' empty.
        Dim strPathName As String = txtVNC.Text.Trim

        If strPathName.Length = 0 Then Exit Sub

        ' The path is passed through pGetFilePathName2PathNameNet before Explorer is opened with
        ' the result.
        strPathName = pGetFilePathName2PathNameNet(strPathName)
        pOpenExplorer(strPathName)
    End Sub

    Private Sub cmdSetting_Click(sender As Object, e As EventArgs) Handles cmdSetting.Click
        ' Opens Explorer on the path from pGetPathAppSetting.
        Dim strPathName As String = pGetPathAppSetting()

        pOpenExplorer(strPathName)
    End Sub
    ''' <summary>
    ''' Reloads with True, which rebuilds cmbPlaceWhere and resets it to "-", so every host file is
    ''' listed.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click

        pEnabledCommandBoutton(Me, False, False, True)
        pShowMessageLabel(Me, lblMessage, True, "Seach...", 3)
        GetHostInfoList(True)
        pEnabledCommandBoutton(Me, True, False, True)
        pShowMessageLabel(Me, lblMessage, False, "In preparation", 3)
        objGrid.Cursor = Me.DefaultCursor

    End Sub
    ''' <summary>
    ''' Reloads with False, which keeps cmbPlaceWhere and its current text, so only hosts whose
    ''' place matches that text are listed.
    ''' </summary>
    Private Sub cmdSearchWhere_Click(sender As Object, e As EventArgs) Handles cmdSearchWhere.Click

        pEnabledCommandBoutton(Me, False, False, True)
        pShowMessageLabel(Me, lblMessage, True, "Seach...", 3)
        GetHostInfoList(False)
        pEnabledCommandBoutton(Me, True, False, True)
        pShowMessageLabel(Me, lblMessage, False, "In preparation", 3)
        objGrid.Cursor = Me.DefaultCursor

    End Sub

    '=========================================================================================
    '編集可能
    '=========================================================================================
    Private Sub chkEdit_CheckedChanged(sender As Object, e As EventArgs) Handles chkEdit.CheckedChanged
        ' panEdit is enabled exactly while chkEdit is checked; a green back colour shows edit
        ' mode.
        panEdit.Enabled = chkEdit.Checked

        If chkEdit.Checked = True Then
            chkEdit.BackColor = Color.LightGreen
            ' On entering edit mode focus goes to the host name field.
            txtHostName.Focus()

        Else
            chkEdit.BackColor = Me.BackColor

        End If

    End Sub
    Private Sub chkVNC_CheckedChanged(sender As Object, e As EventArgs) Handles chkVNC.CheckedChanged

        ' Green back colour while the host is marked as a VNC host.
        If chkVNC.Checked = True Then
            chkVNC.BackColor = Color.LightGreen
        Else
            chkVNC.BackColor = Me.BackColor
        End If

    End Sub

    '=========================================================================================
    'TextBox共通設定
    '=========================================================================================
    Private Sub TextBoxAll_KeyPress(sender As Object, e As KeyPressEventArgs) _
        Handles txtHostName.KeyPress, txtIpAddress.KeyPress,
                 txtRDPH.KeyPress, txtRDPW.KeyPress,
                 txtPassword.KeyPress
        '文字が入力されたとき
        '[Enter]キーか判定
        If e.KeyChar = ControlChars.Cr OrElse e.KeyChar = Chr(Keys.Escape) Then
            '何もしないようにする
            e.Handled = True
        End If

    End Sub

    '=========================================================================================
    '色設定
    '=========================================================================================
    Private Sub lblColor_DoubleClick(sender As Object, e As EventArgs) Handles lblColor.DoubleClick
        ' The main form is hidden while the modal frmColor is open. The chosen colours come back
        ' through pobjColorBack and pobjColorFore and are shown on lblColor.
        Dim _frm As New frmColor()

        Me.Visible = False
        _frm.ShowDialog()
        ' The dialog is disposed before its result colours, held in this form's fields, are read.
        _frm.Dispose()
        lblColor.BackColor = pobjColorBack
        lblColor.ForeColor = pobjColorFore
        Me.Visible = True

    End Sub

    ''' <summary>
    ''' Double-clicking the width label toggles the size list and always hides the IP list, so the
    ''' two pop-ups never overlap.
    ''' </summary>
    Private Sub lblW_DoubleClick(sender As Object, e As EventArgs) Handles lblW.DoubleClick
        lstSize.Visible = Not lstSize.Visible
        lstIp.Visible = False

        If lstSize.Visible = False Then Exit Sub
        ' Brings the list in front of the edit controls it covers and focuses it for keyboard
        ' selection.
        lstSize.BringToFront()
        lstSize.Focus()
    End Sub
    ''' <summary>
    ''' Same toggle as lblW_DoubleClick; both labels open the one size list.
    ''' </summary>
    Private Sub lblH_DoubleClick(sender As Object, e As EventArgs) Handles lblH.DoubleClick
        lstSize.Visible = Not lstSize.Visible
        lstIp.Visible = False

        If lstSize.Visible = False Then Exit Sub
        lstSize.BringToFront()
        lstSize.Focus()
    End Sub

    ''' <summary>
    ''' Splits the selected entry at "×" and trims both parts, e.g. "1280 ×  800" gives width "1280"
    ''' and height "800". With no selection the split gives one part, strSize(1) throws, and the
    ''' list stays open.
    ''' </summary>
    Private Sub lstSize_DoubleClick(sender As Object, e As EventArgs) Handles lstSize.DoubleClick
        Dim strIni As String = lstSize.Text
        Dim strSize() As String

        strSize = strIni.Split("×"c)
        Try

            txtRDPW.Text = strSize(0).Trim
            txtRDPH.Text = strSize(1).Trim

            lstSize.Visible = False
            txtRDPW.Focus()

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Toggles the list of known address prefixes and always hides the size list.
    ''' </summary>
    Private Sub lblIp_DoubleClick(sender As Object, e As EventArgs) Handles lblIp.DoubleClick
        lstIp.Visible = Not lstIp.Visible
        lstSize.Visible = False

        If lstIp.Visible = False Then Exit Sub
        lstIp.BringToFront()
        lstIp.Focus()
    End Sub

    ''' <summary>
    ''' lstIp holds the first three parts of known addresses; selecting "192.168.1" puts
    ''' "192.168.1." in txtIpAddress, ready for the last part.
    ''' </summary>
    Private Sub lstIp_DoubleClick(sender As Object, e As EventArgs) Handles lstIp.DoubleClick
        Dim strIni As String = lstIp.Text
        Try
            txtIpAddress.Text = strIni & "."

            lstIp.Visible = False
            txtIpAddress.Focus()

            ' Puts the caret after the trailing dot so the last part can be typed at once.
            txtIpAddress.SelectionStart = txtIpAddress.Text.Trim.Length

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Accepts one dropped path whose upper-cased text contains both ".EXE" and "VNC", stores it in
    ''' txtVNC and writes the ini at once. Any other drop shows a message.
    ''' </summary>
    Private Sub txtVNC_DragDrop(sender As Object, e As DragEventArgs) Handles txtVNC.DragDrop

        Dim strFiles() As String = e.Data.GetData(DataFormats.FileDrop)
        Dim fattr As IO.FileAttributes = IO.File.GetAttributes("C:\")
        ' Default message. It is kept when the single dropped item is a folder, because that
        ' branch sets no other text.
        Dim strMsg As String = "フォルダは追加できません."
        Dim intCnt As Integer = 0
        Dim strFile As String = ""

        Application.DoEvents()
        ' More than one dropped item is refused before any attribute is read.
        If strFiles.Length > 1 Then
            strMsg = "複数のファイルは追加できません."
        Else
            fattr = IO.File.GetAttributes(strFiles(0))
            If (fattr And IO.FileAttributes.Directory) = IO.FileAttributes.Directory Then
            Else
                strFile = pIn2String(strFiles(0), False, "", False).ToUpper
                ' Plain substring tests on the upper-cased path, e.g. "C:\TOOLS\TVNVIEWER.EXE"
                ' passes both, while a path without "VNC" fails the second.
                If strFile.IndexOf(".EXE") = -1 Then
                    strMsg = "VNCアプリではないようです."
                Else
                    If strFile.IndexOf("VNC") = -1 Then
                        strMsg = "VNCアプリではないようです."
                    Else
                        txtVNC.Text = strFiles(0)
                        ' Saves the ini immediately, so the new viewer path survives without
                        ' waiting for FormClosing.
                        GetSaveFormSetting(eGetSave.eSave)

                        intCnt = 1
                    End If
                End If
            End If
        End If

        ' intCnt stays 0 on every rejected drop, and only then is the message shown.
        If intCnt = 0 Then MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Shows the copy cursor only for file drops; for other data the effect stays None and DragDrop
    ''' is not raised.
    ''' </summary>
    Private Sub txtVNC_DragEnter(sender As Object, e As DragEventArgs) Handles txtVNC.DragEnter

        'ドラッグされるのが、ファイルか調べる
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'ファイルならOK
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    '=========================================================================================
    'グリッド処理
    '=========================================================================================
    Private Sub objGrid_Sorted(sender As Object, e As EventArgs) Handles objGrid.Sorted

        ' mbolGridEventsOn is True only while the first message call runs, so a RowEnter raised
        ' during that call does not reload the edit fields.
        mbolGridEventsOn = True
        pShowMessageLabel(Me, lblMessage, True, "Sort...", 3)
        mbolGridEventsOn = False
        pShowMessageLabel(Me, lblMessage, False, "Saveing Data", 3)

    End Sub

    ''' <summary>
    ''' Copies the entered row into the edit fields, except while sorting, while already copying,
    ''' while saving, on an empty grid, or when MultiSelect is on.
    ''' </summary>
    Private Sub objGrid_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles objGrid.RowEnter

        If mbolGridEventsOn Then GoTo NEXT_RECODE
        If mbolGridEventsRowEnter Then GoTo NEXT_RECODE
        If mbolSaveEvents Then GoTo NEXT_RECODE
        If objGrid.Rows.Count = 0 Then GoTo NEXT_RECODE
        If objGrid.MultiSelect Then GoTo NEXT_RECODE

        ' Set before SetGridToText so any RowEnter it raises skips straight to the end.
        mbolGridEventsRowEnter = True
        SetGridToText(e.RowIndex)

' Every path, including each early skip, ends here and clears the re-entry flag.
NEXT_RECODE:
        mbolGridEventsRowEnter = False
    End Sub
    'グリッド二度クリック処理
    Private Sub objGrid_DoubleClick(sender As Object, e As EventArgs) Handles objGrid.DoubleClick

        ' Connects to the host in the current row; an empty grid is ignored.
        If objGrid.RowCount = 0 Then Exit Sub
        RDPConnect(objGrid.CurrentCell.RowIndex)

    End Sub

    ''' <summary>
    ''' Edit mode is entered only when there is a row whose values are shown in the fields.
    ''' </summary>
    Private Sub objMenuEdit_Click(sender As Object, e As EventArgs) Handles objMenuEdit.Click
        If objGrid.Rows.Count = 0 Then Exit Sub
        chkEdit.Checked = True
    End Sub
    ''' <summary>
    ''' Appends a copy of the current row, numbers it, selects it and puts the form in copy mode.
    ''' The copy has no file path yet, so saving writes a file named from its host name.
    ''' </summary>
    Private Sub objMenuCopyROW_Click(sender As Object, e As EventArgs) Handles objMenuCopyROW.Click
        If objGrid.RowCount = 0 Then Exit Sub
        Try
            '新しく行データを作って、それに現在のものをコピーする。
            Dim newRow As DataGridViewRow = objGrid.CurrentRow
            ' Clone gives a row with the same cells and styles; the loop then copies each cell
            ' Value into it.
            Dim copyRow As DataGridViewRow = DirectCast(newRow.Clone(), DataGridViewRow)
            Dim intRowNo As Integer

            For i As Integer = 0 To newRow.Cells.Count - 1
                copyRow.Cells(i).Value = newRow.Cells(i).Value
            Next i
            objGrid.Rows.Add(copyRow)
            intRowNo = objGrid.Rows.Count - 1 '新しいRow
            ' The new row's No is the new row count, e.g. 5 rows before the copy give No 6.
            objGrid(COL_NO, intRowNo).Value = objGrid.Rows.Count
            ' Moving the current cell raises RowEnter, and SetGridToText loads the copy into the
            ' fields and unchecks chkEdit. The resets below must come after this call, or RowEnter
            ' would undo them.
            objGrid.CurrentCell = objGrid.Rows(intRowNo).Cells(COL_NO)

            'オブジェクト初期化
            objGrid(COL_FILE_FULL, intRowNo).Value = ""
            objGrid(COL_MODE_COPY, intRowNo).Value = pMSG_MARK_ON
            lblModeCopy.Visible = True
            ' An empty txtHostNameRead makes the "read" file name differ from the host file name,
            ' which sends SaveHostInfo down its copy-mode branch.
            txtHostNameRead.Text = ""
            lblFileNameFull.Text = ""

            ' Edit mode is turned on last, after SetGridToText has turned it off.
            chkEdit.Checked = True

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' After a Yes confirmation the row's file is moved to the BackUp folder. Only when that move
    ''' is confirmed is the row removed and the last row made current.
    ''' </summary>
    Private Sub objMenuDeleteROW_Click(sender As Object, e As EventArgs) Handles objMenuDeleteROW.Click
        Dim strMsg As String = ""
        Dim msgResult As MsgBoxResult = MsgBoxResult.No
        Dim index As Integer

        If objGrid.RowCount = 0 Then Exit Sub
        Try
            ' The confirmation names the host in the current row.
            strMsg = pIn2String(objGrid(COL_HOST_NM, objGrid.CurrentCell.RowIndex).Value, False, "", False)
            strMsg &= vbCrLf & " Delete Row"
            msgResult = MessageBox.Show(Me, strMsg, "Check",
                                        MessageBoxButtons.YesNo,
                                        MessageBoxIcon.Question)
            ' MessageBox.Show returns a DialogResult; it is compared with MsgBoxResult.No, and
            ' both enumerations give No the value 7.
            If msgResult = MsgBoxResult.No Then
                '中止
            Else
                'File削除
                pRetVal = MoveFile(objGrid.CurrentCell.RowIndex)
                ' When the file cannot be found in BackUp after the move, the row is kept and
                ' nothing else changes.
                If pRetVal = eRetCode.failed Then Exit Sub


                If IsNothing(objGrid.CurrentRow) = True Then
                Else
                    objGrid.Rows.Remove(objGrid.CurrentRow)
                End If

                ' Only the last row's No is set to the row count; the No values of other rows are
                ' left as they are.
                If objGrid.Rows.Count = 0 Then
                Else
                    index = objGrid.Rows.Count - 1
                    objGrid(COL_NO, index).Value = objGrid.Rows.Count
                    objGrid.CurrentCell = objGrid.Rows(index).Cells(COL_NO)
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
    '=========================================================================================
    '内部関数
    '=========================================================================================
    Private Function ChkFrom() As eRetCode
        ' Returns ok unless a check fails. Checks run in order, host name, address present,
        ' address valid, place, and the first failure shows its message, focuses that field and
        ' returns failed.
        ChkFrom = eRetCode.ok
        Dim strMsg As String = ""
        Dim bolEx As Boolean = False
        Try
            '--------------------------------------------------------------
            If txtHostName.Text.Trim.Length = 0 Then
                strMsg = "Host Name is missing."
                txtHostName.Focus()
                '--------------------------------------------------------------
            ElseIf txtIpAddress.Text.Trim.Length = 0 Then
                strMsg = "IpAddress is missing."
                txtIpAddress.Focus()
                '--------------------------------------------------------------
            ElseIf pIsIpAddress(txtIpAddress.Text) = eRetCode.failed Then
                strMsg = "IpAddress is missing."
                txtIpAddress.Focus()
                '--------------------------------------------------------------
            ElseIf cmbPlace.Text.Trim.Length = 0 Then
                strMsg = "Plse is missing."
                cmbPlace.Focus()
            Else
                '---------------------------------------------------------------------------------
            End If
        Catch ex As Exception
            strMsg = "ChkFrom. Error "
            strMsg &= vbCrLf & " " & ex.Message
            bolEx = True

        End Try


        ' An empty message means every check passed. An exception gives an error icon, a failed
        ' check an exclamation icon, and both return failed.
        If strMsg.Length = 0 Then
        ElseIf bolEx = True Then
            MessageBox.Show(Me, strMsg, "Check", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ChkFrom = eRetCode.failed
        Else
            MessageBox.Show(Me, strMsg, "Check", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ChkFrom = eRetCode.failed
        End If
    End Function

    ''' <summary>  
    ''' Iniの保存
    ''' </summary>  
    ''' <param name="bolGet"></param>  
    ''' <remarks></remarks>
    Private Sub GetSaveFormSetting(ByVal bolGet As eGetSave)
        ' Reads or writes a small ini beside the other settings with two entries, the VNC viewer
        ' path and the font name. Each line is read as key and value, split at the first colon.
        Dim strPath As String = pGetPathAppPathSetting()
        Dim strFullName As String = ""
        Dim cStream As System.IO.StreamReader
        Dim cStreamW As System.IO.StreamWriter
        Dim strLine As String = ""
        Dim intP As Integer = 0
        Dim strKey As String = ""
        Dim strWork As String = ""

        ' The ini name is built from pGetApp2RouteExecuteName, an underscore, the form name and
        ' ".ini", so for this form it ends in "_frmMain.ini".
        strFullName = pAdd_PathFile(strPath, pGetApp2RouteExecuteName() & "_" & Me.Name & ".ini")
        If bolGet = eGetSave.eGet Then
            ' Defaults are set before the existence check, so without an ini the VNC path is empty
            ' and the font is the form's own font.
            txtVNC.Text = ""
            cmbFont.Text = Me.Font.Name
            If System.IO.File.Exists(strFullName) = False Then Exit Sub

            'ファイルが存在する場合は追加処理
            cStream = New System.IO.StreamReader(strFullName, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                Do
                    strLine = cStream.ReadLine()
                    ' ReadLine returns Nothing at end of file. In VB, Nothing compares equal to
                    ' "", so that last pass parses nothing and Loop Until then ends the loop.
                    If strLine = "" Then
                    Else
                        ' The key keeps its colon and only the first colon splits, so
                        ' "FILE_FULLL_VNC:C:\VNC.EXE" gives key "FILE_FULLL_VNC:" and value
                        ' "C:\VNC.EXE". Lines with no colon are skipped, and header lines match no
                        ' key.
                        intP = InStr(strLine, ":")
                        If intP > 0 Then
                            strKey = Mid(strLine, 1, intP)
                            strWork = Mid(strLine, intP + 1)

                            Select Case strKey
                                Case "FILE_FULLL_VNC:"
                                    txtVNC.Text = strWork
                                Case "FONT_NAME:"
                                    cmbFont.Text = strWork
                                Case Else
                            End Select
                        End If
                    End If
                Loop Until strLine Is Nothing

                ' A read error jumps past Close to the empty Catch, leaving whatever values were
                ' already read.
                cStream.Close()
            Catch ex As Exception
            End Try
        Else
            ' The old ini is deleted before writing. If it still exists after the attempt, as when
            ' the file cannot be deleted, nothing is written.
            If System.IO.File.Exists(strFullName) = True Then
                Try
                    System.IO.File.Delete(strFullName)
                Catch ex As Exception
                End Try
                If System.IO.File.Exists(strFullName) = True Then
                    Exit Sub
                End If
            End If

            '書込
            cStreamW = New System.IO.StreamWriter(strFullName, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                cStreamW.WriteLine("------------------------------------------------------")
                cStreamW.WriteLine("# File Make Date:" & Now().ToString(pFORMAT_DATE_YMDTIME))
                cStreamW.WriteLine("------------------------------------------------------")
                cStreamW.WriteLine("FILE_FULLL_VNC:" & txtVNC.Text)
                cStreamW.WriteLine("FONT_NAME:" & cmbFont.Text)

                cStreamW.Close()
            Catch ex As Exception
            End Try

        End If

    End Sub

    '================================================================================
    'Grid
    '================================================================================
    Private Sub GridIni()
        ' Seed for the header-width text, which is replaced for each column in the loop below.
        Dim strWork As String = "W"
        Dim g As Graphics
        ' Grid font size in points, used with the font named in cmbFont.
        Dim intFontSize As Integer = 10
        Dim bolEnabled As Boolean = False
        Dim strSort As String = ""

        If intFontSize = 0 Then intFontSize = 9
        'フォームのGraphicsオブジェクトを取得  
        g = Me.CreateGraphics
        ' The guard is checked and set before the grid is cleared, so a nested call cannot clear
        ' it partway through.
        If mbolGridEventsIni = True Then Exit Sub
        mbolGridEventsIni = True
        pDoevents()

        objGrid.Rows.Clear()               '行クリア
        objGrid.Columns.Clear()         '項目クリア
        objGrid.AllowUserToAddRows = False '手動指定
        objGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None          'DataGridView用
        objGrid.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None          'DataGridView用
        objGrid.Rows.Clear()                '行クリア
        objGrid.Columns.Clear()         '項目クリア
        ' Cells would open for editing on entry, but every column is made ReadOnly below, so all
        ' edits go through the panEdit controls.
        objGrid.EditMode = DataGridViewEditMode.EditOnEnter '編集状態
        objGrid.RowTemplate.Height = 20
        objGrid.RowTemplate.MinimumHeight = 20
        objGrid.RowHeadersWidth = 20
        objGrid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ' Fixed header height of 40 with resizing disabled, so headers keep this height.
        objGrid.ColumnHeadersHeight = 40  '’ヘッダーの高さを２倍に
        objGrid.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter  'ヘッダーを中央揃え
        objGrid.RowCount = 0     'グリッドの行数を設定
        objGrid.MultiSelect = False

        ' The grid font is built from the font name in cmbFont, filled by SetFontName and set from
        ' the ini.
        objGrid.Font = New System.Drawing.Font(cmbFont.Text, intFontSize, FontStyle.Regular)
        objGrid.EnableHeadersVisualStyles = False

        objGrid.ColumnHeadersDefaultCellStyle.BackColor = Me.BackColor
        objGrid.RowHeadersDefaultCellStyle.BackColor = Me.BackColor

        ' Columns are added in the order of the COL_ constants, so column index equals the
        ' constant and named "COL_0" to "COL_11".
        objGrid.Columns.Add("COL_" & Me.COL_NO.ToString, "No")
        objGrid.Columns.Add("COL_" & Me.COL_PLACE_NM.ToString, "Place")
        objGrid.Columns.Add("COL_" & Me.COL_HOST_NM.ToString, "HostName")
        objGrid.Columns.Add("COL_" & Me.COL_TYPE_VNC.ToString, "VNC")
        objGrid.Columns.Add("COL_" & Me.COL_IPADDRESS.ToString, "IpAddress")
        objGrid.Columns.Add("COL_" & Me.COL_USER.ToString, "User")
        objGrid.Columns.Add("COL_" & Me.COL_SCREEN_W.ToString, "W")
        objGrid.Columns.Add("COL_" & Me.COL_SCREEN_H.ToString, "H")
        objGrid.Columns.Add("COL_" & Me.COL_COLOR.ToString, "Color")
        objGrid.Columns.Add("COL_" & Me.COL_PASSWORD.ToString, "Password")
        objGrid.Columns.Add("COL_" & Me.COL_FILE_FULL.ToString, "FileFull")
        objGrid.Columns.Add("COL_" & Me.COL_MODE_COPY.ToString, "ModeCopy")

        '項目会ぬ設定を行う
        For Each objCol As DataGridViewColumn In objGrid.Columns
            ' Every column is read-only and sortable by header click; sorting raises
            ' objGrid_Sorted.
            objGrid.Columns(objCol.Index).ReadOnly = True
            objCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            With objCol

                objCol.SortMode = DataGridViewColumnSortMode.Automatic
                '項目Hedarの幅を設定する。
                strWork = objGrid.Columns(objCol.Index).HeaderCell.Value & "あ"

                objCol.Width = CInt(g.MeasureString(strWork, Me.Font).Width)
                'Defaultの項目
                objGrid.Columns(objCol.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Select Case objCol.Index
                    Case COL_NO
                        objCol.Width = CInt(g.MeasureString(strWork, Me.Font).Width * 1)

                        objGrid.Columns(objCol.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case COL_PLACE_NM
                        objCol.Width = CInt(g.MeasureString(strWork, Me.Font).Width * 5)
                        objGrid.Columns(objCol.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case COL_HOST_NM
                        objCol.Width = CInt(g.MeasureString(strWork, Me.Font).Width * 2)
                        objGrid.Columns(objCol.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case COL_TYPE_VNC
                        objCol.Width = CInt(g.MeasureString(strWork, Me.Font).Width * 1)
                        objCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                        objGrid.Columns(objCol.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case COL_IPADDRESS
                        objCol.Width = CInt(g.MeasureString(strWork, Me.Font).Width * 2)
                        objGrid.Columns(objCol.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case COL_USER
                        objCol.Width = CInt(g.MeasureString(strWork, Me.Font).Width * 2)
                        objGrid.Columns(objCol.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case COL_SCREEN_W, COL_SCREEN_H
                        objCol.Width = CInt(g.MeasureString(strWork, Me.Font).Width * 2)
                        objGrid.Columns(objCol.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case COL_COLOR
                        ' The colour sample column and the Password, FileFull and ModeCopy columns
                        ' are shown only in debug mode; their cells are still filled and read in
                        ' either mode.
                        objCol.Visible = pbolDebugMode
                        objCol.Width = CInt(g.MeasureString(strWork, Me.Font).Width * 2)
                        objGrid.Columns(objCol.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case COL_PASSWORD, COL_FILE_FULL, COL_MODE_COPY
                        objCol.Visible = pbolDebugMode
                        objCol.Width = CInt(g.MeasureString(strWork, Me.Font).Width * 2)
                        objGrid.Columns(objCol.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End Select

            End With
        Next

        ' Freezing the HostName column also freezes the No and Place columns to its left, so all
        ' three stay visible during horizontal scrolling.
        objGrid.Columns(COL_HOST_NM).Frozen = True

        '画面再描画
        pDoevents()

        mbolGridEventsIni = False

    End Sub

    ''' <summary>  
    ''' Iniの読込
    ''' </summary>  
    ''' <remarks></remarks>
    Private Function GetHostInfoList(bolAddWherePlace As Boolean) As eGetSave
        '=========================================================================================
        Dim _RetCode As eRetCode = eRetCode.failed
        ' Rebuilds the grid from every host file in the settings folder. Each file is parsed into
        ' a minfRow and kept when its place passes the cmbPlaceWhere filter. Kept rows are added
        ' sorted by place and then host, the place and address-prefix lists are refilled, and the
        ' first row is shown in the fields. Returns ok only when at least one row was added.
        Dim _strPath As String = pGetPathAppPathSetting()
        Dim s() As String = Nothing
        Dim intRowNo As Integer = 0
        Dim cStream As System.IO.StreamReader = Nothing
        Dim bolOpen As Boolean = False
        Dim strLine As String = ""
        Dim intP As Integer = 0
        Dim strKey As String = ""
        Dim strWork As String = ""
        Dim intNum As Double = 0
        Dim bolTrue As Boolean = False
        ' Length of the separator, used to cut each key through the end of the separator.
        Dim intLenKugi As Integer = Len(mKEY_KUGI)
        Dim strPlaceNm() As String = Nothing
        '並び変え用
        Dim lstPlacePlace As New List(Of String)
        Dim lstIpPartial As New List(Of String)
        Dim bolWhere As Boolean = False
        'Sort
        Dim infRow As New minfRow
        Dim lstMain As New List(Of minfRow)

        '=========================================================================================
        Call GridIni()

        ' The place combo and the IP list are always rebuilt; the place filter combo is rebuilt
        ' only when bolAddWherePlace is True, and then it resets to "-" for all places.
        cmbPlace.Items.Clear()
        If bolAddWherePlace Then
            cmbPlaceWhere.Items.Clear()
            cmbPlaceWhere.Items.Add("-")
            cmbPlaceWhere.SelectedIndex = 0
        End If
        lstIp.Items.Clear()

        Try
            ' Only files directly in the settings folder whose names end with the host-file suffix
            ' are read. With none, the grid stays empty and the function returns early.
            s = System.IO.Directory.GetFiles(_strPath, "*" & mFileKeyName, System.IO.SearchOption.TopDirectoryOnly)
            If s.Length = 0 Then Exit Function
            For ii As Integer = 0 To s.Count - 1
                infRow = New minfRow
                '読込処理
                Try
                    ' Files are read and written as Shift-JIS, matching SaveHostInfo.
                    cStream = New System.IO.StreamReader(s(ii), System.Text.Encoding.GetEncoding("Shift-JIS"))
                    bolOpen = True
                    Do
                        strLine = cStream.ReadLine()
                        If IsNothing(strLine) Then
                        Else
                            'ヘッダー読み飛ばし
                            intP = InStr(strLine, mKEY_KUGI)
                            If intP > 0 Then
                                strKey = Mid(strLine, 1, intP + intLenKugi - 1)
                                strWork = strLine.Replace(strKey, "")
                                ' bolTrue and intNum are worked out for every line, but only the
                                ' VNC key uses bolTrue and only the W and H keys use intNum;
                                ' chkVNC.Checked.ToString writes "True" or "False".
                                If UCase(strWork) = "TRUE" Then
                                    bolTrue = True
                                Else
                                    bolTrue = False
                                End If
                                intNum = pIn2Number(strWork)

                                Select Case strKey
                                    Case mKEY_PLACE
                                        infRow.strPlaceNm = strWork
                                        lstPlacePlace.Add(strWork)
                                    Case mKEY_HOST
                                        infRow.strHostNm = strWork

                                    Case mKEY_VNC
                                        infRow.bolVNC = bolTrue
                                    Case mKEY_IPADDRESS
                                        infRow.strIpAddress = strWork
                                        strPlaceNm = strWork.Split("."c)
                                        If strPlaceNm.Length > 3 Then
                                            lstIpPartial.Add(strPlaceNm(0) & "." & strPlaceNm(1) & "." & strPlaceNm(2))
                                        Else

                                        End If
                                    Case mKEY_USER
                                        infRow.strUser = strWork

                                    Case mKEY_SCREEN_W
                                        infRow.intW = CInt(intNum)
                                    Case mKEY_SCREEN_H
                                        infRow.intH = CInt(intNum)

                                    Case mKEY_COLOR_FORE
                                        ' Colours are stored as numbers from pConvertColor2Num and
                                        ' turned back into colours with ColorTranslator.FromOle.
                                        infRow.objColorFore = ColorTranslator.FromOle(CInt(pIn2Number(strWork)))
                                    Case mKEY_COLOR_BACK
                                        infRow.objColorBack = ColorTranslator.FromOle(CInt(pIn2Number(strWork)))
                                    Case mKEY_PASSWORD
                                        ' The password is kept in the file as Base64 of its UTF-8
                                        ' text and decoded here, so the grid's password column
                                        ' holds the plain text.
                                        infRow.strPassword = pBase64Decord(strWork, "UTF-8")

                                    Case Else
                                End Select
                            End If
                        End If
                    Loop Until strLine Is Nothing
                    cStream.Close()

                Catch ex As Exception
                End Try
                '-----------------------------------------------------
                If bolOpen = True Then
                    cStream.Close()
                Else

                End If
                ' The row keeps the path it was actually read from, which MoveFile and
                ' SaveHostInfo use later.
                infRow.strFileFull = s(ii)

                '同じPLACEが表示対象か
                bolWhere = False
                ' "-" means no filter; otherwise only rows whose place equals the filter text are
                ' kept.
                If cmbPlaceWhere.Text = "-" Then
                    bolWhere = True
                Else
                    If cmbPlaceWhere.Text = infRow.strPlaceNm Then
                        bolWhere = True
                    Else
                        bolWhere = False
                    End If
                End If
                '-----------------------------------
                If bolWhere = False Then GoTo NEXT_LINE
                lstMain.Add(infRow)

NEXT_LINE:
            Next
            If lstMain.Count = 0 Then
            Else
                'Sort処理
                For Each infRow In (From p In lstMain
                                    Order By p.strPlaceNm,
                                             p.strHostNm Select p).ToList
                    ' Rows are appended in sorted order, and No is the running row count, so the
                    ' first place and host get No 1.
                    intRowNo = objGrid.Rows.Add()

                    intRowNo = objGrid.Rows.Count - 1
                    objGrid(COL_NO, intRowNo).Value = objGrid.Rows.Count
                    objGrid(COL_PLACE_NM, intRowNo).Value = infRow.strPlaceNm
                    objGrid(COL_HOST_NM, intRowNo).Value = infRow.strHostNm
                    ' A VNC host shows pMSG_MARK_OK; other hosts show an empty cell.
                    If infRow.bolVNC = False Then
                        objGrid(COL_TYPE_VNC, intRowNo).Value = ""
                    Else
                        objGrid(COL_TYPE_VNC, intRowNo).Value = pMSG_MARK_OK
                    End If
                    objGrid(COL_IPADDRESS, intRowNo).Value = infRow.strIpAddress
                    objGrid(COL_USER, intRowNo).Value = infRow.strUser
                    objGrid(COL_SCREEN_W, intRowNo).Value = infRow.intW.ToString
                    objGrid(COL_SCREEN_H, intRowNo).Value = infRow.intH.ToString
                    objGrid(COL_PASSWORD, intRowNo).Value = infRow.strPassword
                    objGrid(COL_FILE_FULL, intRowNo).Value = infRow.strFileFull
                    objGrid(COL_PLACE_NM, intRowNo).Style.ForeColor = infRow.objColorFore
                    objGrid(COL_PLACE_NM, intRowNo).Style.BackColor = infRow.objColorBack
                    objGrid(COL_HOST_NM, intRowNo).Style.ForeColor = infRow.objColorFore
                    objGrid(COL_HOST_NM, intRowNo).Style.BackColor = infRow.objColorBack
                    ' The Color cell shows the word "sample" in the host's colours; SetGridToText
                    ' reads the colours back from this cell's style.
                    objGrid(COL_COLOR, intRowNo).Value = "sample"
                    objGrid(COL_COLOR, intRowNo).Style.ForeColor = infRow.objColorFore
                    objGrid(COL_COLOR, intRowNo).Style.BackColor = infRow.objColorBack
                Next
            End If

            '場所名--------------------------------------------------------------
            If lstPlacePlace.Count = 0 Then
            Else
                ' Duplicates are removed before filling, and Sorted orders the combo items.
                lstPlacePlace = lstPlacePlace.Distinct.ToList
                For i As Integer = 0 To lstPlacePlace.Count - 1
                    cmbPlace.Items.Add(lstPlacePlace(i))
                    If bolAddWherePlace Then
                        cmbPlaceWhere.Items.Add(lstPlacePlace(i))
                    End If
                Next
                cmbPlace.Sorted = True

                If bolAddWherePlace = True Then
                    cmbPlaceWhere.Sorted = True
                    ' After sorting, the filter combo selects its first item.
                    cmbPlaceWhere.SelectedIndex = 0
                End If

            End If
            'Ip--------------------------------------------------------------
            If lstIpPartial.Count = 0 Then
            Else
                ' Prefixes are made distinct and listed in sorted order.
                lstIpPartial = lstIpPartial.Distinct.ToList
                For i As Integer = 0 To lstIpPartial.Count - 1
                    lstIp.Items.Add(lstIpPartial(i))
                Next
                lstIp.Sorted = True
            End If

            ' With no rows the result stays failed and the edit fields keep their values.
            If objGrid.RowCount = 0 Then Exit Function
            ' Loads the first row into the edit fields directly, without waiting for a RowEnter.
            Call SetGridToText(0)
            _RetCode = eRetCode.ok
        Catch ex As Exception
        End Try

        Return _RetCode
    End Function

    Private Function SaveHostInfo() As eRetCode
        '=========================================================================================
        Dim _RetCode As eRetCode = eRetCode.failed
        Dim _strMsg As String = ""       'メッセージ
        ' Writes the host in the edit fields to its file, with a "bk_" backup of an existing file
        ' while writing. On success it updates or appends the grid row and records the saved host
        ' name. Returns ok when the file was written; on an error it shows the message and leaves
        ' the grid as it was.
        Dim strPath As String = pGetPathAppPathSetting()
        ' New and previous file names come from the upper-cased current host name and the name as
        ' loaded, e.g. "pc01" gives "PC01_ServerHostInfo.txt".
        Dim strNewFileNm As String = txtHostName.Text.Trim.ToUpper() & mFileKeyName
        Dim strNewFileNmRead As String = txtHostNameRead.Text.Trim.ToUpper() & mFileKeyName
        Dim strFileFullName As String = pAdd_PathFileNet(strPath, strNewFileNm)
        Dim strFileFullNameRead As String = pAdd_PathFileNet(strPath, strNewFileNmRead)
        Dim strFileFullNameBack As String = ""
        Dim bolBacup As Boolean = False
        Dim bolFileOk As Boolean = False
        Dim cStreamW As System.IO.StreamWriter = Nothing
        Dim bolOpen As Boolean = False
        ' The target grid row comes from lblRowNo, which SetGridToText fills with the row index.
        Dim intRowNo As Integer = pIn2Number(lblRowNo.Text.Trim)
        Dim bolModeCopy As Boolean = lblModeCopy.Visible

        '=========================================================================================
        'ファイル名が変わる場合はFile削除
        If strNewFileNm = strNewFileNmRead Then
        Else
            ' A changed host name deletes the old file, e.g. renaming PC01 to PC02 removes PC01's
            ' file. In copy mode the source file is kept.
            If bolModeCopy Then GoTo NEXT_STEP
            'ファイル削除
            pFileDelete(strFileFullNameRead, "")
        End If
NEXT_STEP:
        '=========================================================================================
        'ファイルがすでにある。
        If lblFileNameFull.Text.Trim.Length = 0 Then
            ' Empty file and row labels mark a new host, so -1 makes the grid update append a row.
            If lblRowNo.Text.Length = 0 Then intRowNo = -1
        Else
            '既存かもしれない
            bolBacup = True
            ' An existing file is renamed to "bk_" plus the new name before writing, and that
            ' backup is deleted only after a successful write.
            strFileFullNameBack = pAdd_PathFileNet(strPath, "bk_" & strNewFileNm)
            pFileDelete(strFileFullNameBack, "")
            pFileRename(strFileFullName, strFileFullNameBack, False)
        End If

        '-------------------------------------------------------------------
        pFileDelete(strFileFullName, "")

        '書込
        '追加
        Try

            ' False overwrites instead of appending. bolOpen tells Finally that there is a writer
            ' to close.
            cStreamW = New System.IO.StreamWriter(strFileFullName, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            '書込開始
            bolOpen = True

            ' Blank lines and the order of keys do not matter, since GetHostInfoList skips lines
            ' without the separator and matches each key by name.
            cStreamW.WriteLine("")
            ' Place, host and address are stored upper-cased; SetTextToGrid applies the same
            ' upper-casing to the grid.
            cStreamW.WriteLine(mKEY_PLACE & _
                               pIn2String(cmbPlace.Text.Trim.ToUpper, False, "", False))
            cStreamW.WriteLine(mKEY_HOST & _
                               pIn2String(txtHostName.Text.Trim.ToUpper, False, "", False))
            cStreamW.WriteLine(mKEY_VNC & _
                               chkVNC.Checked.ToString)
            cStreamW.WriteLine(mKEY_IPADDRESS & _
                               pIn2String(txtIpAddress.Text.Trim.ToUpper, False, "", False))
            cStreamW.WriteLine(mKEY_USER & _
                               pIn2String(txtUser.Text.Trim, False, "", False))
            ' Width and height are written as numbers from pIn2Number.
            cStreamW.WriteLine(mKEY_SCREEN_W & _
                               pIn2Number(txtRDPW.Text.Trim))
            cStreamW.WriteLine("")
            cStreamW.WriteLine(mKEY_SCREEN_H & _
                               pIn2Number(txtRDPH.Text.Trim))
            cStreamW.WriteLine(mKEY_COLOR_FORE & _
                               pConvertColor2Num(lblColor.ForeColor))
            cStreamW.WriteLine(mKEY_COLOR_BACK & _
                              pConvertColor2Num(lblColor.BackColor))
            ' With an empty password only the key is written, which reads back as an empty value.
            If txtPassword.Text.Trim.Length = 0 Then
                cStreamW.WriteLine(mKEY_PASSWORD)
            Else
                cStreamW.WriteLine(mKEY_PASSWORD & _
                                    pBase64Encord(txtPassword.Text.Trim, "UTF-8"))
            End If
            cStreamW.WriteLine("")
            ' Footer lines start with "#" and contain no separator, so GetHostInfoList skips them.
            cStreamW.WriteLine("#---#----#----#----#----#----#----#----#----#----#")
            cStreamW.WriteLine("# Computer Name : " & pGetComputerName())
            cStreamW.WriteLine("# User Name     : " & pGetUserName())
            cStreamW.WriteLine("# Create Date   : " & Now().ToString("yyyy/MM/dd HH:mm:ss"))
            cStreamW.WriteLine("#")
            cStreamW.WriteLine("# Application   : " & pGetAppExeName())
            cStreamW.WriteLine("# Version       : " & pGetAppVersion(True))
            cStreamW.WriteLine("#---#----#----#----#----#----#----#----#----#----#")

            ' The saved place is added to cmbPlace, so it can be picked for other hosts without a
            ' reload.
            pAddComboBoxItem(cmbPlace.Text.Trim.ToUpper, cmbPlace, True, False, False)

            _RetCode = eRetCode.ok
        Catch ex As Exception
            _strMsg = "SaveHostInfo.Error "
            _strMsg &= vbCrLf & " " & ex.Message
            MessageBox.Show(Me, _strMsg, "Check", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Despite its name, bolFileOk True marks a failed write; the grid update and the
            ' backup delete below are skipped, and any backup file stays.
            bolFileOk = True
        Finally
            '-----------------------------------------------------
            If bolOpen = True Then cStreamW.Close()
        End Try

        If bolFileOk = True Then
            '失敗
        Else
            ' A successful write makes the backup unnecessary.
            pFileDelete(strFileFullNameBack, "")
            'GridとTextに設定----------------------------------------------------------------------------
            If intRowNo = -1 Then
                'Gridになし
                objGrid.Rows.Add()
                ' A new row is appended at the end; lblRowNo and lblFileNameFull are set only if
                ' still empty, and SetTextToGrid then fills the row.
                intRowNo = objGrid.Rows.Count - 1
                'テキストにあり
                If lblRowNo.Text.Length = 0 Then
                    lblRowNo.Text = intRowNo
                End If
                'テキストになし
                If lblFileNameFull.Text.Length = 0 Then
                    'TEXT
                    objGrid(COL_FILE_FULL, intRowNo).Value = strFileFullName
                    lblFileNameFull.Text = strFileFullName
                End If
                Call SetTextToGrid(intRowNo)
            Else
                'TEXT
                objGrid(COL_FILE_FULL, intRowNo).Value = strFileFullName
                ' An existing row gets the new file path, and its copy mark is cleared, so the
                ' next save is treated as a normal update.
                lblFileNameFull.Text = strFileFullName
                If lblModeCopy.Visible = True Then
                    objGrid(COL_MODE_COPY, intRowNo).Value = ""
                    lblModeCopy.Visible = False
                End If
                Call SetTextToGrid(intRowNo)
            End If
            ' Records the saved name so the next save compares against the file just written and
            ' not the older one.
            txtHostNameRead.Text = txtHostName.Text.Trim
        End If
        Return _RetCode
    End Function

    ''' <summary>
    ''' Moves a row's host file into a "BackUp" folder under the settings folder, replacing a file
    ''' of the same name already there. Returns ok only when the file exists in BackUp afterwards.
    ''' </summary>
    Private Function MoveFile(ByVal intRowNo As Integer) As eRetCode
        '=========================================================================================
        Dim _RetCode As eRetCode = eRetCode.failed
        Try
            Dim strNmBasePath As String = ""
            Dim strFileFullName As String = ""
            Dim strNm As String = ""
            Dim strMoveBackUpPath As String = ""
            Dim strMoveFileFullName As String = ""


            strNmBasePath = pGetPathAppPathSetting()
            strFileFullName = pIn2String(objGrid(COL_FILE_FULL, intRowNo).Value, False, "", False)
            strNm = ""
            strMoveBackUpPath = pAdd_PathFileNet(strNmBasePath, "BackUp")
            strMoveFileFullName = ""

            '-----------------------------------------------------------------------------------------
            'フォルダ作成---------------------------------------------------
            pCreateFolder(strMoveBackUpPath)

            'ファイル名の取得
            If strFileFullName.Length = 0 Then
                ' Without a stored path, the file name is rebuilt from the host name plus the
                ' suffix in the settings folder.
                strNm = pIn2String(objGrid(COL_HOST_NM, intRowNo).Value, False, "", False) & mFileKeyName
                strFileFullName = pAdd_PathFileNet(strNmBasePath, strNm)
            Else
                strNm = pGetFilePathName2FileNameNet(strFileFullName)
            End If
            strMoveFileFullName = pAdd_PathFileNet(strMoveBackUpPath, strNm)

            '-----------------------------------------------------------------------------------------
            'Backupにある場合は削除
            pRetVal = pFileDelete(strMoveFileFullName, "")

            '-----------------------------------------------------------------------------------------
            'ファイル移動
            pFileMove(strFileFullName, strMoveFileFullName)

            '-----------------------------------------------------------------------------------------
            '移動完了判定

            pRetVal = pChk_File(strMoveFileFullName)
            ' Success is judged by pChk_File on the destination, not by the move call; any
            ' exception leaves the result failed.
            If pRetVal = eRetCode.failed Then
            Else
                _RetCode = eRetCode.ok
            End If

        Catch ex As Exception
        End Try

        Return _RetCode
    End Function

    ''' <summary>
    ''' Copies one grid row into the edit fields and closes edit mode. lblRowNo and lblFileNameFull
    ''' record which row and file a later save will update.
    ''' </summary>
    Private Sub SetGridToText(ByVal intRowNo As Integer)
        chkEdit.Checked = False
        lstSize.Visible = False
        lstIp.Visible = False
        cmbPlace.Text = objGrid(COL_PLACE_NM, intRowNo).Value
        txtHostName.Text = objGrid(COL_HOST_NM, intRowNo).Value
        ' Keeps the loaded host name for the rename check in SaveHostInfo.
        txtHostNameRead.Text = txtHostName.Text.Trim
        ' chkVNC is cleared only when the cell holds pMSG_MARK_OFF; any other value checks it.
        If objGrid(COL_TYPE_VNC, intRowNo).Value = pMSG_MARK_OFF Then
            chkVNC.Checked = False
        Else
            chkVNC.Checked = True
        End If
        txtIpAddress.Text = objGrid(COL_IPADDRESS, intRowNo).Value
        txtUser.Text = objGrid(COL_USER, intRowNo).Value
        ' Width and height pass through pIn2Number before being put into the text boxes.
        txtRDPW.Text = pIn2Number(objGrid(COL_SCREEN_W, intRowNo).Value)
        txtRDPH.Text = pIn2Number(objGrid(COL_SCREEN_H, intRowNo).Value)
        ' An empty copy-mode cell hides lblModeCopy; any value shows it, which puts SaveHostInfo
        ' in copy mode.
        If pIn2String(objGrid(COL_MODE_COPY, intRowNo).Value, False, "", False).Length = 0 Then
            lblModeCopy.Visible = False
        Else
            lblModeCopy.Visible = True
        End If
        ' Colours come from the Color cell's style, which GetHostInfoList and SetTextToGrid set.
        lblColor.BackColor = objGrid(COL_COLOR, intRowNo).Style.BackColor
        lblColor.ForeColor = objGrid(COL_COLOR, intRowNo).Style.ForeColor

        txtPassword.Text = objGrid(COL_PASSWORD, intRowNo).Value

        lblRowNo.Text = intRowNo
        lblFileNameFull.Text = objGrid(COL_FILE_FULL, intRowNo).Value

    End Sub
    ''' <summary>
    ''' Reverse of SetGridToText: writes the edit fields into a grid row, upper-casing place, host
    ''' and address as the file does, and colours the Place, HostName and Color cells.
    ''' </summary>
    Private Sub SetTextToGrid(ByVal intRowNo As Integer)
        '=========================================================================================
        chkEdit.Checked = False
        lstSize.Visible = False
        lstIp.Visible = False
        objGrid(COL_PLACE_NM, intRowNo).Value = cmbPlace.Text.Trim.ToUpper()
        objGrid(COL_HOST_NM, intRowNo).Value = txtHostName.Text.Trim.ToUpper()
        If chkVNC.Checked = False Then
            ' VNC is stored as pMSG_MARK_OFF or pMSG_MARK_OK.
            objGrid(COL_TYPE_VNC, intRowNo).Value = pMSG_MARK_OFF
        Else
            objGrid(COL_TYPE_VNC, intRowNo).Value = pMSG_MARK_OK
        End If
        objGrid(COL_IPADDRESS, intRowNo).Value = txtIpAddress.Text.Trim.ToUpper()
        objGrid(COL_USER, intRowNo).Value = txtUser.Text.Trim

        objGrid(COL_SCREEN_W, intRowNo).Value = pIn2Number(txtRDPW.Text)
        objGrid(COL_SCREEN_H, intRowNo).Value = pIn2Number(txtRDPH.Text)
        objGrid(COL_COLOR, intRowNo).Style.BackColor = lblColor.BackColor
        objGrid(COL_COLOR, intRowNo).Style.ForeColor = lblColor.ForeColor
        ' The Color cell shows sample text in the chosen colours.
        objGrid(COL_COLOR, intRowNo).Value = "smaple"

        objGrid(COL_PASSWORD, intRowNo).Value = txtPassword.Text.Trim

        'ほか
        objGrid(COL_PLACE_NM, intRowNo).Style.BackColor = lblColor.BackColor
        objGrid(COL_PLACE_NM, intRowNo).Style.ForeColor = lblColor.ForeColor
        objGrid(COL_HOST_NM, intRowNo).Style.BackColor = lblColor.BackColor
        objGrid(COL_HOST_NM, intRowNo).Style.ForeColor = lblColor.ForeColor


    End Sub

    Private Sub RDPConnect(ByVal intRowNo As Integer)
        '=========================================================================================
        Dim intRowNoSelect As Integer = objGrid.CurrentCell.RowIndex
        Dim strHostNm As String = pIn2String(objGrid(COL_HOST_NM, intRowNoSelect).Value, False, "", False)
        Dim strIpAddress As String = pIn2String(objGrid(COL_IPADDRESS, intRowNoSelect).Value, False, "", False)
        Dim strUser As String = pIn2String(objGrid(COL_USER, intRowNoSelect).Value, False, "", False)
        Dim strPassword As String = pIn2String(objGrid(COL_PASSWORD, intRowNoSelect).Value, False, "", False)
        Dim intW As Integer = pIn2Number(objGrid(COL_SCREEN_W, intRowNoSelect).Value)
        Dim intH As Integer = pIn2Number(objGrid(COL_SCREEN_H, intRowNoSelect).Value)
        Dim strVNC As String = pIn2String(objGrid(COL_TYPE_VNC, intRowNoSelect).Value, False, "", False)
        Dim strFileVNC As String = txtVNC.Text.Trim
        Dim strArguments As String = "/admin /v:" & strIpAddress & " /prompt "
        Dim strCmdKey As String = ""

        ' With no VNC viewer configured the VNC mark is ignored, so the host is opened with mstsc.
        If txtVNC.Text.Trim.Length = 0 Then
            If strVNC.Length = 0 Then
            Else
                strVNC = ""
            End If
        Else
        End If

        ' A VNC host starts the configured viewer with the address as its only argument; any start
        ' error is ignored.
        If strVNC.Length > 0 Then
            'VNC
            Try
                System.Diagnostics.Process.Start(strFileVNC, strIpAddress)
            Catch ex As Exception
            End Try
        Else
            '============================================================================-
            'RDP
            If intW = 9999 And intH = 9999 Then
                strArguments = strArguments & " /f /multimon"
            Else
                If intW = 9999 Then
                    If intW > 500 Then strArguments = strArguments & " /f"
                Else
                    If intW > 500 Then strArguments = strArguments & " /W:" & intW.ToString()
                    If intH > 500 Then strArguments = strArguments & " /H:" & intH.ToString()
                End If
            End If
            ' Nothing is started when the host name is empty, even though the arguments are
            ' already built.
            If strHostNm.Length = 0 Then Exit Sub



            If strPassword.Length = 0 Then
            Else
                ' A non-empty password is put on the clipboard before connecting, whether or not
                ' cmdkey is run.
                Clipboard.SetText(strPassword)
            End If

            Try
                If strUser.Length = 0 Or strPassword.Length = 0 Then
                Else
                    ' With both a user and a password, cmdkey stores a generic credential for
                    ' "TERMSRV/" plus the address. Quotes in each value are escaped as \" and each
                    ' value is wrapped in quotes.
                    strCmdKey = "/generic:""TERMSRV/" & strIpAddress.Replace("""", "\""") & _
                                """ /user:""" & strUser.Replace("""", "\""") & _
                                """ /pass:""" & strPassword.Replace("""", "\""") & """"
                    Dim objCmdKey As New ProcessStartInfo("cmdkey", strCmdKey)
                    objCmdKey.UseShellExecute = False
                    objCmdKey.CreateNoWindow = True
                    ' Waits for cmdkey to finish so the credential exists before mstsc starts.
                    Using pCmd As Process = Process.Start(objCmdKey)
                        pCmd.WaitForExit()
                    End Using
                End If
                System.Diagnostics.Process.Start("mstsc", strArguments)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Adds each installed font family name to cmbFont; it runs before the ini load, which can then
    ''' select the saved font.
    ''' </summary>
    Private Sub SetFontName()
        With cmbFont
            Dim fonts As New System.Drawing.Text.InstalledFontCollection()
            For Each ff As System.Drawing.FontFamily In fonts.Families
                .Items.Add(ff.Name)
            Next
        End With
    End Sub
    ''' <summary>
    ''' Fills the size list with "width × height" entries that lstSize_DoubleClick splits at "×";
    ''' the padding spaces are removed by Trim. The 9999 entry selects full screen.
    ''' </summary>
    Private Sub SetDisplaySize()

        lstSize.Items.Clear()

        lstSize.Items.Add("1280 ×  800")
        lstSize.Items.Add(" 800 ×  600")
        lstSize.Items.Add("1024 ×  768")
        lstSize.Items.Add("1280 ×  720")
        lstSize.Items.Add("1280 × 1024")
        lstSize.Items.Add("1400 × 1050")
        lstSize.Items.Add("1440 ×  900")
        lstSize.Items.Add("1680 × 1050")
        lstSize.Items.Add("1920 × 1080")
        lstSize.Items.Add("9999 × 1080")

    End Sub

    ''' <summary>
    ''' Values parsed from one host file. GetHostInfoList collects these, filters them by place and
    ''' sorts them by place and then host name before filling the grid.
    ''' </summary>
    Private Structure minfRow
        Public strPlaceNm As String
        Public strHostNm As String
        Public bolVNC As Boolean
        Public strIpAddress As String
        Public strUser As String
        Public intW As Integer
        Public intH As Integer
        Public objColorFore As Color
        Public objColorBack As Color
        ''' <summary>
        ''' Plain text after Base64 decoding in GetHostInfoList.
        ''' </summary>
        Public strPassword As String
        ''' <summary>
        ''' Path of the file the values were read from.
        ''' </summary>
        Public strFileFull As String
    End Structure

End Class
