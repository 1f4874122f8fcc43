' Shared WinForms helpers for the application's forms. They query screen and form sizes, fill,
' copy, compare and select items in ListBox, ComboBox and CheckedListBox controls, write ListBox
' contents to Shift-JIS log files and delete old ones, and save and restore a form's size and
' position in a small ini file. They also register the executable under the current user's Run key
' and enable or disable buttons while switching the wait cursor. Most routines act only on the
' controls passed in; the module state they share is mlngX and mlngY, which pMsgBoxXy fills and
' the hook procedure reads. Exceptions are mostly caught and dropped, so callers usually see a
' returned eRetCode or an unchanged control rather than an error.
Option Explicit On

Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.IO



Module basCommForm
#Region "WINDOW APIs"
    Private Const mKEY_KUGI As String = ":"
    ''' <summary>
    ''' Hook handle that MsgboxAtXyEq00CBTHookProc passes to UnhookWindowsHookEx once it has handled
    ''' code 5.
    ''' </summary>
    Private mlngHandleToHookProc As Long
    Private ConstmAssembly As System.Reflection.Assembly
    ''' <summary>
    ''' Message sent by pControlRedrawOff and pControlRedrawOn; wParam 0 suspends painting of a
    ''' control and 1 resumes it.
    ''' </summary>
    Private Const WM_SETREDRAW = &HB 'WM_SETREDRAW メッセージ用定数
    Private Const SPI_GETWORKAREA As Integer = 48                           '作業エリアを指定する定数

    ''' <summary>
    ''' Prefix put before a message when the error flag is set, so a logged line reads like "[ERROR]
    ''' : disk full".
    ''' </summary>
    Public Const pMSG_ERROR As String = "[ERROR] : "
    Public Const pMSG_INFO As String = "[INFO]  : "

    ''' <summary>
    ''' ポインタ情報の格納
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure pinfPOINTAPI
        Dim x As Integer                    'ポインタのX
        Dim y As Integer                    'ポインタのY
    End Structure

    Private Declare Function SetWindowsHookEx Lib "user32.dll" Alias "SetWindowsHookExA" (ByVal idHook As Integer, ByVal lpfn As Integer, ByVal hMod As Integer, ByVal dwThreadId As Integer) As Integer
    Private Declare Function SetWindowPos Lib "user32.dll" (ByVal hWnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Private Declare Function UnhookWindowsHookEx Lib "user32.dll" (ByVal hHook As Integer) As Integer
    ''' <summary>
    ''' lpvParam is declared ByRef infRect so the work-area rectangle is written straight into the
    ''' caller's structure; infRect's field order Left, Top, Right, Bottom must stay as it is to
    ''' match the native RECT layout.
    ''' </summary>
    Private Declare Function SystemParametersInfo Lib "USER32" Alias "SystemParametersInfoA" (ByVal uAction As Integer, ByVal uParam As Integer, ByRef lpvParam As infRect, ByVal fuWinIni As Integer) As Integer
    ''' <summary>
    ''' Fills the point with the cursor position in screen pixels; pMsgBoxXy reads it.
    ''' </summary>
    Private Declare Function GetCursorPos Lib "user32" (ByRef lpPoint As pinfPOINTAPI) As Integer

    ''' <summary>
    ''' Message box position computed by pMsgBoxXy and read by MsgboxAtXyEq00CBTHookProc; it is
    ''' module-level because the hook procedure receives no arguments from that caller.
    ''' </summary>
    Private mlngX As Long = 0
    Private mlngY As Long = 0

    ''' <summary>
    ''' システムパラメータを取得するための4つの値を格納する構造体
    ''' https://teratail.com/questions/104259
    ''' </summary>
    Public Structure infRect
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure

    ''' <summary>
    ''' ListBox比較用データ
    ''' </summary>
    Private Structure pinfChkData
        Dim strValue As String
        ''' <summary>
        ''' Set once the value has been paired with an entry in the other list, so each entry is
        ''' matched at most once.
        ''' </summary>
        Dim bolFind As Boolean
    End Structure

    ''' <summary>
    ''' 幅と高さの格納
    ''' </summary>
    Public Structure pinfWH
        Dim h As Integer
        Dim w As Integer
    End Structure

#End Region

    '###################################################################################################################################################
    '
    '           スクリーン情報取得系
    '
    '###################################################################################################################################################


    ''' <summary>
    ''' プライマリスクリーンのWHを取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetPrimaryScreenWH() As pinfWH
        ' Bounds covers the whole primary monitor, including the taskbar area; pGetScreenWidth and
        ' pGetScreenHeight give the working area instead.
        Dim infValue As pinfWH

        With infValue
            .h = Screen.PrimaryScreen.Bounds.Height
            .w = Screen.PrimaryScreen.Bounds.Width
        End With
        Return infValue
    End Function

    ''' <summary>
    ''' Screenの取得
    ''' パラメータ指定フォームが表示されているスクリーンWH
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetDisplayScreenWH(ByVal objF As Form) As pinfWH
        Dim infValue As pinfWH

        With infValue
            ' Screen.GetBounds picks the monitor holding the largest part of the form, so a form
            ' straddling two monitors reports the one it mostly sits on.
            .h = Screen.GetBounds(objF).Height
            .w = Screen.GetBounds(objF).Width
        End With
        Return infValue
    End Function

    ''' <summary>
    ''' Screenの取得
    ''' タスクバーを除くパラメータ指定フォームが表示されているスクリーンWH
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetDisplayWorkingScreenWH(ByVal objF As Form) As pinfWH
        Dim infValue As pinfWH

        With infValue
            ' WorkingArea excludes the taskbar, so on a 1920x1080 screen with a 40-pixel taskbar
            ' at the bottom h is 1040, while pGetDisplayScreenWH gives 1080.
            .h = Screen.GetWorkingArea(objF).Height
            .w = Screen.GetWorkingArea(objF).Width
        End With
        Return infValue
    End Function

    ''' <summary>
    ''' フォームのクライアントサイズを取得する
    ''' </summary>
    ''' <param name="objF"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetFormClientSize(ByVal objF As Form) As pinfWH
        Dim infValue As pinfWH

        With infValue
            ' ClientSize excludes the title bar and borders, so it is smaller than objF.Width and
            ' objF.Height on a bordered form.
            .h = objF.ClientSize.Height
            .w = objF.ClientSize.Width
        End With
        Return infValue
    End Function


    ''' <summary>
    ''' ListBoxにログ情報List(Of)を書き込む
    ''' </summary>
    ''' <param name="strlog"></param>
    ''' <param name="bolErr"></param>
    ''' <param name="lstLog"></param>
    ''' <remarks></remarks>
    Public Sub pPutLogListBox(strlog As List(Of String), ByVal bolErr As Boolean, lstLog As ListBox)
        Dim I As Integer = 0
        Dim strMsg As String = ""

        ' Every line gets the same error flag; an empty list adds nothing but the last item is
        ' still reselected.
        For I = 0 To strlog.Count - 1
            strMsg = strlog(I)
            If bolErr = False Then
                lstLog.Items.Add(strMsg)
            Else
                lstLog.Items.Add(pMSG_ERROR & strMsg)
            End If
        Next
        ' Selecting the last item scrolls the box to the newest line; in an empty box the value is
        ' -1, which clears the selection.
        lstLog.SelectedIndex = lstLog.Items.Count - 1

        pDoevents()
    End Sub

    ''' <summary>
    ''' ListBoxにログ情報を書き込む
    ''' </summary>
    ''' <param name="strMsg"></param>
    ''' <param name="bolErr"></param>
    ''' <param name="lstLog"></param>
    ''' <remarks></remarks>
    Public Sub pPutLogListBox(ByVal strMsg As String, ByVal bolErr As Boolean, lstLog As ListBox)
        ' Single-line form of the overload above, with the same prefixing and scrolling.
        If bolErr = False Then
            lstLog.Items.Add(strMsg)
        Else
            lstLog.Items.Add(pMSG_ERROR & strMsg)
        End If
        lstLog.SelectedIndex = lstLog.Items.Count - 1
        pDoevents()
    End Sub

    ''' <summary>
    ''' ListBoxでログを作成しているさい
    ''' </summary>
    ''' <param name="objFrm"></param>
    ''' <param name="lstLog"></param>
    ''' <param name="bolEndApp"></param>
    ''' <param name="bolClearListBox"></param>
    ''' <param name="strFileHeader"></param>
    ''' <param name="rFile"></param>
    ''' <remarks></remarks>
    Public Sub pListBoxLogPutToFileLog(ByVal objFrm As Form,
                                       lstLog As ListBox,
                                       Optional ByVal bolEndApp As Boolean = False,
                                       Optional ByVal bolClearListBox As Boolean = True,
                                       Optional ByVal strFileHeader As String = "",
                                       Optional ByRef rFile As String = "",
                                       Optional ByVal strPathLogSet As String = "")

        ' The default folder comes from pGetFolderAppLog; a non-empty strPathLogSet replaces it,
        ' and the folder is created if needed before the name is built.
        Dim strPath As String = pGetFolderAppLog()

        Dim strFile As String = ""
        Dim strPathFileName As String = ""
        Dim I As Integer = 0
        Dim sw As StreamWriter = Nothing
        Dim boladd As Boolean = False


        If strPathLogSet.Length = 0 Then
        Else
            strPath = strPathLogSet
        End If
        pCreateFolder(strPath)

        'ファイル名の作成
        If strFileHeader.Length = 0 Then
            ' The name is log_ followed by the upper-cased form name or the header, then a
            ' yyyyMMddHHmmss stamp, so a form named frmMain gives log_FRMMAIN_ plus the stamp; two
            ' calls within the same second share one name.
            strFile = "log_" & objFrm.Name.ToUpper & "_" & Now.ToString("yyyyMMddHHmmss")
        Else
            strFile = "log_" & strFileHeader & "_" & Now.ToString("yyyyMMddHHmmss")
        End If
        ' The _end suffix marks a file written at application exit; the closing marker line
        ' written further down goes with it.
        If bolEndApp = False Then
            strFile = strFile & ".txt"
        Else
            strFile = strFile & "_end.txt"
        End If
        strPathFileName = pAdd_PathFileNet(strPath, strFile)

        ' With no items nothing is written, but rFile still receives the path the file would have
        ' had.
        If lstLog.Items.Count = 0 Then
            GoTo PP_EXIT
        End If

        ' The writer appends when pChk_File returns anything other than failed, and otherwise
        ' creates or overwrites the file.
        pRetVal = pChk_File(strPathFileName)
        If pRetVal = eRetCode.failed Then

        Else
            boladd = True

        End If

        Try
            ' Every flush starts with the same header block, so an appended file holds one block
            ' per flush.
            sw = New StreamWriter(strPathFileName, boladd, System.Text.Encoding.GetEncoding("Shift-JIS"))

            sw.WriteLine("#" & "----|----|----|----|----|----|----|----|----|----|")
            sw.WriteLine("#")
            sw.WriteLine("# Create      : " & Now.ToString("yyyy/MM/dd HH:mm:ss"))
            sw.WriteLine("# App Name    : " & pGetAppExeName())
            sw.WriteLine("# App Version : " & pGetAppVersion(True))
            sw.WriteLine("#")
            sw.WriteLine("#" & "----|----|----|----|----|----|----|----|----|----|")



            For I = 0 To lstLog.Items.Count - 1
                sw.WriteLine(lstLog.Items(I))
            Next

            'ListBox clear
            If bolClearListBox = True Then
                ' The box is cleared only after all items have been written, so the same lines are
                ' not flushed twice; if writing throws first, the items stay in the box.
                lstLog.Items.Clear()
            End If

            If bolEndApp = True Then
                sw.WriteLine("")
                sw.WriteLine("##### アプリを終了します. #####")
            End If

            sw.Close()

        Catch ex As Exception

        End Try

' Reached both from the empty-list jump and after writing; rFile is set whether or not the write
' succeeded.
PP_EXIT:
        rFile = strPathFileName

    End Sub

    ''' <summary>
    ''' logフォルダに存在するファイルの内, 指定日数より古いファイルは削除する
    ''' </summary>
    ''' <param name="intDayNum">日数 指定がなければ90日</param>
    ''' <remarks></remarks>
    Public Sub pDelLogFolderLogFiles(Optional ByVal intDayNum As Integer = 0,
                                     Optional strParaPath As String = "",
                                     Optional strParaEXT As String = "")
        ' The default folder is pGetFolderAppLog, the same folder pListBoxLogPutToFileLog writes
        ' to by default, so that folder's log files are the ones this routine removes.
        Dim strPath As String = pGetFolderAppLog()
        Dim strFiles() As String = Nothing
        Dim infFV As pinfFile = Nothing
        Dim strEXT As String = strParaEXT
        Dim I As Integer = 0
        Dim datChk As DateTime

        ' Zero means the default of 90 days. The cutoff is now minus the count, so 30 puts it 30
        ' days back; a negative count moves the cutoff into the future, and every matching file
        ' then qualifies.
        If intDayNum = 0 Then
            intDayNum = 90
        End If
        datChk = DateAdd(DateInterval.Day, intDayNum * -1, Now)


        If strParaPath.Length = 0 Then
        Else
            strPath = strParaPath
        End If
        ' The extension is given without the dot: "log" becomes the pattern *.log.
        If strParaEXT.Length = 0 Then
            strEXT = "txt"
        Else
            strEXT = strParaEXT
        End If

        pCreateFolder(strPath)


        Try
            ' Only the top folder is listed; files in subfolders are never deleted.
            strFiles = IO.Directory.GetFiles(strPath, "*." & strEXT, SearchOption.TopDirectoryOnly)

            If strFiles.Length = 0 Then
                GoTo PP_EXIT
            End If

            For I = 0 To strFiles.Length - 1
                infFV = pGetFileInfo(strFiles(I), False, False)

                ' Files created after the cutoff are kept, and a file created exactly at the
                ' cutoff is deleted. An exception from the listing or from any deletion ends the
                ' loop, leaving later files for the next call.
                If infFV.DateCreate > datChk Then
                    Continue For
                End If
                pFileDelete(strFiles(I), "")
            Next

        Catch ex As Exception

        End Try

PP_EXIT:

    End Sub

    ''' <summary>
    ''' スクロールバーのアドレスを取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetScrollBarWH() As pinfWH
        Dim infValue As pinfWH

        With infValue
            ' h is the horizontal scroll bar's height and w is the width of that bar's thumb, not
            ' the vertical bar's width.
            .h = SystemInformation.HorizontalScrollBarHeight
            .w = SystemInformation.HorizontalScrollBarThumbWidth
        End With
        Return infValue
    End Function

    ''' <summary>
    ''' アプリフォルダのログ/Errフォルダ名を取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetFolderAppLogErr() As String
        Dim strPath As String

        ' LogErr sits under pGetAppPath and is created on every call, so callers can write into it
        ' at once.
        strPath = pAdd_PathFileNet(pGetAppPath(), "LogErr")
        pCreateFolder(strPath)
        Return strPath
    End Function

    ''' <summary>
    ''' スクリーンの画面エリアを指定する
    ''' 
    ''' 　　このサンプルは、デスクトップのタスクバーと時計があるエリアを除いた範囲を、
    '''     作業領域として取得している。（タスクバーの横幅が２７ピクセル、高さが４８ピクセルの場合）
    ''' 　　デスクトップの左上隅座標が（９２４、７４０）なので、ディスプレイの解像度は１０２４×７６８です。
    ''' 　　だから、全体エリアは（０，０）から（９２４、７４０）になります。
    '''     この中から、タスクバー（7件）を除いた座標（０、７０４）から（８９６、７４０）が
    ''' 　　作業領域の座標になります。
    '''    
    ''' </summary>
    ''' <param name="rlngSx"></param>
    ''' <param name="rlngSy"></param>
    ''' <param name="rlngEx"></param>
    ''' <param name="rlngEy"></param>
    ''' <remarks></remarks>
    Public Sub pGetScreenAreaXy(ByRef rlngSx As Integer,
                                ByRef rlngSy As Integer,
                                ByRef rlngEx As Integer,
                                ByRef rlngEy As Integer)
        Dim r As infRect = Nothing
        Dim lngRtn As Long = 0
        ' The outputs are zeroed first, so a failed call or an exception leaves all four at 0.
        rlngSx = 0
        rlngSy = 0
        rlngEx = 0
        rlngEy = 0

        Try
            ' SPI_GETWORKAREA fills r with the primary monitor's work area in pixels, and a zero
            ' return means failure. Right and Bottom lie one past the last pixel, so the width is
            ' rlngEx - rlngSx.
            lngRtn = SystemParametersInfo(SPI_GETWORKAREA, 0, r, 0)
            If lngRtn = 0 Then
                GoTo PP_EXIT
            End If

            rlngSx = r.Left
            rlngSy = r.Top
            rlngEx = r.Right
            rlngEy = r.Bottom

        Catch ex As Exception

        End Try
PP_EXIT:

    End Sub

    ''' <summary>
    ''' Comboboxの選択されている値と、コンボボックスのリストの一致をチェックする
    ''' </summary>
    ''' <param name="objCmb"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pChkCurrText2ComboBoxItems(ByVal objCmb As ComboBox, Optional ByVal bolUpper As Boolean = False) As eRetCode
        ' The text is passed through pIn2String; an empty result skips the search and returns
        ' failed.
        Dim strCmb As String = pIn2String(objCmb.Text, False, "", False)
        Dim strWK As String = ""
        Dim intCt As Integer = 0
        Dim bolFind As Boolean = False

        If strCmb.Length = 0 Then
            GoTo PP_EXIT
        End If

        If bolUpper = True Then
            strWK = UCase(strCmb)
        Else
            strWK = strCmb
        End If

        For intCt = 0 To objCmb.Items.Count - 1
            ' bolUpper upper-cases both the current text and the item, so the match ignores case.
            If strWK = If(bolUpper, UCase(objCmb.Items(intCt)), objCmb.Items(intCt).ToString) Then
                bolFind = True
                Exit For
            End If
        Next
PP_EXIT:

        If bolFind = True Then
            Return eRetCode.ok
        Else
            Return eRetCode.failed
        End If
    End Function

    ''' <summary>
    ''' ListBoxにデータを追加する
    ''' </summary>
    ''' <param name="strText"></param>
    ''' <param name="objLst"></param>
    ''' <param name="bolFindChk"></param>
    ''' <param name="bolPutTime"></param>
    ''' <param name="bolSelected"></param>
    ''' <param name="bolTimeHeader"></param>
    ''' <param name="bolLastSelected"></param>
    ''' <remarks></remarks>
    Public Sub pAddListBoxItem(ByVal strText As String,
                               ByRef objLst As ListBox,
                               Optional ByVal bolFindChk As Boolean = True,
                               Optional ByVal bolPutTime As Boolean = False,
                               Optional ByVal bolSelected As Boolean = True,
                               Optional ByVal bolTimeHeader As Boolean = False,
                               Optional ByVal bolLastSelected As Boolean = False,
                               Optional ByVal bolCRLF As Boolean = False,
                               Optional bolBeginUpdate As Boolean = True)
        Dim intCnt As Integer = 0
        Dim bolFind As Boolean = False
        Dim strSplit() As String = Nothing
        Dim bolSP As Boolean = False

        ReDim strSplit(0)
        'Listbox更新ストップ
        If bolBeginUpdate = True Then
            ' BeginUpdate and the EndUpdate below are both governed by bolBeginUpdate, so they
            ' always come in pairs.
            objLst.BeginUpdate()
        End If

        ' Multi-line mode: each CRLF-separated line becomes its own item, with no duplicate check,
        ' time header, selection or time line; only bolLastSelected below still applies.
        If bolCRLF = True Then
            If InStr(strText, vbCrLf) = 0 Then
                objLst.Items.Add(strText)
            Else
                strSplit = Split(strText, vbCrLf)

                ' If the text starts with a tab, every following line is indented with a tab too:
                ' tab, "A", CRLF, "B" becomes the two items tab-A and tab-B.
                If InStr(strText, vbTab) = 1 Then
                    bolSP = True
                End If

                For intCnt = 0 To UBound(strSplit)
                    If bolSP = False Then
                        objLst.Items.Add(strSplit(intCnt))
                    Else
                        If intCnt = 0 Then
                            objLst.Items.Add(strSplit(intCnt))
                        Else
                            objLst.Items.Add(vbTab & strSplit(intCnt))
                        End If
                    End If
                Next
            End If

        Else
            'Text Header
            If bolTimeHeader = True Then
                ' The header is added before the duplicate search, so the search compares the
                ' stamped text, such as "09:15:02 : Done", against the existing items.
                strText = Format(Now(), "HH:mm:ss") & " : " & strText
            End If

            'Item Find
            If objLst.Items.Count = 0 Then
                ' An empty box has nothing to search, so the item goes straight to being added.
                GoTo PP_ADD
            End If
            If bolFindChk = True Then
                For intCnt = 0 To objLst.Items.Count - 1
                    ' On a match the first equal item is selected (when bolSelected is set)
                    ' instead of adding a copy.
                    If objLst.Items(intCnt) = strText Then
                        bolFind = True
                        If bolSelected = True Then
                            objLst.SelectedIndex = intCnt
                        End If
                        Exit For
                    End If
                Next
            End If

            'Listbox add
PP_ADD:
            If bolFind = False Then
                objLst.Items.Add(strText)
                If bolSelected = True Then
                    ' In an unsorted box the new item is last; a sorted box may place it anywhere,
                    ' so its index is found by searching for the first equal item.
                    If objLst.Sorted = False Then
                        objLst.SelectedIndex = objLst.Items.Count - 1
                    Else
                        For intCnt = 0 To objLst.Items.Count - 1
                            If objLst.Items(intCnt) = strText Then
                                objLst.SelectedIndex = intCnt
                                Exit For
                            End If
                        Next
                    End If
                End If
                If bolPutTime = True Then
                    ' The time line is added after the text and then selected, overriding the
                    ' selection just made.
                    objLst.Items.Add("--" & Now.ToString)
                    objLst.SelectedIndex = objLst.Items.Count - 1
                End If
            End If

        End If

        ' This runs in both modes and after everything else, so it wins over any earlier
        ' selection.
        If bolLastSelected = True Then
            objLst.SelectedIndex = objLst.Items.Count - 1
        End If

        If bolBeginUpdate = True Then
            'Listbox更新スタート
            objLst.EndUpdate()
            ' Refresh repaints immediately after EndUpdate instead of waiting for the next paint
            ' message.
            objLst.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' ListBox A to ListBox B
    ''' </summary>
    ''' <param name="objLstFrom"></param>
    ''' <param name="objLstTo"></param>
    ''' <remarks></remarks>
    Public Sub pAddListBoxToListBox(ByVal objLstFrom As ListBox, ByRef objLstTo As ListBox)
        Dim I As Integer = 0

        ' The target is cleared and unsorted so it ends in the source's order; the item objects
        ' themselves are added, not their text as in pSetListBox2ListBox.
        objLstTo.Items.Clear()
        objLstTo.Sorted = False

        For I = 0 To objLstFrom.Items.Count - 1
            objLstTo.Items.Add(objLstFrom.Items(I))
        Next

    End Sub


    Public Sub pAddComboBoxToComboBox(ByVal objCmbFrom As ComboBox, ByRef objCmbTo As ComboBox)
        Dim I As Integer = 0

        ' Same as pAddListBoxToListBox for combo boxes: the target is cleared and unsorted, and
        ' the item objects are added in source order.
        objCmbTo.Items.Clear()
        objCmbTo.Sorted = False

        For I = 0 To objCmbFrom.Items.Count - 1
            objCmbTo.Items.Add(objCmbFrom.Items(I))
        Next

    End Sub
    ''' <summary>
    ''' ListBox内のデータが同一かのチェックです
    ''' </summary>
    ''' <param name="objLstFrom"></param>
    ''' <param name="objLstTo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pChkListBoxAtoB(ByVal objLstFrom As ListBox, objLstTo As ListBox)
        ' With no declared return type the eRetCode comes back as Object: ok when both boxes hold
        ' the same texts with the same counts in any order, and failed otherwise.
        Dim lngRtn As eRetCode = eRetCode.ok
        Dim lngA As Integer = 0
        Dim lngB As Integer = 0
        Dim infA() As pinfChkData = Nothing
        Dim infB() As pinfChkData = Nothing
        Dim intCountA As Integer = 0
        Dim intCntFind As Integer = 0

        ' Different counts fail at once, and two empty boxes count as equal.
        If objLstFrom.Items.Count <> objLstTo.Items.Count Then
            lngRtn = eRetCode.failed
            GoTo PP_EXIT
        End If
        If objLstFrom.Items.Count = 0 And objLstTo.Items.Count = 0 Then
            GoTo PP_EXIT
        End If

        'check array init
        ReDim infA(objLstFrom.Items.Count - 1)
        ReDim infB(objLstTo.Items.Count - 1)

        For lngA = 0 To objLstFrom.Items.Count - 1
            ' Both sides pass through pIn2String before comparing, so items are compared as the
            ' strings it returns.
            infA(lngA).strValue = pIn2String(objLstFrom.Items(lngA), False, "", False)
            infA(lngA).bolFind = False
        Next
        For lngA = 0 To objLstTo.Items.Count - 1
            infB(lngA).strValue = pIn2String(objLstTo.Items(lngA), False, "", False)
            infB(lngA).bolFind = False
        Next

        'A to B ------------------------------------------------------------------------------------------------
        intCountA = infA.Length

        ' Each A entry takes the first unused equal B entry. Example: A = x, x, y and B = x, y, y.
        ' The first x takes B's x, the second x finds nothing unused, and y takes B's first y; 2
        ' matches against 3 entries gives failed.
        For lngA = 0 To infA.Length - 1
            For lngB = 0 To infB.Length - 1
                If infB(lngB).bolFind = True Then
                    Continue For
                End If

                If infA(lngA).strValue = infB(lngB).strValue Then
                    infA(lngA).bolFind = True
                    infB(lngB).bolFind = True
                    intCntFind = intCntFind + 1
                    Exit For
                End If
            Next
        Next
        '-------------------------------------------------------------------------------------------------------

        If intCntFind = intCountA Then
        Else
            lngRtn = eRetCode.failed
        End If
PP_EXIT:
        Return lngRtn
    End Function

    ''' <summary>
    ''' CperckListBoxBoxにアイテムを追加する
    ''' </summary>
    ''' <param name="strText"></param>
    ''' <param name="objLst"></param>
    ''' <param name="bolFindChk"></param>
    ''' <param name="bolPutTime"></param>
    ''' <param name="bolSelected"></param>
    ''' <param name="bolTimeHeader"></param>
    ''' <param name="bolLastSelected"></param>
    ''' <remarks></remarks>
    Public Sub pAddCheckedListBoxItem(ByVal strText As String,
                                      ByRef objLst As CheckedListBox,
                                      Optional ByVal bolFindChk As Boolean = True,
                                      Optional ByVal bolPutTime As Boolean = False,
                                      Optional ByVal bolSelected As Boolean = True,
                                      Optional ByVal bolTimeHeader As Boolean = False,
                                      Optional ByVal bolLastSelected As Boolean = False)

        ' Same flow as the single-line mode of pAddListBoxItem, with no update suspension. A
        ' duplicate found here is checked rather than selected, while a newly added item is
        ' selected, not checked.
        Dim intCnt As Integer = 0
        Dim bolFind As Boolean = False

        'Text Header
        If bolTimeHeader = True Then
            ' The header is added before the duplicate search, as in pAddListBoxItem.
            strText = Format(Now(), "HH:mm:ss") & " : " & strText
        End If

        'Item Find
        If objLst.Items.Count = 0 Then
            GoTo PP_ADD
        End If
        If bolFindChk = True Then
            For intCnt = 0 To objLst.Items.Count - 1
                If objLst.Items(intCnt) = strText Then
                    bolFind = True
                    If bolSelected = True Then
                        objLst.SetItemChecked(intCnt, True)
                    End If
                    Exit For
                End If
            Next
        End If

        'Listbox add
PP_ADD:
        If bolFind = False Then
            objLst.Items.Add(strText)
            If bolSelected = True Then
                If objLst.Sorted = False Then
                    objLst.SelectedIndex = objLst.Items.Count - 1
                Else
                    For intCnt = 0 To objLst.Items.Count - 1
                        If objLst.Items(intCnt) = strText Then
                            objLst.SelectedIndex = intCnt
                            Exit For
                        End If
                    Next
                End If
            End If
            If bolPutTime = True Then
                objLst.Items.Add("--" & Now.ToString)
                objLst.SelectedIndex = objLst.Items.Count - 1
            End If
        End If

        If bolLastSelected = True Then
            objLst.SelectedIndex = objLst.Items.Count - 1
        End If
    End Sub

    ''' <summary>
    ''' ComboboxにItemに追加する
    ''' </summary>
    ''' <param name="strText"></param>
    ''' <param name="objCmb"></param>
    ''' <param name="bolFindChk"></param>
    ''' <param name="bolSelected"></param>
    ''' <param name="bolTimeHeader"></param>
    ''' <remarks></remarks>
    Public Sub pAddComboBoxItem(ByVal strText As String,
                                ByRef objCmb As ComboBox,
                                Optional ByVal bolFindChk As Boolean = True,
                                Optional ByVal bolSelected As Boolean = False,
                                Optional ByVal bolTimeHeader As Boolean = False)

        Dim intCnt As Integer = 0
        Dim bolFind As Boolean = False


        'Item Find
        If objCmb.Items.Count = 0 Then
            GoTo PP_ADD
        End If
        If bolFindChk = True Then
            For intCnt = 0 To objCmb.Items.Count - 1
                ' Items are compared through ToString. With bolSelected a found duplicate is
                ' selected; otherwise the combo box is left as it was.
                If objCmb.Items(intCnt).ToString = strText Then
                    bolFind = True
                    If bolSelected = True Then
                        objCmb.SelectedIndex = intCnt
                    End If
                    Exit For
                End If
            Next
        End If

        'Listbox add
PP_ADD:
        If bolFind = False Then
            objCmb.Items.Add(strText)
            If bolSelected = True Then
                objCmb.SelectedIndex = objCmb.Items.Count - 1
            End If
        End If

    End Sub


    ''' <summary>
    ''' ComboboxをコンボBoxに増し範囲
    ''' </summary>
    ''' <param name="objCmbFrom"></param>
    ''' <param name="objCmbTo"></param>
    ''' <remarks></remarks>
    Public Sub pComboBox2ComboBox(ByVal objCmbFrom As ComboBox, ByVal objCmbTo As ComboBox)
        Dim intCnt As Integer = 0


        ' Items are copied as text; an exception partway leaves the target holding what was copied
        ' so far.
        Try
            objCmbTo.Items.Clear()

            For intCnt = 0 To objCmbFrom.Items.Count - 1
                objCmbTo.Items.Add(objCmbFrom.Items(intCnt).ToString())
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' コンボボックスの値をリストボックスに追加する
    ''' </summary>
    ''' <param name="objCmbFrom"></param>
    ''' <param name="objListTo"></param>
    ''' <remarks></remarks>
    Public Sub pComboBox2ListBox(ByVal objCmbFrom As ComboBox,
                                 ByVal objListTo As ListBox,
                                 Optional ByVal bolAddSpace As Boolean = True)
        Dim intCnt As Integer = 0
        Dim strWK As String = ""

        Try
            objListTo.Items.Clear()

            For intCnt = 0 To objCmbFrom.Items.Count - 1
                ' With bolAddSpace True every item is copied. With False, items for which
                ' pIn2String returns an empty string are skipped, and the rest are copied
                ' unchanged rather than in their pIn2String form.
                If bolAddSpace = True Then
                    objListTo.Items.Add(objCmbFrom.Items(intCnt).ToString())
                Else
                    strWK = pIn2String(objCmbFrom.Items(intCnt).ToString, False, "", False)
                    If strWK = "" Then

                    Else
                        objListTo.Items.Add(objCmbFrom.Items(intCnt).ToString())
                    End If
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Listの値をComboboxに追加する
    ''' </summary>
    ''' <param name="objListFrom"></param>
    ''' <param name="objCmbTo"></param>
    ''' <remarks></remarks>
    Public Sub pListBox2ComboBox(ByVal objListFrom As ListBox,
                                 ByVal objCmbTo As ComboBox,
                                 Optional ByVal bolAddSpace As Boolean = True)
        Dim intCnt As Integer = 0
        Dim strWK As String = ""


        Try
            objCmbTo.Items.Clear()

            For intCnt = 0 To objListFrom.Items.Count - 1
                ' Mirror of pComboBox2ListBox in the other direction, with the same bolAddSpace
                ' rule.
                If bolAddSpace = True Then
                    objCmbTo.Items.Add(objListFrom.Items(intCnt).ToString())
                Else
                    strWK = pIn2String(objListFrom.Items(intCnt).ToString, False, "", False)
                    If strWK = "" Then

                    Else
                        objCmbTo.Items.Add(objListFrom.Items(intCnt).ToString())
                    End If
                End If
            Next


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 引数値のListIndexを選択する
    ''' </summary>
    ''' <param name="objCmb"></param>
    ''' <param name="strIn"></param>
    ''' <remarks></remarks>
    Public Sub pComboBox2SelectIndex(ByVal objCmb As ComboBox, ByVal strIn As String)
        Dim strWK As String = ""
        Dim intCnt As Integer = 0

        Try
            ' An empty value after pIn2String leaves the selection unchanged. Otherwise the first
            ' item whose text equals strIn exactly, case included, is selected; no match also
            ' leaves the selection unchanged.
            If pIn2String(strIn, False, "", False) = "" Then
                GoTo PP_EXIT
            End If
            For intCnt = 0 To objCmb.Items.Count - 1
                If objCmb.Items(intCnt).ToString = strIn Then
                    objCmb.SelectedIndex = intCnt
                    Exit For
                End If
            Next

PP_EXIT:
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' FormControl上にあるPanelと、その上に有るtextBoxTabStopを TRUE FALSE 設定する
    ''' </summary>
    ''' <param name="objF"></param>
    ''' <param name="objPanelName"></param>
    ''' <param name="bolTabStop"></param>
    ''' <param name="bolAll"></param>
    ''' <remarks></remarks>
    Public Sub pPanelControlOnTexBoxTabStop(ByVal objF As Form, ByVal objPanelName As String, ByVal bolTabStop As Boolean, Optional ByVal bolAll As Boolean = False)
        Dim cnt As Control
        Dim cnt2 As Control

        ' The panel name is upper-cased once so it can be compared without regard to case against
        ' each cnt.Name.ToUpper.
        objPanelName = objPanelName.ToUpper

        Try
            For Each cnt In objF.Controls
                ' Types are matched by exact class name, so a control of a derived class with
                ' another name is skipped. Top-level buttons and check boxes get Enabled, not
                ' TabStop, set from bolTabStop.
                If cnt.GetType.Name.ToLower = "button" Then
                    cnt.Enabled = bolTabStop

                ElseIf cnt.GetType.Name.ToLower = "checkbox" Then
                    cnt.Enabled = bolTabStop

                ElseIf cnt.GetType.Name.ToLower = "panel" Then
                    ' Only the named panel is touched unless bolAll is True. Inside it only direct
                    ' TextBox children get TabStop, and nested panels are not searched.
                    If objPanelName <> cnt.Name.ToUpper And bolAll = False Then
                        Continue For
                    End If
                    For Each cnt2 In cnt.Controls
                        If cnt2.GetType.Name.ToLower = "button" Then
                        End If
                        If cnt2.GetType.Name.ToLower = "chkeckbox" Then
                        End If
                        If cnt2.GetType.Name.ToLower = "textbox" Then
                            cnt2.TabStop = bolTabStop
                        End If
                    Next
                End If
            Next

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' ListBoxの内容をログファイルに書き込む
    ''' </summary>
    ''' <param name="objLst"></param>
    ''' <param name="bolErrFoloder"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pLogListBoxPutToFile(ByVal objLst As ListBox, Optional ByVal strFileHader As String = "", Optional ByVal bolErrFoloder As Boolean = False) As String
        Dim strFile As String = ""
        Dim strPath As String = pGetFolderAppPathLog()
        ' The default name is log_ plus a timestamp plus .txt, in the folder from
        ' pGetFolderAppPathLog, or from pGetFolderAppPathLogErr when bolErrFoloder is set.
        Dim strFIleName As String = "log_" & Now.ToString("yyyyMMddHHmmss") & ".txt"
        Dim intCnt As Integer = 0
        Dim sw As StreamWriter = Nothing

        If bolErrFoloder = False Then
        Else
            strPath = pGetFolderAppPathLogErr()
        End If

        pCreateFolder(strPath)

        If strFileHader.Length = 0 Then
        Else
            ' A header without an underscore gets one added: "ERR" gives log_ERR_ plus the stamp,
            ' while "ERR_" is used as is and gives the same name.
            If strFileHader.IndexOf("_") = -1 Then
                strFIleName = "log_" & strFileHader & "_" & Now.ToString("yyyyMMddHHmmss") & ".txt"
            Else
                strFIleName = "log_" & strFileHader & Now.ToString("yyyyMMddHHmmss") & ".txt"
            End If
        End If

        strFile = pAdd_PathFileNet(strPath,
                                   strFIleName)

        Try
            ' The file is overwritten, not appended. The box is cleared only after the writer
            ' closes, so a failed write keeps the items, while the returned path still names the
            ' target file.
            sw = New StreamWriter(strFile, False, System.Text.Encoding.GetEncoding("Shift-JIS"))

            For intCnt = 0 To objLst.Items.Count - 1
                sw.WriteLine(objLst.Items(intCnt))
            Next
            sw.Close()

            objLst.Items.Clear()

        Catch ex As Exception

        End Try

        Return strFile
    End Function


    ''' <summary>
    ''' Formコントロール上の有るButtonのEnableState設定,解除を行う
    ''' </summary>
    ''' <param name="objF"></param>
    ''' <param name="bolOn"></param>
    ''' <param name="bolTagCheck"></param>
    ''' <remarks></remarks>
    Public Sub pEnabledCommandBoutton(ByVal objF As Form,
                                      ByVal bolOn As Boolean,
                                      Optional ByVal bolTagCheck As Boolean = False,
                                      Optional bolPanelBt As Boolean = True)
        Dim cnt As Control
        Dim cnt2 As Control

        For Each cnt In objF.Controls
            ' With bolTagCheck, any top-level control with a non-empty Tag is skipped whatever its
            ' type, so a tagged panel also keeps all its children unchanged.
            If bolTagCheck = True And pIn2String(cnt.Tag, False, "", False) <> "" Then
                Continue For
            End If

            If cnt.GetType.Name.ToLower = "button" Then
                cnt.Enabled = bolOn

            ElseIf cnt.GetType.Name.ToLower = "checkbox" Then
                cnt.Enabled = bolOn

            ElseIf cnt.GetType.Name.ToLower = "panel" Then
                ' bolPanelBt True walks the panel's buttons and check boxes, plus those of panels
                ' one level further down, and leaves the panel itself alone. False enables or
                ' disables the panel as a whole, which also affects everything inside it.
                If bolPanelBt = True Then
                    For Each cnt2 In cnt.Controls
                        If cnt2.GetType.Name.ToLower = "button" Then
                            If bolTagCheck = True And pIn2String(cnt2.Tag, False, "", False) <> "" Then
                                Continue For
                            End If

                            cnt2.Enabled = bolOn
                        End If

                        If cnt2.GetType.Name.ToLower = "checkbox" Then
                            If bolTagCheck = True And pIn2String(cnt2.Tag, False, "", False) <> "" Then
                                Continue For
                            End If

                            cnt2.Enabled = bolOn
                        End If

                        If cnt2.GetType.Name.ToLower = "panel" Then
                            For Each cnt3 As Control In cnt2.Controls
                                If cnt3.GetType.Name.ToLower = "button" Then
                                    If bolTagCheck = True And pIn2String(cnt3.Tag, False, "", False) <> "" Then
                                        Continue For
                                    End If
                                    cnt3.Enabled = bolOn
                                End If
                                If cnt3.GetType.Name.ToLower = "checkbox" Then
                                    If bolTagCheck = True And pIn2String(cnt3.Tag, False, "", False) <> "" Then
                                        Continue For
                                    End If
                                    cnt3.Enabled = bolOn
                                End If
                            Next
                        End If
                    Next
                Else
                    cnt.Enabled = bolOn
                End If
            End If
        Next

        ' Disabling also shows the wait cursor and enabling restores it, so a call with False
        ' followed by one with True brackets a long task.
        If bolOn = False Then
            Cursor.Current = Cursors.WaitCursor
            Application.UseWaitCursor = True
        Else
            Cursor.Current = Cursors.Default
            Application.UseWaitCursor = False
        End If

        pDoevents()
    End Sub

    ''' <summary>
    ''' ListBoxの値をComboBoxに追加する
    ''' </summary>
    ''' <param name="objLst"></param>
    ''' <param name="objCmb"></param>
    ''' <remarks></remarks>
    Public Sub pSetListBox2ComboBox(ByVal objLst As ListBox, ByVal objCmb As ComboBox)
        Dim intCnt As Integer = 0

        ' Items are copied as their text, unlike pAddListBoxToListBox, which copies the objects.
        objCmb.Items.Clear()

        For intCnt = 0 To objLst.Items.Count - 1
            objCmb.Items.Add(objLst.Items(intCnt).ToString)
        Next
    End Sub

    ''' <summary>
    ''' ListBoxの値をListBoxに追加する
    ''' </summary>
    ''' <param name="objLstFrom"></param>
    ''' <param name="objLstTo"></param>
    ''' <remarks></remarks>
    Public Sub pSetListBox2ListBox(ByVal objLstFrom As ListBox, ByVal objLstTo As ListBox)
        Dim intCnt As Integer = 0

        objLstTo.Items.Clear()

        For intCnt = 0 To objLstFrom.Items.Count - 1
            objLstTo.Items.Add(objLstFrom.Items(intCnt).ToString)
        Next

    End Sub

    ''' <summary>
    ''' Form情報を取得/保存する
    ''' </summary>
    ''' <param name="bolGet"></param>
    ''' <param name="objF"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetSaveFormSetting(ByVal bolGet As eGetSave,
                                        ByVal objF As Form,
                                        Optional ByVal bolSetWidthHeight As Boolean = True,
                                        Optional ByVal bolSetTagName As Boolean = False,
                                        Optional ByVal bolSetTopLeft As Boolean = True,
                                        Optional ByVal bolSetYZero As Boolean = False,
                                        Optional ByVal bolSetXZero As Boolean = False,
                                        Optional ByVal bolSetFirstFormWH As Boolean = False,
                                        Optional bolPathExe As Boolean = False,
                                        Optional bolFileUserNameAdd As Boolean = False) As eRetCode
        ' Stays failed when a get finds no saved file or an exception reaches the outer catch; the
        ' other completed paths end with ok.
        Dim objRtn As eRetCode = eRetCode.failed


        Dim objSc As Screen
        Dim lngScSize As Integer = 0
        Dim strErrMsg As String = ""
        Dim strIn As String = ""
        Dim intPos As Integer = 0
        Dim dblIn As Double = 0.0

        Dim strPath As String = pGetPath2GalratecAppSettingExeRoute()
        Dim strItem As String
        Dim strFile As String = ""
        Dim strUName As String = pIn2String(objF.Tag, False, "", False)
        Dim strFN As String = ""

        Dim sr As StreamReader
        Dim sw As StreamWriter

        ' bolPathExe switches the ini folder from the default settings route to the executable's
        ' folder from pGetPath2Exe.
        If Not bolPathExe Then
            strPath = pGetPath2GalratecAppSettingExeRoute()
        Else
            strPath = pGetPath2Exe()
        End If

        If Not bolFileUserNameAdd Then
        Else
            strFN = "_" & pGetUserName() & "_"
        End If

        pCreatePath(strPath)

        ' The file name is the form name, then the user part, then _frm.ini, with _Tag inserted
        ' before _frm.ini when bolSetTagName is set and Tag is not empty. For form frmMain, user
        ' abc and Tag X this gives frmMain_abc__X_frm.ini; without the user flag it gives
        ' frmMain_X_frm.ini.
        If Not bolSetTagName Then
            strFile = pAdd_PathFile(strPath, objF.Name & strFN & "_frm.ini")
        Else
            If strUName.Length = 0 Then
                strFile = pAdd_PathFile(strPath, objF.Name & strFN & "_frm.ini")
            Else
                strFile = pAdd_PathFile(strPath, objF.Name & strFN & "_" & strUName & "_frm.ini")
            End If

        End If

        'Debug mode
        pbolDebugMode = pGetDebugMode()

        Try
            If bolGet = eGetSave.eGet Then
                ' With no saved file, the defaults the flags ask for are applied and failed is
                ' returned, which tells the caller the form was not restored.
                If File.Exists(strFile) = False Then

                    Try
                        If bolSetFirstFormWH = True Then
                            With objF
                                .Width = Screen.PrimaryScreen.WorkingArea.Width
                                .Height = Screen.PrimaryScreen.WorkingArea.Height
                            End With
                        End If

                        If bolSetTopLeft = True Then
                            With objF
                                ' Centring on the primary working area: a 1920x1040 area and an
                                ' 800x600 form give Left 560 and Top 220.
                                .Left = CInt((Screen.PrimaryScreen.WorkingArea.Width - .Width) / 2)
                                .Top = CInt((Screen.PrimaryScreen.WorkingArea.Height - .Height) / 2)
                            End With
                        Else
                            If bolSetXZero = True Then
                                objF.Left = 0
                            End If
                            If bolSetYZero = True Then
                                objF.Top = 0
                            End If
                        End If
                    Catch ex As Exception

                    End Try


                    objRtn = eRetCode.failed
                Else
                    'Parameter to Screen
                    Try

                        ' The summed working-area widths of all monitors are the limit for a
                        ' stored Left, so a position on a secondary monitor to the right is still
                        ' accepted.
                        For Each objSc In System.Windows.Forms.Screen.AllScreens
                            lngScSize = lngScSize + objSc.WorkingArea.Width
                        Next


                        sr = New StreamReader(strFile, System.Text.Encoding.GetEncoding("Shift-JIS"))

                        ' Each line is split at its first colon, and the key keeps the colon, so
                        ' keys must match the FORM_ strings written in the save branch, including
                        ' FORM_HEITH as spelled there. Lines without a colon are skipped, and the
                        ' loop ends when ReadLine returns Nothing, which also compares equal to an
                        ' empty string.
                        Do
                            strIn = sr.ReadLine
                            If strIn <> "" Then
                                intPos = InStr(strIn, ":")
                                If intPos > 0 Then
                                    strItem = Mid(strIn, 1, intPos)
                                    dblIn = pcNumeric(Mid(strIn, intPos + 1))

                                    Select Case strItem
                                        Case "FORM_WIDTH:"
                                            If bolSetWidthHeight = True Then
                                                ' A stored size is used only when it exceeds half
                                                ' the current one: with the form 800 wide, a stored
                                                ' 350 is ignored and a stored 600 is applied.
                                                If dblIn > (objF.Width \ 2) Then
                                                    objF.Width = CInt(dblIn)
                                                End If
                                            End If

                                        Case "FORM_HEITH:"
                                            If bolSetWidthHeight = True Then
                                                If dblIn > (objF.Height \ 2) Then
                                                    objF.Height = CInt(dblIn)
                                                End If
                                            End If

                                        Case "FORM_TOP:"
                                            If bolSetYZero = True Then
                                                objF.Top = 0
                                            Else
                                                If bolSetTopLeft = True Then
                                                    ' Negative positions are clamped to 0.
                                                    If dblIn < 0 Then dblIn = 0
                                                    objF.Top = CInt(dblIn)
                                                End If
                                            End If

                                        Case "FORM_LEFT:"
                                            If bolSetXZero = True Then
                                                objF.Left = 0
                                            Else
                                                If bolSetTopLeft = True Then
                                                    If dblIn < 0 Then dblIn = 0
                                                    ' Lines are applied in the order the save branch
                                                    ' writes them (width, height, top, left), so this
                                                    ' recentring uses the restored width. With two
                                                    ' 1920-wide screens the limit is 3840, and a stored
                                                    ' 5000 for an 800-wide form becomes 560.
                                                    If dblIn > lngScSize Then
                                                        dblIn = (Screen.PrimaryScreen.WorkingArea.Width - objF.Width) / 2
                                                    End If
                                                    objF.Left = CInt(dblIn)
                                                End If
                                            End If

                                    End Select
                                End If
                            End If
                        Loop Until strIn Is Nothing
                        sr.Close()

                    Catch ex As Exception
                        ' A read error is reported in a message box at the end, yet this branch
                        ' still returns ok.
                        strErrMsg = "ファイルからのデータ取得エラー"
                    End Try

                    objRtn = eRetCode.ok
                End If
            Else
                ' Save deletes the old file first; if it still exists afterwards, the method
                ' returns ok without writing.
                If File.Exists(strFile) = True Then
                    File.Delete(strFile)
                    If File.Exists(strFile) = True Then
                        Return eRetCode.ok
                    End If
                End If

                'Screen Minimum check
                Select Case objF.WindowState
                    ' A minimized form writes nothing; because the old file is already gone, the
                    ' next get finds no file and falls back to the defaults.
                    Case FormWindowState.Minimized


                    Case Else
                        ' The keys written here must stay identical to the reader's cases above;
                        ' changing one means changing both.
                        sw = New StreamWriter(strFile, False, System.Text.Encoding.GetEncoding("Shift-JIS"))

                        Try


                            sw.WriteLine("-------------------")
                            sw.WriteLine("FORM_WIDTH:" & objF.Width.ToString)
                            sw.WriteLine("FORM_HEITH:" & objF.Height.ToString)
                            sw.WriteLine("FORM_TOP:" & objF.Top.ToString)
                            sw.WriteLine("FORM_LEFT:" & objF.Left.ToString)
                            sw.WriteLine("-------------------")
                            sw.Close()

                        Catch exM As MissingMethodException
                            strErrMsg = exM.Message
                        Catch ex As Exception
                            strErrMsg = ex.Message
                        End Try
                End Select


                objRtn = eRetCode.ok
            End If

        Catch ex As Exception

        End Try
        ' strErrMsg is set only by a read failure or a write exception, and either one produces a
        ' single message box.
        If strErrMsg <> "" Then
            strErrMsg = "画面情報読み込み/保存に失敗しました." & vbCrLf & strErrMsg
            MsgBox(strErrMsg, MsgBoxStyle.Critical, "確認")
        End If

        Return objRtn
    End Function
    ''' <summary>
    ''' List Box 内容を File Save/Get
    ''' </summary>
    ''' <param name="bolGetSave"></param>
    ''' <param name="objListBox"></param>
    ''' <param name="strFile"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetSaveLstBox2File(ByVal bolGetSave As eGetSave,
                                        ByVal objListBox As ListBox,
                                        ByVal strFile As String) As eRetCode

        Dim sr As StreamReader
        Dim sw As StreamWriter
        Dim intCt As Integer = 0
        Dim strIn As String = ""

        If bolGetSave = eGetSave.eGet Then
            ' Get clears the box first, so a missing file leaves it empty.
            objListBox.Items.Clear()

            If File.Exists(strFile) = False Then
                GoTo PP_EXIT
            End If

            sr = New StreamReader(strFile, System.Text.Encoding.GetEncoding("Shift-JIS"))

            Try
                Do
                    strIn = sr.ReadLine
                    If strIn <> "" Then
                        ' Lines go through pAddListBoxItem with duplicate checking on, so a line
                        ' repeated in the file appears once; blank lines are skipped.
                        pAddListBoxItem(strIn, objListBox,
                                        True,
                                        False,
                                        True,
                                        False,
                                        False,
                                        False,
                                        True)

                    End If
                Loop Until strIn Is Nothing

                sr.Close()
            Catch ex As Exception
            End Try

PP_EXIT:
            If objListBox.Items.Count > 0 Then
                ' The first item is selected after loading, overriding the selection made while
                ' each line was added.
                objListBox.SelectedIndex = 0
            End If

        Else
            ' Save deletes the old file first and returns failed if it cannot be removed; write
            ' errors after that are swallowed and still return ok.
            If File.Exists(strFile) = True Then
                Try
                    File.Delete(strFile)
                Catch ex As Exception

                End Try
                If File.Exists(strFile) = True Then
                    Return eRetCode.failed
                End If
            End If
            sw = New StreamWriter(strFile, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try

                For intCt = 0 To objListBox.Items.Count - 1
                    sw.WriteLine(objListBox.Items(intCt).ToString)
                Next
                sw.Close()
            Catch ex As Exception

            End Try
        End If
        Return eRetCode.ok

    End Function
    ''' <summary>
    ''' Check To AutoStart By REG
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pChkRegKey2AutoStart() As eRetCode
        Dim objKY As RegistryKey
        Dim strCheck As String
        Dim objRtn As eRetCode = eRetCode.ok

        ' Auto-start is a value named after Application.ProductName under the current user's Run
        ' key, holding the executable path; the three registry helpers here share that name.
        objKY = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)      'キーを開く
        Try
            ' A missing or empty value, or any exception while reading, returns failed.
            strCheck = pIn2String(objKY.GetValue(Application.ProductName), False, "", False)
            If strCheck.Length = 0 Then
                objRtn = eRetCode.failed
            End If
        Catch ex As Exception
            objRtn = eRetCode.failed
        End Try
        objKY.Close()                                                   'キーを閉じる

        Return objRtn
    End Function
    ''' <summary>
    ''' Set To AutoStart By REG
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pREGSet2AutoRun() As eRetCode
        Dim objKY As RegistryKey
        Dim strPath As String
        Dim objRtn As eRetCode = eRetCode.ok
        Dim strMsg As String

        objKY = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)      'キーを開く
        Try
            strPath = Application.ExecutablePath
            ' SetValue overwrites an existing entry, so calling this again refreshes the stored
            ' path, for example after the executable has moved.
            objKY.SetValue(Application.ProductName, strPath)
        Catch ex As Exception
            objRtn = eRetCode.failed
            strMsg = "レジスト登録エラーがありました."
            strMsg = strMsg & vbCrLf & ex.Message
            strMsg = strMsg & "のエラーがありました."
            MsgBox(strMsg, MsgBoxStyle.Critical, "確認")
        End Try
        objKY.Close()                                                   'キーを閉じる

        Return objRtn
    End Function

    ''' <summary>
    ''' 自動起動レジストリを削除する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pREGDel2AutoRun() As eRetCode
        Dim objKY As RegistryKey
        Dim objRtn As eRetCode = eRetCode.ok
        Dim strMsg As String

        objKY = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)      'キーを開く
        Try
            ' DeleteValue without a second argument throws when the value does not exist, so
            ' removing a registration that is absent shows the error box and returns failed.
            objKY.DeleteValue(Application.ProductName)
        Catch ex As Exception
            objRtn = eRetCode.failed
            strMsg = "レジスト解除エラーがありました."
            strMsg = strMsg & vbCrLf & ex.Message
            strMsg = strMsg & "のエラーがありました."
            MsgBox(strMsg, MsgBoxStyle.Critical, "確認")
        End Try
        objKY.Close()                                                   'キーを閉じる

        Return objRtn
    End Function

    ''' <summary>
    ''' スクリーンサイズを取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetScreenWidth() As Integer
        Dim lngws As Integer
        Try
            ' Working area of the primary monitor only, excluding the taskbar; 0 signals a
            ' failure.
            lngws = Screen.PrimaryScreen.WorkingArea.Width      '画面サイズ
        Catch ex As Exception
            lngws = 0
        End Try

        Return lngws
    End Function
    ''' <summary>
    ''' スクリーン高さを取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetScreenHeight() As Integer
        Dim lngws As Integer
        Try
            ' Working-area height of the primary monitor, with 0 on failure, matching
            ' pGetScreenWidth.
            lngws = Screen.PrimaryScreen.WorkingArea.Height     '画面サイズ
        Catch ex As Exception
            lngws = 0
        End Try

        Return lngws
    End Function

    ''' <summary>
    ''' formのcontrol textクリアー
    ''' </summary>
    ''' <param name="objF"></param>
    ''' <remarks></remarks>
    Public Sub pFormClearControlText(ByVal objF As Form)
        Dim cnt As Control = Nothing

        Try
            For Each cnt In objF.Controls
                ' Type names are matched exactly and only direct children of the form are visited,
                ' so text boxes inside panels or group boxes, or of derived classes, keep their
                ' text.
                Select Case cnt.GetType.Name
                    Case "TextBox"
                        cnt.Text = ""

                End Select
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' カーソル位置MSG box 表示
    ''' </summary>
    ''' <param name="strMsg"></param>
    ''' <param name="intBt"></param>
    ''' <param name="strTitle"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pMsgBoxXy(ByVal strMsg As String, ByVal intBt As Integer, ByVal strTitle As String) As Integer
        Dim lngRtn As Long = 0                                              '戻り値格納場所
        Dim pointCursor As pinfPOINTAPI                                     'マウスポインタ情報格納場所
        Dim pointCursorX As Long = 0                                        'マウスポインタ情報格納場所
        Dim pointCursorY As Long = 0                                        'マウスポインタ情報格納場所
        Dim hWndParent As Long = 0                                          'フォームアドレス格納場所

        ' Example on a 1920x1080 primary screen with the cursor at (1000, 300). X becomes 15000,
        ' which is over 960, and 15000 + 1867.5 is over 1920, so mlngX = 15000 - 3735 = 11265. Y
        ' becomes 4500, over 540, and 4500 + 1375.5 is over 1080, so mlngY = 4500 - 1768.5,
        ' rounded by CLng to 2732. Dividing both by 15 gives 751 and 182.
        lngRtn = GetCursorPos(pointCursor)                                  'マウス位置取得API
        pointCursorX = pointCursor.x * 15
        pointCursorY = pointCursor.y * 15

        'X軸がスクリーンの中間点より右側にある場合
        If pointCursorX > Screen.PrimaryScreen.Bounds.Width / 2 Then
            'フォームの幅がスクリーントップから1867.5pt(125,0mm)を加算した値がスクリーンの幅より大きい場合は座標を調整する
            If pointCursorX + 1867.5 > Screen.PrimaryScreen.Bounds.Width Then
                mlngX = CLng(pointCursorX - 3735)
            Else
                mlngX = CLng(pointCursorX - 1867.5)
            End If
        Else
            '座標をスクリーントップから1867.5pt(125,0mm)上の座標に調整する
            mlngX = CLng(pointCursorX - 1867.5)
        End If
        'もし座標調整の結果、Xがゼロ以下になった場合はゼロに調整する
        If mlngX < 0 Then
            mlngX = 0
        End If

        'Y軸がスクリーンの中間点より下側にある場合
        If pointCursorY > Screen.PrimaryScreen.Bounds.Height / 2 Then
            'フォームの高さがスクリーントップから1375.5pt(92,1mm)を加算した値がスクリーンの高さより大きい場合は座標を調整する
            If pointCursorY + 1375.5 > Screen.PrimaryScreen.Bounds.Height Then
                mlngY = CLng(pointCursorY - 1768.5)
            Else
                mlngY = CLng(pointCursorY - 1375.5)
            End If
        Else
            '座標をスクリーントップから1768.5pt上の座標に調整する
            mlngY = CLng(pointCursorY - 1768.5)
        End If
        'もし座標調整の結果、Yがゼロ以下になった場合はゼロに調整する
        If mlngY < 0 Then
            mlngY = 0
        End If
        'MsgBoxのための値に変換
        mlngX = CLng(mlngX / 15)
        mlngY = CLng(mlngY / 15)

        ' The box is shown through MsgBox with intBt cast to MsgBoxStyle, and the clicked button
        ' is returned as an Integer; mlngX and mlngY are left for the hook procedure to read.
        Return CInt(MsgBox(strMsg, CType(intBt, MsgBoxStyle), strTitle))
    End Function

    ''' <summary>
    ''' MsgBoxAtXyEq00用のCBTフック関数
    ''' </summary>
    ''' <param name="nCode"></param>
    ''' <param name="wParam"></param>
    ''' <param name="lParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MsgboxAtXyEq00CBTHookProc(ByVal nCode As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        ' Acts only on hook code 5. It moves the window whose handle arrives in wParam to (mlngX,
        ' mlngY) with SetWindowPos, then removes the hook so later windows are left alone. Every
        ' call returns 0.
        Select Case nCode
            Case 5
                Dim lngRtn As Long = SetWindowPos(wParam, 0, CInt(mlngX), CInt(mlngY), 0, 0, 5) 'SetWindowPosでMessageBoxの位置を移動
                lngRtn = UnhookWindowsHookEx(CInt(mlngHandleToHookProc))    'フックを解除
        End Select

        Return 0
    End Function

    ''' <summary>
    ''' Codeと整合の設定をComboboxに適用する
    ''' </summary>
    ''' <param name="strCode"></param>
    ''' <param name="objCmb"></param>
    ''' <param name="strSeparator"></param>
    ''' <remarks></remarks>
    Public Sub pSelectCodeNumToComboBox(ByVal strCode As String,
                                        ByVal objCmb As ComboBox,
                                        ByVal strSeparator As String)

        Dim intCnt As Integer = 0
        ' The code is converted once with pIn2Number. Each item of the form code, separator, text
        ' has its trimmed code part converted the same way, so the comparison is numeric.
        Dim intNumBase As Integer = CInt(pIn2Number(strCode))
        Dim strSplit() As String = Nothing

        Try
            For intCnt = 0 To objCmb.Items.Count - 1
                strSplit = Split(CStr(objCmb.Items(intCnt)), strSeparator)

                ' Items that do not split into exactly two parts are skipped: with ":" as
                ' separator, "10 : Red" is checked but "10 : Red : Dark" is not.
                If strSplit.Length <> 2 Then
                    Continue For
                End If

                ' The first match is selected; no match leaves the selection unchanged.
                If intNumBase = pIn2Number(strSplit(0).Trim) Then
                    objCmb.SelectedIndex = intCnt
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Codeと整合の設定をListBoxに適用する
    ''' </summary>
    ''' <param name="strCode"></param>
    ''' <param name="objLst"></param>
    ''' <param name="strSeparator"></param>
    ''' <remarks></remarks>
    Public Sub pSelectCodeNumToListBox(ByVal strCode As String,
                                       ByVal objLst As ListBox,
                                       ByVal strSeparator As String)
        Dim intCnt As Integer = 0
        ' Same numeric rule as pSelectCodeNumToComboBox, applied to a ListBox.
        Dim intNumBase As Integer = CInt(pIn2Number(strCode))
        Dim strSplit() As String = Nothing

        Try
            For intCnt = 0 To objLst.Items.Count - 1
                strSplit = Split(CStr(objLst.Items(intCnt)), strSeparator)

                If strSplit.Length <> 2 Then
                    Continue For
                End If

                If intNumBase = pIn2Number(strSplit(0).Trim) Then
                    objLst.SelectedIndex = intCnt
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Codeと整合の設定をComboboxに適用する
    ''' </summary>
    ''' <param name="strCode"></param>
    ''' <param name="objCmb"></param>
    ''' <param name="strSeparator"></param>
    ''' <remarks></remarks>
    Public Sub pSelectCodeStrToComboBox(ByVal strCode As String,
                                        ByVal objCmb As ComboBox,
                                        ByVal strSeparator As String)

        Dim intCnt As Integer = 0
        Dim strSplit() As String = Nothing

        Try
            For intCnt = 0 To objCmb.Items.Count - 1
                strSplit = Split(CStr(objCmb.Items(intCnt)), strSeparator)

                If strSplit.Length <> 2 Then
                    Continue For
                End If

                ' Text comparison where only the item's code part is trimmed, so strCode must come
                ' without surrounding spaces and with matching case; " 10" never matches.
                If strCode = strSplit(0).Trim Then
                    objCmb.SelectedIndex = intCnt
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Codeと整合の設定をListBoxに適用する
    ''' </summary>
    ''' <param name="strCode"></param>
    ''' <param name="objLst"></param>
    ''' <param name="strSeparator"></param>
    ''' <remarks></remarks>
    Public Sub pSelectCodeStrToListBox(ByVal strCode As String,
                                       ByVal objLst As ListBox,
                                       ByVal strSeparator As String)
        Dim intCnt As Integer = 0
        Dim strSplit() As String = Nothing

        Try
            For intCnt = 0 To objLst.Items.Count - 1
                strSplit = Split(CStr(objLst.Items(intCnt)), strSeparator)

                If strSplit.Length <> 2 Then
                    Continue For
                End If

                ' Same text rule as pSelectCodeStrToComboBox: exact, case-sensitive and untrimmed
                ' on the strCode side.
                If strCode = strSplit(0).Trim Then
                    objLst.SelectedIndex = intCnt
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' FontをComboboxに設定する
    ''' </summary>
    ''' <param name="objCmb"></param>
    ''' <remarks></remarks>
    Public Sub pSetFontName2CombBox(ByVal objCmb As ComboBox)
        ' Lists every installed font family by name, replacing the combo box's previous items.
        Dim fontName As Drawing.Text.InstalledFontCollection = New Drawing.Text.InstalledFontCollection()

        ' インストールされているフォントの名前をすべて取得する () 
        Dim fontFamilies() As Drawing.FontFamily = fontName.Families()

        objCmb.Items.Clear()

        '取得したフォント名すべてをコンボボックスへ表示する ()
        For Each f As Drawing.FontFamily In fontFamilies
            objCmb.Items.Add(f.Name)
        Next
    End Sub

    ''' <summary>
    ''' MessageLabel 制御
    ''' </summary>
    ''' <param name="objF"></param>
    ''' <param name="objlbl"></param>
    ''' <param name="bolVisible"></param>
    ''' <param name="strMsg"></param>
    ''' <param name="intNum"></param>
    ''' <remarks></remarks>
    Public Sub pShowMessageLabel(ByVal objF As Form,
                                 ByVal objlbl As Label,
                                 ByVal bolVisible As Boolean,
                                 Optional ByVal strMsg As String = "",
                                 Optional ByVal intNum As Integer = 3)
        Dim intWkHeight As Integer = 0

        If bolVisible = True Then
            If intNum < 0 Then
                intNum = 3
            End If
            With objlbl
                ' The label is centred horizontally, with its centre placed at 1/intNum of the
                ' form height: a 900x600 form and a 300x60 label with intNum 3 give Left 300 and
                ' Top 170.
                .Left = CInt((objF.Width / 2) - (.Width / 2))
                .Top = CInt((objF.Height / intNum) - (.Height / 2))

                .BringToFront()

                ' An empty strMsg keeps the label's current text.
                If strMsg <> "" Then
                    .Text = strMsg
                End If

            End With
        Else
        End If

        ' Showing and hiding both switch the wait cursor to match, so the label and the wait
        ' cursor appear and disappear together; hiding skips all positioning.
        pMouseCursorWait(bolVisible)

        objlbl.Visible = bolVisible

        pDoevents()

    End Sub

    ''' <summary>
    ''' Stop Button 制御
    ''' </summary>
    ''' <param name="objF"></param>
    ''' <param name="objCmd"></param>
    ''' <param name="objLbl"></param>
    ''' <param name="bolVisible"></param>
    ''' <remarks></remarks>
    Public Sub pShowSoptBotton(ByVal objF As Form,
                               ByVal objCmd As Button,
                               ByVal objLbl As Label,
                               ByVal bolVisible As Boolean)
        If bolVisible = True Then
            With objCmd
                .Left = CInt((objF.Width / 2) - (.Width / 2))
                ' The button is centred like the label and placed half a label height below it: a
                ' label with Top 170 and Height 60 gives the button Top 260.
                .Top = CInt(objLbl.Top + objLbl.Height + (objLbl.Height / 2))
                .Enabled = True
                .BringToFront()
            End With
        Else
        End If

        objCmd.Visible = bolVisible

        pDoevents()

    End Sub

    ''' <summary>
    ''' Moust Cursor Erea Wait Setting
    ''' </summary>
    ''' <param name="bolTrue"></param>
    ''' <remarks></remarks>
    Public Sub pMouseCursorWait(ByVal bolTrue As Boolean)
        ' Sets both the current cursor and Application.UseWaitCursor, so the wait cursor shows
        ' over every open form until a call with False.
        If bolTrue = True Then
            Cursor.Current = Cursors.WaitCursor
            Application.UseWaitCursor = True
        Else
            Cursor.Current = Cursors.Default
            Application.UseWaitCursor = False
        End If

        pDoevents()

    End Sub

    ''' <summary>
    ''' ControlのRedraw Off
    ''' </summary>
    ''' <param name="objCnt"></param>
    ''' <remarks></remarks>
    Public Sub pControlRedrawOff(ByVal objCnt As Control)
        Try
            ' A control without a window handle gets no message. The message goes to the default
            ' window procedure rather than through the control's own WndProc.
            If objCnt.IsHandleCreated Then
                ' Must be paired with pControlRedrawOn, or the control stays unpainted.
                Dim m As Message = Message.Create(objCnt.Handle, WM_SETREDRAW, IntPtr.Zero, IntPtr.Zero)
                Dim W As NativeWindow = NativeWindow.FromHandle(objCnt.Handle)
                W.DefWndProc(m)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Controlから取得したColorをCLong Numに置き換える s
    ''' </summary>
    ''' <param name="objColor"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pConvertColor2Num(ByVal objColor As Color) As Long
        Dim lngR As Integer = 0
        Dim lngG As Integer = 0
        Dim lngB As Integer = 0

        lngR = objColor.R
        lngG = objColor.G
        lngB = objColor.B
        ' RGB packs the channels as R + G*256 + B*65536 and drops alpha: Color (255, 128, 0) gives
        ' 255 + 32768 = 33023.
        Return RGB(lngR, lngG, lngB)
    End Function

    ''' <summary>
    ''' ControlのRedraw ON
    ''' </summary>
    ''' <param name="objCnt"></param>
    ''' <remarks></remarks>
    Public Sub pControlRedrawOn(ByVal objCnt As Control)
        Try
            If objCnt.IsHandleCreated Then
                Dim m As Message = Message.Create(objCnt.Handle, WM_SETREDRAW, New IntPtr(1), IntPtr.Zero)
                Dim W As NativeWindow = NativeWindow.FromHandle(objCnt.Handle)
                W.DefWndProc(m)
                ' Turning redraw back on does not repaint by itself, so the control is invalidated
                ' and refreshed to show changes made while painting was off.
                objCnt.Invalidate()
                objCnt.Refresh()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' "0.#" shows at most one decimal digit and drops a zero fraction: 2.46 appears as 2.5 and 3.0
    ''' as 3.
    ''' </summary>
    Public pDATAGRIDVIEW_FORMAT_NUMBER As Object = "0.#"
    Public pDATAGRIDVIEW_DATE As Object = "yyyy/MM/dd HH:mm:ss"

    ''' <summary>
    ''' GridView サイズ自動調整
    ''' </summary>
    ''' <param name="objGrid"></param>
    ''' <param name="bolFit"></param>
    ''' <remarks></remarks>
    Public Sub pDataGridViewAutoFit(ByVal objGrid As DataGridView,
                                    ByVal bolFit As Boolean)
        ' True sizes columns to their header text and rows to their cells; False turns automatic
        ' sizing off and enables manual resizing of the header row and column.
        If bolFit Then
            objGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.ColumnHeader
            objGrid.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
            objGrid.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToFirstHeader
            objGrid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Else
            objGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            objGrid.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            objGrid.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.EnableResizing
            objGrid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        End If
    End Sub

    ''' <summary>
    ''' アドミニモードに遷移する キックの仕方にも選択性 
    ''' To Url 
    ''' https://stackoverflow.com/questions/25387234/run-vs2013-with-administrator-from-command-prompt
    ''' </summary>
    ''' <param name="strFileName">実行するファイル、通常は.exe</param>
    ''' <param name="strArguments">コマンドライン引数</param>
    ''' <param name="strParentForm">親Form</param>
    ''' <param name="bolWaitExit">WaitForExit</param>
    ''' <returns></returns>
    Public Function pExecuteElevated(ByVal strFileName As String,
                                     ByVal strArguments As String,
                                     ByVal strParentForm As Form,
                                     ByVal bolWaitExit As Boolean) As Boolean
        ' A missing file throws FileNotFoundException before any process is started, and this
        ' method does not catch it.
        If Not File.Exists(strFileName) Then
            Throw New FileNotFoundException()
        End If
        '管理者権限で実行する
        Dim pi As New ProcessStartInfo()
        ' The runas verb only takes effect with UseShellExecute True, and it shows the elevation
        ' prompt before starting the program.
        pi.UseShellExecute = True
        pi.FileName = strFileName
        pi.Verb = "runas"
        pi.Arguments = strArguments
        ' With a parent form, a failure to start shows the system error dialog owned by that form.
        If strParentForm IsNot Nothing Then
            pi.ErrorDialog = True
            pi.ErrorDialogParentHandle = strParentForm.Handle
        End If
        ' A Win32Exception, for instance when the elevation prompt is declined, returns False.
        ' With bolWaitExit the call blocks until the started process exits.
        Try
            Dim cp As Process = Process.Start(pi)
            If bolWaitExit Then
                Call cp.WaitForExit()
            End If
        Catch ex As Win32Exception
            Return False
        End Try

        Return True
    End Function

End Module
