' Provides shared helpers for a Windows Forms program: string slicing and padding by characters or
' bytes, tolerant conversion of loosely typed values to text, numbers, booleans and dates, quoting
' of values for SQL text, SMTP mail, process launching and waiting, OS and power queries, shutdown
' and reboot, text-encoding guessing, and timestamped log files. Most conversions build on
' pIn2String, IsNull, pIn2Number and LenB, so a change to how those treat Nothing, blanks or
' trimming also reaches the date, quoting and padding helpers. Failures are mostly absorbed and
' reported as an eRetCode, an empty string, zero or a preset default rather than as an exception.
' pInDateNum2Date overwrites the module-wide pRetVal. pOSReboot calls pAdjustToken before
' ExitWindowsEx so the process holds the shutdown privilege.
Option Strict Off
Option Explicit On


Module basComm
    ''' <summary>
    ''' Module-wide result slot. pInDateNum2Date overwrites it with the outcome of pChkDateYMDNum,
    ''' so a caller that reads it must do so before another date conversion runs.
    ''' </summary>
    Public pRetVal As eRetCode
    Public pRetMsgBox As MsgBoxResult = MsgBoxResult.No

    ''' <summary>
    ''' Both paths are taken from basFile once, when this module's fields are first initialised, and
    ''' are kept as plain strings. Later changes to what basFile reports do not reach them.
    ''' </summary>
    Public pPath2NasubyAppSettingDataRoute As String = basFile.pGetPath2GalratecAppSettingExeRoute
    Public pPath2NasubyComm As String = basFile.pGetPath2Galratec + "\aldafenComm"

    '★ADOコネクション取得のための構造体
    Structure pinfDbSetting
        ''' <summary>
        ''' Connection settings carried together: host, port, credentials, database name and a
        ''' timeout in seconds, plus flags for connection state and a slot for the last error text.
        ''' </summary>
        Dim strHostName As String
        Dim lngPort As Long
        Dim strUserName As String
        Dim strPassword As String
        Dim strDBname As String
        Dim intTimeOutSecond As Integer
        Dim bolConnectDb As Boolean
        Dim bolConnectDbTest As Boolean
        Dim strMsgErr As String
    End Structure
    ''' <summary>
    ''' DEBUGモードか否かを記録している論理値
    ''' 詳しくは pGetDebugMode() で取得
    ''' Debugモード: True
    ''' </summary>
    ''' <remarks></remarks>
    Public pbolDebugMode As Boolean = False

    ''' <summary>
    ''' Zero-padding patterns for Format and ToString; 42 formatted with pFORMAT_NUM5 gives 00042.
    ''' </summary>
    Public pFORMAT_NUM5 As String = "00000"
    Public pFORMAT_NUM6 As String = "000000"
    Public pFORMAT_NUM7 As String = "0000000"
    ''' <summary>
    ''' Marks shown for on, checked, off, OK and NG states. The off mark is empty, so an unset cell
    ''' shows nothing.
    ''' </summary>
    Public pMSG_MARK_ON As String = "○"
    Public pMSG_MARK_CHECK As String = "✓"
    Public pMSG_MARK_OFF As String = ""
    Public pMSG_MARK_OK As String = "○"
    Public pMSG_MARK_NG As String = "×"

    Public pMSG_DATA_NON As String = "-"


    ''' <summary>
    ''' Values stored in delete and invalid flag columns: 1 means set and 0 means clear.
    ''' </summary>
    Public pINT_DELETE_ON As Integer = 1
    Public pINT_DELETE_OFF As Integer = 0
    Public pINT_INVALID_ON As Integer = 1
    Public pINT_INVALID_OFF As Integer = 0
    ''' <summary>
    ''' The slash patterns are for display and SQL text. The digit-only patterns give sortable keys
    ''' such as 20161231 and 20161231235959.
    ''' </summary>
    Public pFORMAT_DATE_YMD As String = "yyyy/MM/dd"
    Public pFORMAT_DATE_YMDTIME As String = "yyyy/MM/dd HH:mm:ss"
    Public pFORMAT_DATE_YMD_NUM As String = "yyyyMMdd"
    Public pFORMAT_DATE_YMDTIME_NUM As String = "yyyyMMddHHmmss"

    ''' <summary>
    ''' Encoding names in the form accepted by System.Text.Encoding.GetEncoding.
    ''' </summary>
    Public pENCOD_S_SJIS As String = "shift_jis"
    Public pENCOD_EUC As String = "euc-jp"
    Public pENCOD_UTF7 As String = "utf-7"
    Public pENCOD_UTF8 As String = "utf-8"
    Public pENCOD_UTF16 As String = "utf-16"

    ''' <summary>
    ''' Mail settings and results, passed ByRef to the send functions. Those functions write ErrMsg
    ''' and may append a footer to Body. intTimeOut is in milliseconds. In pSendMail, a zero timeout
    ''' or port leaves the SmtpClient default in place.
    ''' </summary>
    Structure pinfMail
        Public POP3Server As String
        Public SMTPServer As String
        Public Mailfrom As String
        Public Mailto As String
        Public Subject As String
        Public Body As String
        Public File As String
        Public intTimeOut As Integer
        Public ErrMsg As String
        Public bolInfErr As Boolean
        Public bolSendAll As Boolean
        Public bolSendOK As Boolean
        Public tempFileSMTPSetting As String
        Public tempFileMailList As String
        Public POP3User As String
        Public POP3Pass As String
        Public POP3Port As Integer
        Public bolPOP3SSL As Boolean
        Public SMTPUser As String
        Public SMTPPass As String
        Public bolSMTPSSL As Boolean
        Public SMTPPort As Long
    End Structure


    ''' <summary>
    ''' エラー値の通知　正常、エラー、その他
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum eRetCode
        ''' <summary>
        ''' ok is 0 and failed is -1, so callers comparing raw numbers must not read a negative
        ''' value as a count. other (2) marks a result that is neither.
        ''' </summary>
        ok = 0
        failed = -1
        other = 2
    End Enum

    ''' <summary>
    ''' 着色データ型
    ''' </summary>
    Structure pinfExecutePos
        ''' <summary>
        ''' ウィンドウの座標を記録しているX
        ''' </summary>
        Public x As Integer
        ''' <summary>
        ''' ウィンドウの座標を記録しているY
        ''' </summary>
        Public y As Integer

        ''' <summary>
        ''' ウィンドウの幅
        ''' </summary>
        Public h As Integer

        ''' <summary>
        ''' ウィンドウの高さ
        ''' </summary>
        Public w As Integer

        ''' <summary>
        ''' データが設定されている場合: True が入ります.
        ''' </summary>
        Public bolSet As Boolean
    End Structure

    ' -----------------------------------------------------------------------
    ' Title  : アクセス権の動的取得
    ' Date   : 2015/12/01
    ' ----------------------------------------------------------------------

    ' ハンドル確保
    Private Declare Function GetCurrentProcess Lib "kernel32.dll" () As IntPtr

    ' プロセストークンの取得
    Private Declare Function OpenProcessToken Lib "advapi32.dll" (
        ByVal ProcessHandle As IntPtr,
        ByVal DesiredAccess As Integer,
        ByRef TokenHandle As IntPtr) As Boolean

    ' ハンドル開放
    Private Declare Function CloseHandle Lib "kernel32.dll" (
        ByVal hHandle As IntPtr) As Boolean

    ' システム権限LUIDの取得
    Private Declare Auto Function LookupPrivilegeValue Lib "advapi32.dll" (
         ByVal lpSystemName As String,
         ByVal lpName As String,
         ByRef lpLuid As Long) As Boolean

    ' トークン権限の調整
    Private Declare Function AdjustTokenPrivileges Lib "advapi32.dll" (
        ByVal TokenHandle As IntPtr,
        ByVal DisableAllPrivileges As Boolean,
        ByRef NewState As TOKEN_PRIVILEGES,
        ByVal BufferLength As Integer,
        ByVal PreviousState As IntPtr,
        ByVal ReturnLength As IntPtr) As Boolean

    ' 待機
    Private Declare Sub Sleep Lib "kernel32.dll" (ByVal dwMilliseconds As Integer)

    ' ウィンドウの移動
    Private Declare Function MoveWindow Lib "user32" (
        ByVal hwnd As IntPtr,
        ByVal x As Integer,
        ByVal y As Integer,
        ByVal nWidth As Integer,
        ByVal nHeight As Integer,
        ByVal bRepaint As Integer) As Integer

    ''' <summary>
    ''' Pack 1 places the count, the 8-byte LUID and the attributes back to back in 16 bytes. That
    ''' is the shape of a token-privileges block holding exactly one privilege entry, so
    ''' PrivilegeCount must stay 1 to match.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Pack:=1)>
    Private Structure TOKEN_PRIVILEGES
        Dim PrivilegeCount As Integer
        ''' <summary>
        ''' The LUID is handled as one 64-bit value, filled in by LookupPrivilegeValue.
        ''' </summary>
        Dim Luid As Long
        Dim Attributes As Integer
    End Structure

    ''' <summary>
    ''' Standard token access and privilege attribute flags. pAdjustToken opens the token with
    ''' TOKEN_QUERY Or TOKEN_ADJUST_PRIVILEGES and marks the shutdown privilege
    ''' SE_PRIVILEGE_ENABLED.
    ''' </summary>
    Const SE_PRIVILEGE_DISABLED As Integer = &H0        ' 無効
    Const SE_PRIVILEGE_ENABLED As Integer = &H2         ' 有効
    Const TOKEN_ADJUST_PRIVILEGES As Integer = &H20     ' 調整を適用する権限
    Const TOKEN_QUERY As Integer = &H8                  ' query アクセストークン

    ' SE_SHUTDOWN_NAME    シャットダウン特権必要
    Const SE_SHUTDOWN_NAME As String = "SeShutdownPrivilege"

    ''' <summary>
    ''' 特定の権限の追加 V2016.11.09
    ''' </summary>
    ''' <remarks>システム再起動とか必要なんでしょうな。pOSReboot()を実行しないと終了した時に再起動されない</remarks>
    Public Sub pAdjustToken()

        ' NTベースＯＳかどうか
        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then
            ' Token privileges exist only on NT-based Windows. On other platforms the routine
            ' returns without changing anything.
            Return
        End If

        ' アクセス権に必要なデータを格納する構造体変数
        Dim TokenHandle As IntPtr
        ' One privilege record is filled in below. TokenHandle first receives the pseudo handle of
        ' the current process. OpenProcessToken then overwrites it with the token handle, and that
        ' token handle is what CloseHandle releases at the end.
        Dim OSControl As TOKEN_PRIVILEGES

        '================
        ' アクセス権設定
        '================

        ' ハンドル確保
        TokenHandle = GetCurrentProcess()

        ' プロセストークンの取得
        OpenProcessToken(
            TokenHandle,
            TOKEN_QUERY Or TOKEN_ADJUST_PRIVILEGES,
            TokenHandle)

        ' システム権限LUIDの取得
        OSControl = New TOKEN_PRIVILEGES
        ' SE_PRIVILEGE_ENABLED asks AdjustTokenPrivileges to switch the privilege on rather than
        ' leave it disabled.
        OSControl.Attributes = SE_PRIVILEGE_ENABLED

        'システムシャットダウンの場合
        OSControl.PrivilegeCount = 1
        ' Resolves the shutdown privilege name on the local system (Nothing as the system name)
        ' into the LUID that AdjustTokenPrivileges needs. The adjust call then passes a zero
        ' buffer length and null pointers, so the previous privilege state is not requested back.
        LookupPrivilegeValue(Nothing, SE_SHUTDOWN_NAME, OSControl.Luid)

        ' トークン権限の調整
        AdjustTokenPrivileges(
            TokenHandle,
            False,
            OSControl,
            0,
            System.IntPtr.Zero,
            System.IntPtr.Zero)

        ' ハンドル開放
        CloseHandle(TokenHandle)

    End Sub

    ''' <summary>
    ''' rShout makes pGetOSVersionEX return its shortened uppercase form. rNormal leaves the full
    ''' Environment version string.
    ''' </summary>
    Public Enum eOsVerReturn
        rNormal = 0
        rShout = 1
    End Enum


#Region "文字列、文字列処理"

    ''' <summary>
    ''' Leftと同等　文字間隔がサジ加減バージョン 2014年8月9日
    ''' </summary>
    ''' <param name="stTarget"></param>
    ''' <param name="iLength"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pLeft(ByVal stTarget As String, ByVal iLength As Integer) As String
        ' Returns the whole string when iLength exceeds its length: pLeft("abc", 5) gives "abc"
        ' and pLeft("abcdef", 2) gives "ab". A negative iLength makes Substring throw.
        If iLength > stTarget.Length Then
            Return stTarget
        Else
            Return stTarget.Substring(0, iLength)
        End If
    End Function

    ''' <summary>
    ''' Midと同等　文字間隔がサジ加減バージョン
    ''' </summary>
    ''' <param name="stTarget"></param>
    ''' <param name="iStart"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pMid(ByVal stTarget As String, ByVal iStart As Integer) As String
        ' iStart is 1-based like VB Mid, so pMid("abcdef", 3) gives "cdef". A start past the end
        ' yields an empty string, and a start below 1 makes Substring throw.
        If iStart > stTarget.Length Then
            Return String.Empty
        Else
            Return stTarget.Substring(iStart - 1)
        End If
    End Function

    ''' <summary>
    ''' Midと同等　文字間隔がサジ加減バージョン
    ''' </summary>
    ''' <param name="stTarget"></param>
    ''' <param name="iStart"></param>
    ''' <param name="iLength"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pMid(ByVal stTarget As String, ByVal iStart As Integer, ByVal iLength As Integer) As String
        ' A start past the end gives an empty string. A length running beyond the end is cut to
        ' the remainder, so pMid("abcdef", 3, 10) gives "cdef", while pMid("abcdef", 2, 3) gives
        ' "bcd".
        If iStart > stTarget.Length Then
            Return String.Empty
        ElseIf (iStart + iLength - 1) > stTarget.Length Then
            Return stTarget.Substring(iStart - 1)
        Else : Return stTarget.Substring(iStart - 1, iLength)
        End If
    End Function


    ''' <summary>
    ''' Rightと同等　文字間隔がサジ加減バージョン
    ''' </summary>
    ''' <param name="stTarget"></param>
    ''' <param name="iLength"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pRight(ByVal stTarget As String, ByVal iLength As Integer) As String
        ' Counts characters from the end: pRight("abcdef", 2) gives "ef". A length larger than the
        ' string returns it whole.
        If iLength > stTarget.Length Then
            Return stTarget
        Else
            Return stTarget.Substring(stTarget.Length - iLength)
        End If
    End Function

    ''' <summary>
    ''' 文字、数字、日付型を、数値として返す
    ''' </summary>
    ''' <param name="varIn"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pcNumeric(ByVal varIn) As Double
        ' Zero is the answer for Nothing, an empty text, or anything IsNumeric rejects, so a real
        ' 0 and bad input look the same to the caller. The Try covers a value that passes
        ' IsNumeric yet fails CDbl, which also falls back to 0.
        pcNumeric = 0
        If IsNothing(varIn) Then
        ElseIf varIn.ToString = "" Then
        ElseIf IsNumeric(varIn) = False Then
        Else
            Try
                pcNumeric = CDbl(varIn)
            Catch ex As Exception
                pcNumeric = 0
            End Try
        End If
    End Function

    ''' <summary>
    ''' 引数の値が日付として適切かを評価
    ''' </summary>
    ''' <param name="varIn">評価する値</param>
    ''' <param name="bolSpaceIsTrue">値が Nothing やSpaceだった場合に True/False どちらを返すか</param>
    ''' <returns>日付として問題ない場合: True 日付として適さないデータ True/False どちらを返すかは引数 boSpaceIsTrue による</returns>
    ''' <remarks></remarks>
    Public Function pIsDate(ByVal varIn As Object, Optional ByVal bolSpaceIsTrue As Boolean = True) As Boolean
        ' Decides by first stripping every slash. When nothing is left, as for Nothing, "" or
        ' "//", the answer is bolSpaceIsTrue. Otherwise the original text, slashes included, goes
        ' to IsDate.
        Dim bolValue As Boolean = False
        Dim stDate As String
        Dim stReplaceFrom As String
        Dim stDateWork As String
        '-- 文字列取得　スペース、Nothingチェック
        stDate = pIn2String(varIn)
        stReplaceFrom = "/"
        stDateWork = pIn2String(Replace(stDate, stReplaceFrom, ""))
        If stDateWork.Length = 0 Then
            If bolSpaceIsTrue Then
                bolValue = True
            Else
            End If
        Else
            If IsDate(stDate) Then
                bolValue = True
            Else
            End If
        End If

        '-- 戻り
        Return bolValue
    End Function

    ''' <summary>
    ''' Tests only whether CDbl succeeds, without an IsNumeric check. Nothing and an empty text are
    ''' False, and any value CDbl can convert is True.
    ''' </summary>
    Public Function pIsNumeric(ByVal varIn) As Boolean
        pIsNumeric = True
        Dim dblWork As Double = 0
        If IsNothing(varIn) Then
            pIsNumeric = False
        ElseIf varIn.ToString = "" Then
            pIsNumeric = False
        Else
            Try
                dblWork = CDbl(varIn)
            Catch ex As Exception
                pIsNumeric = False
            End Try
        End If


    End Function

    ''' <summary>
    ''' アプリケーションが管理者権限かどうか
    ''' </summary>
    ''' <returns>管理者: true 管理者てない場合: false</returns>
    ''' <remarks></remarks>
    Public Function pIsAdministrator() As Boolean
        ' Checks the built-in Administrators role of the Windows identity the process runs under.
        ' With UAC active, a process started without elevation by an administrator account reports
        ' False.
        Dim identity As System.Security.Principal.WindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent()
        Dim principal As System.Security.Principal.WindowsPrincipal = New System.Security.Principal.WindowsPrincipal(identity)

        Return principal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator)
    End Function

    ''' <summary>
    ''' 指定された文字列がアルファベットのみで構成されているかを調べる
    ''' </summary>
    ''' <param name="strIn">調査対象</param>
    ''' <returns>True or False</returns>
    ''' <remarks></remarks>
    Public Function pIsAlphabet(ByVal strIn As String, Optional ByVal strExclude As String = "") As Boolean
        ' Trims, deletes every occurrence of strExclude, then requires one or more ASCII letters
        ' and nothing else. "AB-C" with strExclude "-" becomes "ABC" and passes, while "" or "AB1"
        ' fails. A Nothing input throws in Trim, before the Try, and the exception reaches the
        ' caller.
        pIsAlphabet = False

        Dim str As String

        '特に必要ないが、要素を減らすために
        str = strIn.Trim()

        Try
            '除外文字指定がない場合
            If strExclude.Length = 0 Then
            Else

                '除外して検査する
                str = str.Replace(strExclude, "")
            End If

            Dim m As System.Text.RegularExpressions.Match = _
                System.Text.RegularExpressions.Regex.Match(str, "^[a-zA-Z]+$")

            'マッチした時
            If m.Success Then
                pIsAlphabet = True
            End If

        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' pstrInは適切な値かを判斷する.
    ''' </summary>
    ''' <param name="strIn"></param>
    ''' <returns></returns>
    ''' <remarks>V59 旧ipNum</remarks>
    Public Function pIpNum(ByVal strIn As String) As eRetCode
        ' Accepts a trimmed text whose numeric value lies from 0 to 255 inclusive. "255" is ok;
        ' "256", "-1", "" and "a" are failed.
        pIpNum = eRetCode.failed

        strIn = Trim(strIn)
        If strIn = "" Then
        ElseIf IsNumeric(strIn) = False Then
        ElseIf CDbl(strIn) > 255 Then
        ElseIf CDbl(strIn) < 0 Then
        Else
            pIpNum = eRetCode.ok
        End If

    End Function
    ''' <summary>
    ''' IPアドレスかを判定します
    ''' </summary>
    ''' <param name="strIp">調査するIPアドレス</param>
    ''' <returns>True: 適切IPアドレスです　False: IPアドレスではありません</returns>
    ''' <remarks>V59.</remarks>
    Public Function pIsIpAddress(ByVal strIp As String) As eRetCode

        ' IPアドレスとして使用できる文字列かどうかを検証する
        ' 正規表現を使用する方法もあるが、解かり難いので
        ' 単純に文字列を分解して検証することにする。

        ' 返り値
        pIsIpAddress = eRetCode.ok

        ' IPアドレス文字列を分解する
        Dim astrIp() As String = Nothing

        ' 分解したIPアドレスの各要素を検証するためのカウンタ
        Dim i As Integer = 0

        ' IPアドレス文字列を分解する
        astrIp = Split(strIp, ".")

        ' 分解した要素数が「4」ではなかった場合
        If astrIp.Length() <> 4 Then
            Return eRetCode.failed
        End If

        ' 分解した各要素が数値として使用できるかを検証する
        For i = 0 To astrIp.Length() - 1
            ' 数値に変換できるか？
            If Not pIsNumeric(astrIp(i)) Then
                Return eRetCode.failed
            End If

            ' Byte形式にキャストできるか？
            If pIn2Number(astrIp(i)) < 0 Then
                Return eRetCode.failed
            End If

            If pIn2Number(astrIp(i)) > 255 Then
                Return eRetCode.failed
            End If
        Next i

    End Function


    ''' <summary>
    ''' 動作中のWindowsが11 かを判定いたします
    ''' </summary>
    ''' <returns>何かしらのエラーが発生した場合、False.</returns>
    Public Function pIsWindows11() As Boolean

        ' Works from the WMI caption returned by pGetOSVersionEX(), uppercased with spaces
        ' removed, so a caption such as "Windows 11 Pro" becomes "WINDOWS11PRO" and matches. When
        ' WMI fails, that function returns the Environment version string, which does not contain
        ' this text, so the answer is False.
        pIsWindows11 = False

        Dim strOS As String = pGetOSVersionEX()
        Dim strWork As String = strOS.ToUpper.Replace(" ", "")

        If strWork.IndexOf("WINDOWS11") = -1 Then
            pIsWindows11 = False
        Else
            pIsWindows11 = True
        End If

    End Function

    ''' <summary>
    ''' ネットワークパスか否かを判定する
    ''' </summary>
    ''' <param name="strPathIn"></param>
    ''' <returns>ネットワークパス: True それ以外: False</returns>
    ''' <remarks>1.0.59</remarks>
    Public Function pIsNetworkPath(ByVal strPathIn As String) As Boolean

        'ネットワークパス名を指定してUriオブジェクトを作成
        Try
            ' A UNC path such as \\server\share parses as a file URI with IsUnc set. Texts that
            ' are not URIs raise UriFormatException, which is caught so the drive check below
            ' still runs.
            Dim u As New Uri(strPathIn)
            'UNC表記かどうか調べる
            If u.IsUnc Then
                Return True
            End If

        Catch ex As System.UriFormatException
        End Try
        ' A local path, a mapped network drive among them, is judged by its drive's type.
        Dim drvRoot As String = System.IO.Path.GetPathRoot(strPathIn).ToString
        'ルートパスが有効か
        If String.IsNullOrEmpty(drvRoot) = False Then
            'ハードディスクの種類を調べる
            Dim di As New System.IO.DriveInfo(drvRoot)
            If di.DriveType = System.IO.DriveType.Network Then
                Return True
            End If
        End If

        ' Relative paths have an empty root and end here as False, as do fixed, removable and
        ' optical local drives.
        Return False

    End Function

    ''' <summary>
    ''' 右にスペースを加える
    ''' </summary>
    ''' <param name="strIn"></param>
    ''' <param name="intLen"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pAddRightSpace(ByVal strIn As String, ByVal intLen As Integer) As String
        ' Pads the trimmed text on the right until its byte width, measured with pLenByte on the
        ' untrimmed input, reaches intLen. Text already at or over intLen comes back trimmed with
        ' no padding. ("AB", 5) gives "AB" followed by three spaces.
        Dim i As Integer = 0
        Dim intAddLen As Integer = 0
        Dim sb As New System.Text.StringBuilder

        sb.Append(Trim(strIn))
        ' Width is counted in bytes of the system default encoding, so under a double-byte code
        ' page a full-width character takes two columns.
        intAddLen = intLen - pLenByte(strIn)

        If intAddLen > 0 Then
            For i = 1 To intAddLen
                sb.Append(" ")
            Next
        Else
        End If

        Return sb.ToString
    End Function


    ''' <summary>
    ''' 左にスペースを加える
    ''' </summary>
    ''' <param name="strIn"></param>
    ''' <param name="intLen"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pAddLeftSpace(ByVal strIn As String, ByVal intLen As Integer) As String
        ' Adds (intLen minus the byte width of strIn) spaces in front. iNL is one less than that
        ' count, and the loop runs from 0 to iNL inclusive. ("AB", 5) gives iNL = 2, three spaces,
        ' and "   AB". When the width already reaches intLen, iNL is negative and the text comes
        ' back unchanged.
        Dim i As Integer = 0
        Dim iNL As Integer = 0
        Dim strWork As String = strIn
        iNL = intLen - pLenByte(strIn) - 1
        If iNL < 0 Then
        Else
            For i = 0 To iNL
                strWork = " " & strWork
            Next
        End If
        Return strWork.ToString
    End Function


    ''' <summary>
    ''' 入力値がNULLかを調べる。
    ''' DBから取得した値に使用する。
    ''' </summary>
    ''' <param name="strIn">入力値</param>
    ''' <param name="bolSpaceChk">スペースのみの時にNULL扱いにするか。True：スペースはNULL「Nothing」も含まれる。</param>
    ''' <returns>True：NULL　False：NULLではない。</returns>
    ''' <remarks></remarks>
    Public Function IsNull(ByVal strIn As Object, Optional ByVal bolSpaceChk As Boolean = True) As Boolean

        ' 配列データはここで処理しない

        If IsNothing(strIn) Then
            ' Nothing counts as null. Arrays are not examined here and are reported as not null.
            Return True
        ElseIf IsArray(strIn) Then
            Return False
        Else
            ' pIn2String trims the value first, so a value made only of spaces reaches the checks
            ' below as an empty string and is reported null whatever bolSpaceChk says. An
            ' exception during the checks is also treated as null.
            Try

                Dim strChk As String


                '-- 文字列取得　スペース、Nothingチェック
                strChk = pIn2String(strIn)


                If IsNothing(strChk) Then
                    Return True
                ElseIf strChk = vbNullChar Then
                    Return True
                ElseIf strChk = vbNullString Then
                    Return True
                ElseIf strChk Is String.Empty Then
                    Return True
                ElseIf IsDate(strChk) Then
                    ' A value that IsDate accepts is reported as not null before the whitespace
                    ' test is reached.
                    Return False
                ElseIf strChk.Trim = "" And bolSpaceChk Then
                    'スペースチェックする場合
                    'スペースのみもNULL
                    Return True
                Else
                    Return False
                End If

            Catch ex As Exception

                Return True

            End Try

        End If

    End Function

    ''' <summary>
    ''' 読込んだ片手の文字列とNULLをチェックし文字列にするValueにしないこと
    ''' </summary>
    ''' <param name="varIn"></param>
    ''' <param name="bolWide">全角変換の有無 True:全角にする False: 変換なし</param>
    ''' <param name="strFormat">文字列の書式指定文字列</param>
    ''' <param name="bolReplaceSingleQuote">単一引用符' を全角に変換する処理を含める場合: True しない場合: False</param>
    ''' <returns>変換された文字列</returns>
    ''' <remarks>2016/01/25 単一引用符' を全角にするかを追加 デフォルト: False するのが必要なのはDB作成時</remarks>
    Public Function pIn2String(ByVal varIn As Object, Optional ByVal bolWide As Boolean = False, Optional ByVal strFormat As String = "", Optional ByVal bolReplaceSingleQuote As Boolean = False) As String
        ' Nothing, and values whose ToString is empty, give "". Otherwise the value is trimmed,
        ' or, when strFormat is given, passed through Format instead: 5 with "000" gives "005".
        ' bolWide then widens half-width characters with StrConv.
        pIn2String = ""
        Try
            If IsNothing(varIn) Then
            ElseIf varIn.ToString = "" Then
            Else
                '-- 書式指定文字列が未設定の場合
                If strFormat = "" Then
                    pIn2String = Trim(varIn)
                    If bolWide Then
                        pIn2String = StrConv(pIn2String, vbWide)
                    End If
                Else
                    pIn2String = Format(varIn, strFormat)
                    If bolWide Then
                        pIn2String = StrConv(pIn2String, vbWide)
                    End If
                End If
            End If
            ' The quote swap runs on every path when requested, turning each ASCII single quote
            ' into the full-width ’ before the text is placed inside SQL literals. It is off by
            ' default.
            If bolReplaceSingleQuote Then
                pIn2String = pIn2String.Replace("'", "’")
            End If
        Catch ex As Exception
            ' On a conversion failure the raw ToString text is returned, untrimmed and
            ' unformatted.
            pIn2String = varIn.ToString
        End Try
    End Function

    ''' <summary>
    ''' 日付を読み込んでyyyymmddの数字文字列にする
    ''' </summary>
    ''' <param name="varIn"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pInDate2YMDNum(ByVal varIn) As String
        ' Turns any value pIsDate accepts into eight digits, so "2016/1/5" gives "20160105".
        ' Nothing and empty give "", and text that is not a date is returned as it came.
        pInDate2YMDNum = ""
        Try
            If IsNothing(varIn) Then
            ElseIf varIn.ToString = "" Then
            ElseIf pIsDate(varIn, True) = False Then
                pInDate2YMDNum = varIn.ToString
            Else
                pInDate2YMDNum = CDate(varIn).ToString("yyyyMMdd")
            End If
        Catch ex As Exception
            pInDate2YMDNum = varIn.ToString
        End Try
    End Function

    ''' <summary>
    ''' pstrIn()で読込んだ文字列の "があれば所定の"に変更する
    ''' </summary>
    ''' <param name="varIn"></param>半角ダブルコーテーションを全角に
    ''' <param name="bolWide"></param>
    ''' <param name="strFormat"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pIn2StringChr34Wide(ByVal varIn As Object, Optional ByVal bolWide As Boolean = False, Optional ByVal strFormat As String = "") As String
        ' After the usual pIn2String conversion, every ASCII double quote is replaced by its
        ' full-width form from StrConv with vbWide. Binary comparison is used and there is no
        ' limit on the number of replacements.
        Dim stDQ As String
        pIn2StringChr34Wide = pIn2String(varIn, bolWide, strFormat)
        If pIn2StringChr34Wide.Length = 0 Then
        ElseIf pIn2StringChr34Wide.IndexOf(Chr(34)) > -1 Then
            stDQ = StrConv(Chr(34), vbWide)
            pIn2StringChr34Wide = Replace(pIn2StringChr34Wide, Chr(34), stDQ, 1, -1, CompareMethod.Binary)
        End If
    End Function

    ''' <summary>
    ''' pstrIn()で読込んだ文字列の指定文字列を置換する
    ''' </summary>
    ''' <param name="varIn"></param>
    ''' <param name="bolWide"></param>
    ''' <param name="strFormat"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pReplaceString(ByVal varIn As Object, ByVal strReplaceFrom As String, ByVal strReplaceTo As String,
                                   Optional ByVal bolWide As Boolean = False,
                                   Optional ByVal strFormat As String = "") As String
        ' Converts with pIn2String first, so the replacement works on trimmed or formatted text.
        ' An empty result skips Replace entirely.
        pReplaceString = pIn2String(varIn, bolWide, strFormat)
        If pReplaceString.Length = 0 Then
        ElseIf InStr(pReplaceString, strReplaceFrom) > 0 Then
            pReplaceString = Replace(pReplaceString, strReplaceFrom, strReplaceTo)
        End If
    End Function
    ''' <summary>
    ''' 横に長いのでいれた関数
    ''' </summary>
    ''' <param name="varIn"></param>
    ''' <param name="bolWide"></param>
    ''' <param name="strFormat"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pIn2StringTab2Spacep(ByVal varIn As Object, Optional ByVal bolWide As Boolean = False,
                                     Optional ByVal strFormat As String = "") As String
        ' Tabs are deleted, not turned into spaces: "a", Tab, "b" comes back as "ab".
        pIn2StringTab2Spacep = pIn2String(varIn, bolWide, strFormat)
        If InStr(pIn2StringTab2Spacep, vbTab) > 0 Then
            pIn2StringTab2Spacep = Replace(pIn2StringTab2Spacep, vbTab, "")
        End If
    End Function

    ''' <summary>
    ''' Trims, then swaps each ASCII single quote for the full-width ’ so the text can sit inside a
    ''' quoted SQL literal. A Nothing input throws on Trim.
    ''' </summary>
    Public Function pReplaceSingleQuotation(ByVal strIn As String) As String
        pReplaceSingleQuotation = strIn.Trim
        If pReplaceSingleQuotation.Length = 0 Then
        Else
            pReplaceSingleQuotation = pReplaceSingleQuotation.Replace("'", "’")
        End If
    End Function

    ''' <summary>
    ''' Skips the IsNumeric test used by pcNumeric: any value CDbl converts is returned. Nothing, an
    ''' empty text or a failed conversion gives 0.
    ''' </summary>
    Public Function pIn2Number(ByVal varIn) As Double
        '2014.12.16
        pIn2Number = 0
        If IsNothing(varIn) Then
        ElseIf varIn.ToString = "" Then
        Else
            Try
                pIn2Number = CDbl(varIn)
            Catch ex As Exception
                pIn2Number = 0
            End Try
        End If

    End Function

    ''' <summary>
    ''' Zero and unconvertible input both come back as an empty text, so a display shows a blank
    ''' instead of 0. 1.5 gives "1.5".
    ''' </summary>
    Public Function pIn2NumberStringZeroSpace(ByVal varIn) As String
        Dim dblWork As Double = pIn2Number(varIn)
        If dblWork = 0 Then
            pIn2NumberStringZeroSpace = ""
        Else
            pIn2NumberStringZeroSpace = dblWork.ToString
        End If

    End Function

    Public Function pIn2Numeric(ByVal varIn) As Double
        pIn2Numeric = pIn2Number(varIn)
    End Function

    ''' <summary>
    ''' Blank, Nothing, or anything CBool rejects yields False. CBool accepts "True" or "False" and
    ''' numbers, and any nonzero number is True, so "1" gives True.
    ''' </summary>
    Public Function pIn2boolean(ByVal varIn) As Boolean

        If IsNull(varIn) Then
            pIn2boolean = False
        Else
            Try
                pIn2boolean = CBool(varIn)
            Catch ex As Exception
                pIn2boolean = False
            End Try
        End If

    End Function

    ''' <summary>
    ''' 動作中のアプリケーションのバージョンを returnする: 自動取得
    ''' </summary>
    ''' <param name="bulPutAll">全部の場合: True 中間まで: False</param>
    ''' <returns>例　中間まで: 1.0 全部:1.0.1.1</returns>
    ''' <remarks></remarks>
    Public Function pGetAppVersion(Optional ByVal bulPutAll As Boolean = True) As String
        Dim vi As FileVersionInfo
        vi = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
        pGetAppVersion = vi.FileVersion.ToString
        Dim strWork As String = pGetAppVersion
        Dim stvar() As String = strWork.Split(New Char() {CChar(".")})
        If bulPutAll Then
        ElseIf stvar.Length = 0 Then
        ElseIf stvar.Length < 2 Then
        Else
            pGetAppVersion = stvar(0) & "." & stvar(1) & "." & stvar(2)
        End If
    End Function
    ''' <summary>
    ''' Now() の年月日かyyyy/MM/dd HH:mm:ss
    ''' </summary>
    ''' <param name="bolTime">時刻も含める場合: True</param>
    ''' <returns>現在の年月日 example: 2016/12/31</returns>
    ''' <remarks>複数の場所に同じ処理 散在してました</remarks>
    Public Function pGetNowYMDString(ByVal bolTime As Boolean) As String
        If bolTime = False Then
            Return Format(Now, "yyyy/MM/dd")
        Else
            Return Format(Now, "yyyy/MM/dd HH:mm:ss")
        End If
    End Function


    ''' <summary>
    ''' 引数の文字列から数値だけを抽出し再構成する
    ''' </summary>
    ''' <param name="strIn">数字以外の文字が入っている文字列</param>
    ''' <returns>数字だけの文字列</returns>
    ''' <remarks>2016.08.06</remarks>
    Public Function pGetStringNumOnly(ByVal strIn As String) As String
        ' Deletes every character that is not a digit, so "A-12b3" gives "123". The .NET \d class
        ' also matches other Unicode decimal digits, such as full-width ones, and keeps them as
        ' they are. A Nothing input makes Replace throw, and "" is returned.
        pGetStringNumOnly = ""

        '正規表現オブジェクトを作成
        Dim r As New System.Text.RegularExpressions.Regex("[^\d]")

        '文字列を正規表現を使用して置換する。
        Try
            pGetStringNumOnly = r.Replace(strIn, "")
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' 文字列の中の所定の文字(列)を置換します。
    ''' </summary>
    ''' <param name="inMoji">元の文字列</param>
    ''' <param name="beforeMoji">変えられる文字列</param>
    ''' <param name="afterMoji">変える文字列</param>
    ''' <param name="bolRetry">処理の結果を inMojiに戻し処理を再実行</param>
    ''' <returns>変換された文字列</returns>
    ''' <remarks></remarks>
    Public Function pReplaceMoji2Moji(ByVal inMoji As String,
                                      ByVal beforeMoji As String,
                                      ByVal afterMoji As String,
                                      Optional ByVal bolRetry As Boolean = False) As String
        ' Walks the text with InStr, copying into rtnVal the stretch before each hit plus
        ' afterMoji, then the tail after the last hit. "aXbXc" with "X" and "Y" gives "aYbYc".
        ' With bolRetry, the result is fed back in while it still contains beforeMoji, so "aaaa"
        ' with "aa" and "a" gives "aa" after the first pass and "a" after the second.
        Dim rtnVal As String
        Dim dataLen As Integer
        Dim beforeLen As Integer
        Dim afterLen As Integer
        Dim pos1 As Integer
        Dim pos2 As Integer
        Dim replaceCount As Integer
        Dim retryCount As Integer
        '-- 規定数以上ループする場合 抜ける（無限ループ防止）
        retryCount = 0
        ' The retry counter caps repeated passes at about a thousand. This stops a replacement
        ' that keeps reintroducing beforeMoji, such as "a" to "aa", from running forever.
        Do While retryCount <= 1000
            '-- 各字数チェック, 初期化
            dataLen = Len(Trim(inMoji))
            ' A blank beforeMoji is given length 1 so the scan still moves forward. Lengths here
            ' are taken after trimming.
            If IsNull(beforeMoji) Then
                beforeLen = 1
            Else
                beforeLen = Len(Trim(beforeMoji))
            End If
            afterLen = Len(Trim(afterMoji))
            pos1 = InStr(inMoji, beforeMoji)
            rtnVal = ""
            If pos1 <> 0 Then
                pos2 = 1
                Do
                    pos1 = InStr(pos2, inMoji, beforeMoji)
                    If pos1 = 0 Then
                        '-- 変換対象文字列の消失があれば抜ける
                        Exit Do
                    End If
                    '-- 対象文字列までの文字列と交換文字列を戻り値に登録
                    rtnVal = rtnVal & Mid(inMoji, pos2, pos1 - pos2) & afterMoji
                    ' When no further hit follows, the text after this hit is appended and the
                    ' pass ends. Otherwise the next scan starts right after the current hit, so
                    ' overlapping hits are not replaced: "aaa" with "aa" is replaced once.
                    If InStr(pos1 + beforeLen, inMoji, beforeMoji) = 0 Then
                        '-- これ以上の対象文字列がなければ
                        '-- これ以降の文字列を戻り値に登録して抜ける
                        If dataLen >= pos2 + beforeLen Then
                            rtnVal = rtnVal & Mid(inMoji, pos1 + beforeLen)
                        End If
                        replaceCount = replaceCount + 1
                        Exit Do
                    Else
                        '-- これ以上の対象文字列があれば、まだ抜けない
                        '-- 次のチェック位置をずらす
                        pos2 = pos1 + beforeLen
                    End If
                Loop
            End If
            ' Input with no hit at all comes back unchanged. Without bolRetry, one pass is the
            ' whole job.
            If InStr(inMoji, beforeMoji) = 0 Then
                rtnVal = inMoji
                Exit Do
            Else
                If Not bolRetry Then
                    '-- リトライ指定がない場合は抜ける
                    Exit Do
                End If
                If InStr(rtnVal, beforeMoji) > 0 Then
                    '-- リトライ指定があり、まだ対象文字列が残る場合
                    '-- もう一周
                    retryCount = retryCount + 1
                    inMoji = rtnVal
                Else
                    '-- 対象文字列の消失があれば抜ける
                    Exit Do
                End If
            End If
        Loop
        Return rtnVal
    End Function

    ''' <summary>
    ''' DBへの登録を認めない文字は変換する
    ''' </summary>
    ''' <param name="strName"></param>
    ''' <param name="intLen"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pReplaceDbInvalidChar(ByVal strName As String, Optional ByVal intLen As Integer = 0) As String
        ' Removes double quotes, swaps single quotes for the full-width ’, then cuts to intLen
        ' characters when intLen is positive, so "O'Neil" with 3 gives "O’N". Blank input comes
        ' back unchanged, and any exception returns the original text.
        Dim strWork As String = strName
        Dim i As Integer = 0
        Dim stInvalidChar As String = ""
        Try
            If pIn2String(strName).Trim.Length = 0 Then
            Else
                strWork = Replace(strWork, """", "")
                strWork = Replace(strWork, "'", "’")
                If intLen = 0 Then
                ElseIf strWork.Length > intLen Then
                    strWork = strWork.Substring(0, intLen)
                End If
            End If
        Catch ex As Exception
            strWork = strName
        End Try

        pReplaceDbInvalidChar = strWork

    End Function
    ''' <summary>
    ''' DBにあるフォーマットで時間が保存されてる
    ''' 年別ディレクトリ作成などに使用
    ''' 呼ばれるちょっと前に更新
    ''' </summary>
    ''' <param name="objIn">年月日文字列</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pIn2YmdString(ByVal objIn As Object, Optional ByVal strFormat As String = "yyyy/MM/dd", Optional ByVal strDefault As String = "") As String
        ' Blank input, or an exception from Format, yields strDefault. Otherwise the value is
        ' formatted with strFormat, so a date becomes text such as "2016/12/31".
        pIn2YmdString = strDefault
        If IsNull(objIn) Then
        Else
            Try
                pIn2YmdString = Format(objIn, strFormat)
            Catch ex As Exception
            End Try
        End If
    End Function


    ''' <summary>
    ''' 取得した文字列をADO用に調整し返す
    ''' Nothing, "", Spaceがあれば
    ''' 「null」(何もカッコで囲まれていない)文字列に
    ''' 単一引用符 ' があれば 「.」に変換する
    ''' データがある場合 「'」に挟まれて返る
    ''' </summary>
    ''' <param name="varIn">変換する文字列</param>
    ''' <returns>Null の場合 「null」文字列が返る。データが入っている場合 「'」に挟まれた文字列</returns>
    ''' <remarks></remarks>
    Public Function pIn2StrDbNullK(ByVal varIn As Object, Optional ByVal strDefault As String = "") As String
        ' Builds SQL literal text. A value becomes trimmed text wrapped in single quotes with a
        ' trailing space, and any single quote inside becomes a period, so "it's" gives "'it.s' ".
        ' Nothing and empty give the bare word null, or strDefault in quotes when one is given.
        pIn2StrDbNullK = "null"
        Dim strFind As String

        Try
            If IsNothing(varIn) Then
                If strDefault = "" Then
                Else
                    pIn2StrDbNullK = "'" & strDefault & "'"
                End If
            ElseIf varIn.ToString = "" Then
                If strDefault = "" Then
                Else
                    pIn2StrDbNullK = "'" & strDefault & "'"
                End If
            Else
                pIn2StrDbNullK = Trim(varIn)
                strFind = "'"
                If InStr(pIn2StrDbNullK, strFind) > 0 Then
                    pIn2StrDbNullK = Replace(pIn2StrDbNullK, strFind, ".")   '単一引用符' があれば 消す
                End If
                pIn2StrDbNullK = "'" & pIn2StrDbNullK & "' "
            End If

        Catch ex As Exception
            If strDefault = "" Then
            Else
                pIn2StrDbNullK = "'" & strDefault & "'"
            End If
        End Try

    End Function

    ''' <summary>
    ''' 取得した文字列をADO用に調整し返す
    ''' ブランクがあれば Nullに変換する
    ''' </summary>
    ''' <param name="varIn"></param>
    ''' <returns></returns>
    ''' <remarks>2016/07/21 シングルクォートで囲む指定を追加</remarks>
    Public Function pIn2NumDbNullK(ByVal varIn As Object, Optional ByVal bolSinglequote As Boolean = False) As String
        ' Passes the trimmed text through for numeric SQL columns, so 12 gives "12", while Nothing
        ' or empty gives "null". bolSinglequote wraps a non-null result in quotes, giving "'12'".
        ' The text is not checked to be a number.
        pIn2NumDbNullK = "null"
        Try
            If IsNothing(varIn) Then

            ElseIf varIn.ToString = "" Then

            Else
                pIn2NumDbNullK = Trim(varIn.ToString)
            End If

        Catch ex As Exception

        End Try
        If pIn2NumDbNullK = "null" Then
        Else
            If bolSinglequote Then
                pIn2NumDbNullK = "'" & pIn2NumDbNullK & "'"
            End If
        End If
    End Function


    ''' <summary>
    ''' ファイル名に使用できるか調査対象が変換すべき文字列の時 True
    ''' 変換するか否か: 別の関数でおこなう
    '''  "\"で置き換えない
    '''  "/"で置き換えない
    '''  ":"で置き換えない
    '''  "*"で置き換えない
    '''  "?"で置き換えない
    '''  """で置き換えない
    '''  "＜"で置き換えない
    '''  "＞"で置き換えない
    '''  "｜"で置き換えない
    ''' </summary>
    ''' <param name="objIn">検査する文字列</param>
    ''' <returns>True: ファイル名に使用できない文字列再置換</returns>
    ''' <remarks></remarks>
    Public Function pisNGAscii(ByVal objIn) As Boolean
        ' True when the text holds any of the nine characters Windows forbids in file names: \ / :
        ' * ? " < > |. Blank input gives False.
        pisNGAscii = False
        If IsNull(objIn, True) Then
        ElseIf InStr(objIn.ToString, "\") > 0 Then
            pisNGAscii = True
        ElseIf InStr(objIn.ToString, "/") > 0 Then
            pisNGAscii = True
        ElseIf InStr(objIn.ToString, ":") > 0 Then
            pisNGAscii = True
        ElseIf InStr(objIn.ToString, "*") > 0 Then
            pisNGAscii = True
        ElseIf InStr(objIn.ToString, "?") > 0 Then
            pisNGAscii = True
        ElseIf InStr(objIn.ToString, """") > 0 Then
            pisNGAscii = True
        ElseIf InStr(objIn.ToString, "<") > 0 Then
            pisNGAscii = True
        ElseIf InStr(objIn.ToString, ">") > 0 Then
            pisNGAscii = True
        ElseIf InStr(objIn.ToString, "|") > 0 Then
            pisNGAscii = True
        Else
        End If

    End Function

    ''' <summary>
    ''' ファイル名に使用できない文字列が入っている場合 再置換する
    ''' </summary>
    ''' <param name="objIn">検査して置換する文字列</param>
    ''' <param name="bolWide">全角で置換</param>
    ''' <returns>置換された文字列</returns>
    ''' <remarks></remarks>
    Public Function pReplaceNGAscii(ByVal objIn As Object, Optional ByVal bolWide As Boolean = False, Optional strConvM As String = ".") As String

        ' Replaces each of those nine characters either with its full-width counterpart, when
        ' bolWide is set, or with strConvM, which defaults to ".". "a/b:c" gives "a.b.c", and
        ' blank input returns "".
        pReplaceNGAscii = ""
        If IsNull(objIn, True) Then
            pReplaceNGAscii = ""
        Else
            pReplaceNGAscii = objIn.ToString
            If bolWide Then
                pReplaceNGAscii = Replace(pReplaceNGAscii, "\", StrConv("\", vbWide))   '"\"で置き換えない
                pReplaceNGAscii = Replace(pReplaceNGAscii, "/", StrConv("/", vbWide))   '"/"で置き換えない
                pReplaceNGAscii = Replace(pReplaceNGAscii, ":", StrConv(":", vbWide))   '":"で置き換えない
                pReplaceNGAscii = Replace(pReplaceNGAscii, "*", StrConv("*", vbWide))   '"*"で置き換えない
                pReplaceNGAscii = Replace(pReplaceNGAscii, "?", StrConv("?", vbWide))   '"?"で置き換えない
                pReplaceNGAscii = Replace(pReplaceNGAscii, """", StrConv("""", vbWide)) '"""で置き換えない
                pReplaceNGAscii = Replace(pReplaceNGAscii, "<", StrConv("<", vbWide))  '"＜"で置き換えない
                pReplaceNGAscii = Replace(pReplaceNGAscii, ">", StrConv(">", vbWide))  '"＞"で置き換えない
                pReplaceNGAscii = Replace(pReplaceNGAscii, "|", StrConv("|", vbWide))  '"｜"で置き換えない
            Else
                pReplaceNGAscii = Replace(pReplaceNGAscii, "\", strConvM)   '"\"で置き換えない
                pReplaceNGAscii = Replace(pReplaceNGAscii, "/", strConvM)   '"/"で置き換えない
                pReplaceNGAscii = Replace(pReplaceNGAscii, ":", strConvM)   '":"で置き換えない
                pReplaceNGAscii = Replace(pReplaceNGAscii, "*", strConvM)   '"*"で置き換えない
                pReplaceNGAscii = Replace(pReplaceNGAscii, "?", strConvM)   '"?"で置き換えない
                pReplaceNGAscii = Replace(pReplaceNGAscii, """", strConvM)  '"""で置き換えない
                pReplaceNGAscii = Replace(pReplaceNGAscii, "<", strConvM)  '"＜"で置き換えない
                pReplaceNGAscii = Replace(pReplaceNGAscii, ">", strConvM)  '"＞"で置き換えない
                pReplaceNGAscii = Replace(pReplaceNGAscii, "|", strConvM)  '"｜"で置き換えない
            End If
        End If

    End Function

    ''' <summary>
    ''' 渡された値を返す処理には値の整合性が必要
    ''' </summary>
    ''' <param name="objIn">日付</param>
    ''' <returns>YYYYMMDD String → Double</returns>
    ''' <remarks></remarks>
    Public Function pIn2YmdNum(ByVal objIn) As Double
        ' Turns a date into an eight-digit number so dates compare numerically: 2016/12/31 gives
        ' 20161231. Blank and non-date input give 0.
        Dim dblWork As Double
        Dim dtdWork As Date
        If IsNull(objIn, True) Then
            pIn2YmdNum = 0
        ElseIf IsDate(objIn) Then
            dtdWork = CDate(objIn)
            Try
                dblWork = pIn2Numeric((Format(dtdWork, "yyyyMMdd")).ToString)
                pIn2YmdNum = dblWork
            Catch ex As Exception
                pIn2YmdNum = 0
            End Try
        Else
            pIn2YmdNum = 0
        End If
    End Function

#End Region

#Region "数字、数値、重ね処理"


    ''' <summary>
    ''' XとYを交換する XとYにいれた値が逆になって戻る
    ''' </summary>
    ''' <param name="a"></param>
    ''' <param name="b"></param>
    ''' <remarks></remarks>
    Public Sub pSwapA2B(ByRef a, ByRef b)
        ' Exchanges the two ByRef values through an Object temporary. With typed arguments such as
        ' Double, Option Strict Off converts them to Object for the call and back again when it
        ' returns.
        Dim iTemp As Object = Nothing
        iTemp = a
        a = b
        b = iTemp
    End Sub
    Public Function pChkNum2FromTo(ByVal objIn As Object, ByVal dblFrom As Double, ByVal dblTo As Double) As Boolean

        Dim dblWork As Double = 0
        If pIsNumeric(objIn) = False Then
            Return False
        End If
        dblWork = pIn2Numeric(objIn)

        ' The bounds may arrive in either order and are swapped when needed, so (5, 10, 1) is
        ' tested against the range 1 to 10.
        If dblFrom > dblTo Then
            pSwapA2B(dblFrom, dblTo)
        End If

        ' Case From To is inclusive at both ends: 1 and 10 pass and 10.5 fails. Non-numeric input
        ' has already returned False above.
        Select Case dblWork
            Case CDbl(dblFrom) To CDbl(dblTo)
                Return True
            Case Else
                Return False
        End Select
    End Function


#End Region

#Region "メール送信関連"
    ''' <summary>
    ''' infｍ.bolInfErr = True の時は infM.ErrMsg にエラー情報
    ''' </summary>
    ''' <param name="infM"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pSendMail(ByRef infM As pinfMail, Optional ByVal bolBodyAppInfo As Boolean = False) As eRetCode
        ' Sends one plain message through SmtpClient. Credentials are set only when SMTPUser is
        ' not blank, and a zero timeout or port keeps SmtpClient's own default. On any exception,
        ' ErrMsg receives the message text and the result stays failed.
        Dim objMsg As Net.Mail.SmtpClient = New Net.Mail.SmtpClient()
        pSendMail = eRetCode.failed
        Dim stComp As String = pGetComputerName()
        '-- 設定

        Try
            objMsg.Host = infM.SMTPServer                                   'SMTPサーバーを指定
            If pIn2String(infM.SMTPUser) = "" Then
            Else
                objMsg.Credentials = New Net.NetworkCredential(infM.SMTPUser, infM.SMTPPass) 'ユーザー名とパスワードを指定（SMTP認証用）
            End If
            If infM.intTimeOut = 0 Then
            Else
                objMsg.Timeout = infM.intTimeOut                                '送信時のタイムアウト（ミリ秒）
            End If
            objMsg.EnableSsl = infM.bolSMTPSSL
            If infM.SMTPPort = 0 Then
            Else
                objMsg.Port = infM.SMTPPort
            End If

            ' The footer (computer name, send time, product name and version) is appended to
            ' infM.Body itself. The caller sees it because the structure is ByRef, and sending
            ' twice with the same structure appends it twice.
            If bolBodyAppInfo Then
                infM.Body = infM.Body & vbCrLf
                infM.Body = infM.Body & vbCrLf & "--------------------------------------------------------"
                infM.Body = infM.Body & vbCrLf & "送信コンピュータ: " & stComp
                infM.Body = infM.Body & vbCrLf & "送信日時        : " & Format(Now, "yyyy/MM/dd HH:mm:ss")
                infM.Body = infM.Body & vbCrLf & "Application     : " & Application.ProductName
                infM.Body = infM.Body & vbCrLf & "Version         : " & pGetAppVersion()
                infM.Body = infM.Body & vbCrLf & "--------------------------------------------------------"

            End If
            ' Mailto is handed to Send as a single recipients string.
            objMsg.Send(infM.Mailfrom, infM.Mailto, infM.Subject, infM.Body)
            pSendMail = eRetCode.ok

        Catch ex As Exception
            infM.ErrMsg = ex.Message
        End Try

    End Function


    ''' <summary>
    ''' Works like pSendMail but adds no footer. Credentials are always set, even blank ones. The
    ''' timeout comes from the intTimeOut argument (120000 ms, two minutes, by default) rather than
    ''' infM.intTimeOut. The client is disposed in Finally. A failure puts a framed message in
    ''' ErrMsg and returns failed.
    ''' </summary>
    Public Function pSendMailG(ByRef infM As pinfMail, Optional ByVal intTimeOut As Integer = 120000) As eRetCode

        pSendMailG = eRetCode.ok

        Dim intDbSeq As Integer = 0

        '-- 設定
        Dim objMsg As Net.Mail.SmtpClient = New Net.Mail.SmtpClient()

        Dim strCompName As String = Environment.MachineName

        Try
            objMsg.Host = infM.SMTPServer                                   'SMTPサーバーを指定
            objMsg.Credentials = New Net.NetworkCredential(infM.SMTPUser, infM.SMTPPass) 'ユーザー名とパスワードを指定（SMTP認証用）
            objMsg.Timeout = intTimeOut                                     '送信時のタイムアウト（ミリ秒）
            objMsg.EnableSsl = infM.bolSMTPSSL
            If infM.SMTPPort = 0 Then
            Else
                objMsg.Port = infM.SMTPPort
            End If
            objMsg.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.Network     '送信方法
            objMsg.Send(infM.Mailfrom, infM.Mailto, infM.Subject, infM.Body)
        Catch ex As Exception
            '例外が発生した時の処理
            infM.ErrMsg = "メール送信に失敗しました." & vbCrLf & ex.Message & vbCrLf & "のエラーがありました."
            pSendMailG = eRetCode.failed
        Finally
            '後片付け
            objMsg.Dispose()
        End Try
        objMsg = Nothing

    End Function


    ''' <summary>
    '''V2016.07 のメール送信関数　infM.File: ファイルパス　物理名
    ''' </summary>
    ''' <param name="infMail"></param>
    ''' <returns>戻り値: eRetCode</returns>
    ''' <remarks></remarks>
    Public Function pSendMailAttachFile(ByRef infMail As pinfMail, Optional bolBodyAppInfo As Boolean = False) As eRetCode

        pSendMailAttachFile = eRetCode.ok

        Dim intDbSeq As Integer = 0

        '-- 設定
        Dim objMsg As Net.Mail.SmtpClient = New Net.Mail.SmtpClient()

        Dim strCompName As String = Environment.MachineName

        Dim bolWithFile As Boolean = False

        '-- Body に 送信日時とコンピュータ名、アプリケーション名、バージョン情報を書いておく
        If bolBodyAppInfo Then
            ' The footer is added before the Try, so Body keeps it even when the send then fails.
            infMail.Body = infMail.Body & vbCrLf
            infMail.Body = infMail.Body & vbCrLf & "--------------------------------------------------------"
            infMail.Body = infMail.Body & vbCrLf & "送信コンピュータ: " & strCompName
            infMail.Body = infMail.Body & vbCrLf & "送信日時        : " & Format(Now, "yyyy/MM/dd HH:mm:ss")
            infMail.Body = infMail.Body & vbCrLf & "Application     : " & Application.ProductName
            infMail.Body = infMail.Body & vbCrLf & "Version         : " & pGetAppVersion()
            infMail.Body = infMail.Body & vbCrLf & "--------------------------------------------------------"

        End If


        Try
            Dim msg As New Net.Mail.MailMessage
            ' The file is attached as raw octet-stream data and must exist. A missing file throws
            ' here and ends in the Catch with failed. Its creation, write and access times are
            ' copied into the content disposition below.
            Dim att As New Net.Mail.Attachment(infMail.File, "application/octet-stream")
            Dim disposition As System.Net.Mime.ContentDisposition = _
            att.ContentDisposition

            disposition.CreationDate = _
                System.IO.File.GetCreationTime(infMail.File)
            disposition.ModificationDate = _
                System.IO.File.GetLastWriteTime(infMail.File)
            disposition.ReadDate = _
                System.IO.File.GetLastAccessTime(infMail.File)
            msg.Attachments.Add(att)
            msg.From = New System.Net.Mail.MailAddress(infMail.Mailfrom)
            '-- アドレスが複数の場合は、To を書く場所にForを書く
            msg.To.Add(New System.Net.Mail.MailAddress(infMail.Mailto))
            msg.Subject = infMail.Subject
            msg.Body = infMail.Body                                                 'メール本文

            objMsg.Host = infMail.SMTPServer                                   'SMTPサーバーを指定
            objMsg.Credentials = New Net.NetworkCredential(infMail.SMTPUser, infMail.SMTPPass) 'ユーザー名とパスワードを指定（SMTP認証用）
            objMsg.Timeout = 120000             '送信時のタイムアウト（ミリ秒）
            objMsg.EnableSsl = infMail.bolSMTPSSL
            ' There is no zero check here, so SMTPPort must be a positive port number. SmtpClient
            ' throws for zero or less, which ends in the Catch.
            objMsg.Port = infMail.SMTPPort
            objMsg.Send(msg)
            '後片付け
            att.Dispose()
        Catch ex As Exception
            '例外が発生した時の処理
            infMail.ErrMsg = "メール送信に失敗しました."
            infMail.ErrMsg = infMail.ErrMsg & vbCrLf & " " & ex.Message
            pSendMailAttachFile = eRetCode.failed
        Finally
            '後片付け
            objMsg.Dispose()
        End Try

        objMsg = Nothing

    End Function

#End Region


    '================DoEvents関数==================

    '   DoEvents替わりに使う
    '   OSにメッセージを出す。
    ''' <summary>
    ''' 待機メッセージに対する応答を終了し、
    ''' オペレーティング　システムが別の実行中の
    ''' アプリケーションに制御を渡すことができるようにします。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub pDoevents()
        '-- DoEventsをここに使用
        Try
            ' Pumps pending window messages so the UI stays responsive during long loops, and
            ' swallows any exception from the pump. Handlers for clicks processed here run before
            ' the caller continues.
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub

#Region "単文字列を追加 文字列に追加"
    '======== 単文字列を追加 文字列に追加 ==========

    ''' <summary>
    ''' 単文字列を追加
    ''' </summary>
    ''' <param name="strIn">入力値</param>
    ''' <param name="rAdd">単文字列に追加する変数（Reference渡し)</param>
    ''' <param name="bolSpace">単文字列を追加する際にスペースを入れれば「True」</param>
    ''' <param name="bolFrontCRLF">文字列を追加する前に改行コードを入れる場合、「True」</param>
    ''' <param name="strSeparatorIN">文字列に追加する文字列と既に格納している文字列の分離文字列</param>
    ''' <remarks></remarks>
    Public Sub pAddString(ByVal strIn As String, ByRef rAdd As String, Optional ByVal bolSpace As Boolean = True,
                          Optional ByVal bolFrontCRLF As Boolean = False, _
                          Optional ByVal strSeparatorIN As String = "")

        ' Appends strIn to rAdd with a separator: strSeparatorIN when given, else a space when
        ' bolSpace, else nothing. rAdd "A" and strIn "B" give "A B". With bolFrontCRLF the line
        ' break goes before the separator, giving "A", CRLF, then " B".
        Dim strSeparator As String = ""

        Try
            ' A blank strIn, including one of spaces only (IsNull with its default space check),
            ' leaves rAdd untouched.
            If IsNothing(strIn) Then
            ElseIf IsNull(strIn) Then
            ElseIf strIn = vbNullChar Then
            ElseIf strIn = vbNullString Then
            ElseIf strIn.Length = 0 Then
            Else
                If strSeparatorIN.Length = 0 Then

                    If bolSpace Then
                        strSeparator = " "
                    Else
                    End If

                Else
                    strSeparator = strSeparatorIN
                End If

                ' A blank rAdd is simply replaced by strIn, so the joined text never starts with a
                ' separator.
                If IsNull(rAdd) Then
                    rAdd = strIn
                ElseIf rAdd Is Nothing Then
                    rAdd = strIn
                ElseIf rAdd = vbNullChar Then
                    rAdd = strIn
                ElseIf rAdd = vbNullString Then
                    rAdd = strIn
                ElseIf rAdd.Length = 0 Then
                    rAdd = strIn
                Else
                    '改行するなら
                    If bolFrontCRLF Then
                        rAdd = rAdd & vbCrLf
                    End If
                    rAdd = rAdd & strSeparator & strIn
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Always puts one space after the separator: rAdd "A", separator "," and strIn "B" give "A,
    ''' B". An empty strIn leaves rAdd alone, a blank rAdd becomes strIn, and a Nothing strIn throws
    ''' on Length.
    ''' </summary>
    Public Sub pAddStringSeparator(ByVal strIn As String, ByVal strSeparator As String, ByRef rAdd As String)

        '文字列がない場合
        If strIn.Length = 0 Then
        ElseIf IsNull(rAdd) Then
            rAdd = strIn
        Else
            rAdd = rAdd & strSeparator & " " & strIn
        End If

    End Sub
#End Region

    ''' <summary>
    ''' VB6 MidB()関数 MidBの動き
    ''' </summary>
    ''' <param name="str">元の文字列</param>
    ''' <param name="Start">切り出し開始位置</param>
    ''' <param name="Length">切り出す文字列の長さ（省略可能）</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Microsoft KB182458
    ''' http://support.microsoft.com/kb/182458/ja
    ''' </remarks>
    Public Function MidB(ByVal str As String,
                         ByVal Start As Integer,
                         Optional ByVal Length As Integer = 0) As String
        ' Cuts by Shift_JIS byte positions instead of by characters, with Start 1-based. For three
        ' full-width characters of two bytes each, Start 3 and Length 2 return the second
        ' character. A Length of 0, or one longer than the bytes left, takes everything from Start
        ' to the end.
        If str = "" Then Return ""

        ' Bytes from Start to the end of the text, counted in Shift_JIS.
        Dim intRestLen As Integer = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(str) - Start + 1

        '切り出す文字列の長さの指定がない場合
        '後ろすべてを対象とする
        If Length = 0 OrElse Length > intRestLen Then
            Length = intRestLen
        End If

        'バイト型配列として切り出す
        Dim sjisEnc As System.Text.Encoding = _
            System.Text.Encoding.GetEncoding("Shift-JIS")
        Dim bytes() As Byte = _
            DirectCast(Array.CreateInstance(GetType(Byte), Length), Byte())
        ' Start must be at least 1 and within the byte length, or Array.Copy throws.
        Array.Copy(sjisEnc.GetBytes(str), Start - 1, bytes, 0, Length)

        '文字列に変換
        Dim buff As String = sjisEnc.GetString(bytes)

        Dim intBuffRestLen As Integer = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(buff) - Start + 1

        '後ろが半端な場合を考慮する
        If Asc(Right(buff, 1)) = 0 Then
            ' A trailing character with code 0 is dropped from the result.
            Return buff.Substring(0, buff.Length - 1)
        ElseIf Length = intBuffRestLen - 1 Then
            Return buff.Substring(0, buff.Length - 1)
        End If
        Return buff
    End Function

    ''' <summary>
    ''' 発生年月の修正、３桁で来たとき４桁にする
    ''' </summary>
    ''' <param name="objIn">文字列の発生年月</param>
    ''' <returns>年を付けた文字列</returns>
    ''' <remarks></remarks>
    Public Function pInDateHosei(ByVal objIn) As String
        ' Completes a month-day code with the current year. If the year is 2016, "125" gives
        ' "20160125" (a zero pads the month) and "1231" gives "20161231". Texts longer than four
        ' characters pass through unchanged, and one or two characters give "".
        pInDateHosei = ""

        Try

            If IsNull(objIn, True) Then
            ElseIf Trim(objIn) = "" Then
            ElseIf Len(objIn) > 4 Then
                pInDateHosei = objIn.ToString
            ElseIf Len(objIn) = 3 Then
                pInDateHosei = CStr(Year(Now)) & "0" & objIn
            ElseIf Len(objIn) = 4 Then
                pInDateHosei = CStr(Year(Now)) & objIn

            End If

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' YYYYMMDD日　年月日文字列 YYYY/MM/DDに変換
    ''' </summary>
    ''' <param name="strDateNum">変換する年月日文字列</param>
    ''' <returns>年月日文字列 YY/MM/DD</returns>
    ''' <remarks></remarks>
    Public Function pInDateHosei2String(ByVal strDateNum As String) As String
        Dim bolWork As Boolean = False
        Dim intLoc As Integer = 0
        Dim intSlashPos As Integer = 0
        Dim strWork As String = ""

        pInDateHosei2String = strDateNum

        ' Slash forms take their own branch below. Because the test is IndexOf > 0, a slash in the
        ' very first position does not count.
        If strDateNum.IndexOf("/") > 0 Then
            bolWork = True
            intLoc = pCountChar(strDateNum, "/"c)
        End If

        Try
            If bolWork = False Then

                If IsNull(strDateNum, True) Then
                ElseIf Trim(strDateNum) = "" Then
                ElseIf Len(strDateNum) = 8 Then
                Else
                    ' Digit-only forms are widened to eight digits. Seven digits get a leading
                    ' "2". Six digits starting with "20" are read as year and month and get day
                    ' "01". Other six-digit texts get the first two digits of the current year, so
                    ' "160125" becomes "20160125" this century. Five digits get the first three
                    ' year digits. Four or three digits get the full current year, as in
                    ' pInDateHosei. Other lengths stay as they came.
                    If Len(strDateNum) = 7 Then
                        'H280125
                        pInDateHosei2String = "2" & strDateNum
                    ElseIf Len(strDateNum) = 6 Then
                        '2016年以降使用してね　略2016年
                        '160125
                        If strDateNum.Substring(0, 2) = "20" Then
                            pInDateHosei2String = strDateNum & "01"
                        Else
                            'XYYMMDD
                            pInDateHosei2String = Mid(Format(Now, "yyyy"), 1, 2) & strDateNum
                        End If

                    ElseIf Len(strDateNum) = 5 Then
                        'XYYYY
                        pInDateHosei2String = Mid(Format(Now, "yyyy"), 1, 3) & strDateNum
                    ElseIf Len(strDateNum) = 4 Then
                        '0125 月日
                        pInDateHosei2String = Year(Now) & strDateNum
                    ElseIf Len(strDateNum) = 3 Then
                        '125
                        pInDateHosei2String = Year(Now) & "0" & strDateNum
                    Else
                        'データ不正配置
                    End If
                End If
            Else
                ' With slashes, a single slash means month/day and gets the current year, so
                ' "1/25" becomes "2016/1/25" in 2016. Otherwise a two-digit year gets "20" in
                ' front and a three-digit year gets "2", while a four-digit year is left alone.
                If intLoc = 1 Then
                    '月日
                    pInDateHosei2String = Now.ToString("yyyy") & "/" & strDateNum
                Else
                    intSlashPos = strDateNum.IndexOf("/")   'スラッシュの位置
                    strWork = strDateNum.Substring(0, intSlashPos)
                    Select Case strWork.Length
                        Case 2
                            pInDateHosei2String = "20" & strDateNum
                        Case 3
                            pInDateHosei2String = "2" & strDateNum
                    End Select
                End If
            End If


        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' 年月日文字列 YYYYMMDDを日付にする
    ''' </summary>
    ''' <param name="strDateNum">YYYYMMDD</param>
    ''' <returns>YYYY/MM/DD</returns>
    ''' <remarks></remarks>
    Public Function pInDateNum2DateString(ByVal strDateNum As String) As String
        ' Returns "" when pInDateNum2Date fails, else the date as yyyy/MM/dd, so "160125" gives
        ' "2016/01/25".
        Dim dtWork As Date = Nothing
        Dim retval As eRetCode = eRetCode.failed
        Dim strWork As String = ""
        retval = pInDateNum2Date(strDateNum, dtWork)
        If retval = eRetCode.failed Then
        Else
            strWork = Format(dtWork, "yyyy/MM/dd")
        End If

        Return strWork
    End Function

    ''' <summary>
    ''' 年月日文字列 YYYYMMDDを日付にする
    ''' </summary>
    ''' <param name="rDate">返して欲しい日付</param>
    ''' <returns>YYYY/MM/DD</returns>
    ''' <remarks></remarks>
    Public Function pInDateNum2Date(ByVal strDateNum As String, ByRef rDate As Date) As eRetCode
        ' rDate is preset to 1980/01/01 so a failed conversion still leaves a defined date. Inputs
        ' of two characters or fewer fail straight away.
        Dim strWork2 As String
        pInDateNum2Date = eRetCode.failed
        rDate = CDate("1980/01/01")

        '-- 出力文字列チェック　文字列ないようの確認
        If Len(strDateNum) <= 2 Then
        Else
            ' The input is first widened by pInDateHosei2String and then checked by
            ' pChkDateYMDNum. The check result goes into the module-wide pRetVal, replacing
            ' whatever another routine left there.
            strDateNum = pInDateHosei2String(strDateNum)
            pRetVal = pChkDateYMDNum(strDateNum)
            If pRetVal = eRetCode.ok Then
                ' Slices the eight digits into year, month and day: "20160125" becomes
                ' "2016/01/25", which is parsed into rDate, and ok is returned.
                strWork2 = Mid(strDateNum, 1, 4) & "/" & Mid(strDateNum, 5, 2) & "/" & Mid(strDateNum, 7, 2)
                If IsDate(strWork2) Then
                    rDate = CDate(strWork2)
                    pInDateNum2Date = eRetCode.ok
                End If
            Else
            End If
        End If

    End Function

    ''' <summary>
    ''' 相当に画像に至る文字列はおかしいのだけれどとりあえず使うちょっとチェックでますよ
    ''' この関数で戻る値の日付でよいですよ
    ''' </summary>
    ''' <param name="strDateNum"></param>
    ''' <param name="rMsg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pChkDateYMDNum(ByVal strDateNum As String, Optional ByRef rMsg As String = Nothing) As eRetCode
        ' Validates a digit-only date in steps and records the reason for rejection: not numeric;
        ' containing double-byte digits (the Shift_JIS byte length differs from the character
        ' length); or shorter than two bytes. Short forms are then widened, and the result must
        ' parse as a date.
        Dim strYear As String
        Dim strMonth As String
        Dim strDay As String
        Dim strDate As String
        pChkDateYMDNum = eRetCode.failed

        '-- msg set
        Dim strMsg As String = "正常" 'デフォルト

        If IsNumeric(strDateNum) = False Then
            strMsg = "数字以外が入力されています."
        ElseIf LenB(strDateNum) <> Len(strDateNum) Then
            strMsg = "全角数字が入力されています."
        ElseIf LenB(strDateNum) < 2 Then
            strMsg = "日付文字列として桁数が足りない."
        Else

            ' Three and four digits take the current year, as in pInDateHosei, and six digits take
            ' "20", so "160125" is checked as 2016/01/25. Other lengths are sliced as they are.
            If Len(strDateNum) = 3 Then
                strDateNum = Year(Now) & "0" & strDateNum
            End If
            If Len(strDateNum) = 4 Then
                strDateNum = Year(Now) & strDateNum
            End If
            If Len(strDateNum) = 6 Then
                strDateNum = "20" & strDateNum
            End If
            strYear = Mid(strDateNum, 1, 4)
            strMonth = Mid(strDateNum, 5, 2)
            strDay = Mid(strDateNum, 7, 2)
            strDate = strYear & "/" & strMonth & "/" & strDay

            If IsDate(strDate) = False Then
                strMsg = "日付として正しくない."
            Else
                pChkDateYMDNum = eRetCode.ok
            End If

        End If

        ' rMsg is written only when the caller passes a string variable that is not Nothing.
        ' Leaving the optional argument out gives no message.
        If IsNothing(rMsg) Then
        Else
            rMsg = strMsg
        End If

    End Function

    ''' <summary>
    ''' 文字列のバイト数を返す
    ''' </summary>
    ''' <param name="objIn">調査文字列</param>
    ''' <returns>調査文字列のバイト数</returns>
    ''' <remarks></remarks>
    Public Function LenB(ByVal objIn) As Integer

        ' Counts the Shift_JIS bytes of the trimmed value, so "あa" gives 3. Blank input, including
        ' spaces only, gives 0.
        If IsNull(objIn, True) Then
            Return 0
        Else
            Dim strin As String = Trim(objIn)  '前後にスペースがあればカット
            Return System.Text.Encoding.GetEncoding("shift-jis").GetByteCount(strin)
        End If

    End Function
    ''' <summary>
    ''' InDateをvbdate
    ''' </summary>
    ''' <param name="varIn"></param>
    ''' <param name="strFormat">"yyyy/MM/dd"</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pIn2Date(ByVal varIn As Object, Optional ByVal strFormat As String = "yyyy/MM/dd") As String
        ' Blank gives "", a non-date is returned as its own text, and a date is formatted with
        ' strFormat, so a Date of 2016/1/5 gives "2016/01/05".
        If IsNull(varIn, True) Then
            pIn2Date = ""
        ElseIf Not IsDate(varIn) Then
            pIn2Date = varIn
        Else
            pIn2Date = Format(varIn, strFormat)
        End If
    End Function

    ''' <summary>
    ''' 時間文字列を確認する
    ''' </summary>
    ''' <param name="strHour">時間文字列</param>
    ''' <returns>正常な時間文字列: eRetCode.ok OK以外: NG</returns>
    ''' <remarks></remarks>
    Public Function pChkHour(ByVal strHour As String, Optional ByVal bolLength0 As Boolean = False) As eRetCode
        ' An empty string is ok only when bolLength0 is True. Anything else must be an hour from 0
        ' to 23, as checked by pChkString2NumFromTo.
        If bolLength0 And strHour.Length = 0 Then
            Return eRetCode.ok
        End If
        Return pChkString2NumFromTo(strHour, 0, 23)

    End Function
    ''' <summary>
    ''' 分文字列を確認する
    ''' </summary>
    ''' <param name="strMinute">分文字列</param>
    ''' <returns>正常な分文字列: eRetCode.ok OK以外: NG</returns>
    ''' <remarks></remarks>
    Public Function pChkMinuite(ByVal strMinute As String, Optional ByVal bolLength0 As Boolean = False) As eRetCode
        ' Same rule as pChkHour, with a range of 0 to 59 for minutes.
        If bolLength0 And strMinute.Length = 0 Then
            Return eRetCode.ok
        End If
        Return pChkString2NumFromTo(strMinute, 0, 59)
    End Function

    Public Function pChkString2NumFromTo(ByVal strIn As String, ByVal intFrom As Integer, ByVal intTo As Integer) As eRetCode
        pChkString2NumFromTo = eRetCode.ok
        ' CInt rounds the number before the range test, so "23.6" becomes 24 and fails an hour
        ' check. Text that IsNumeric rejects is failed, even though the conversion produced 0.
        Dim intHouWk As Integer = CInt(pIn2Number(strIn))
        If IsNumeric(strIn) = False Then
            pChkString2NumFromTo = eRetCode.failed
        Else
            If intHouWk > intTo Then
                pChkString2NumFromTo = eRetCode.failed
            ElseIf intHouWk < intFrom Then
                pChkString2NumFromTo = eRetCode.failed
            Else
            End If
        End If
    End Function

    ''' <summary>
    ''' 引数のString型変数は数字のみであるか
    ''' </summary>
    ''' <param name="strIn">検査対象</param>
    ''' <returns>数字のみでできている True それ以外: False</returns>
    ''' <remarks></remarks>
    Public Function pChkNumber(ByVal strIn As String) As Boolean
        ' Strips commas, periods and plus and minus signs, then requires the rest to be digits
        ' only: "-1,234.5" passes and "12a" fails. Text that is empty after stripping, such as ""
        ' or "+", counts as a number. The .NET \d class also accepts full-width and other Unicode
        ' digits.
        pChkNumber = True
        Dim r As System.Text.RegularExpressions.Regex
        r = New System.Text.RegularExpressions.Regex("[^\d]")
        strIn = strIn.Replace(",", "")
        strIn = strIn.Replace(".", "")
        strIn = strIn.Replace("-", "")
        strIn = strIn.Replace("+", "")
        If strIn.Length = 0 Then
            pChkNumber = True
        Else
            Dim strAfter As String = r.Replace(strIn, "")
            If strAfter = strIn Then
                pChkNumber = True
            Else
                pChkNumber = False
            End If
        End If
    End Function
    ''' <summary>
    ''' 文字列にアルファベットがあればTrue ない場合False
    ''' </summary>
    ''' <param name="strIn">検査対象の文字</param>
    ''' <returns>True: アルファベットあり False: アルファベットなし</returns>
    ''' <remarks></remarks>
    Public Function pChkAlphabet(ByVal strIn As String) As Boolean
        ' Looks for an uppercase A to Z anywhere in the text with a case-sensitive pattern, so
        ' "abc" gives False and "aBc" gives True. A Nothing input lands in the Catch and gives
        ' False.
        pChkAlphabet = False

        Try
            '正規表現オブジェクトを作成
            Dim reg As New System.Text.RegularExpressions.Regex("[A-Z]")

            'IsMatchメソッドで正規表現と一致するか調べる。
            pChkAlphabet = reg.IsMatch(strIn)

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' 全角英数･記号を半角変換する。
    ''' 半角変換する英数･記号は以下の通り。
    ''' ０.........９
    ''' Ａ.........Ｚ
    ''' ａ.........ｚ
    '''：，－\u3000
    ''' </summary>
    ''' <param name="s">全角英数･記号を含む文字列</param>
    ''' <returns>全角英数･記号を半角変換した文字列</returns>
    Public Function pConvAlphabetNumToNarrow(ByVal s As String) As String
        '正規表現オブジェクトの作成
        Dim r As New System.Text.RegularExpressions.Regex( _
                                        "[０-９Ａ-Ｚａ-ｚ：，－\u3000]+")
        'マッチ相手は全角英数･記号の連続すべて
        'マッチした文字列が全角英数･記号である間、繰り返し呼ばれる
        Dim rtn As String = r.Replace(s, New System.Text.RegularExpressions.MatchEvaluator(
                                                    AddressOf strReplacer))
        ' Each run of full-width digits, letters, colon, comma, minus or ideographic space
        ' (U+3000) is handed to strReplacer, which narrows it with StrConv, so "ＡＢ１２" becomes
        ' "AB12". Characters outside the pattern, such as kana, are left as they are.
        Return rtn
    End Function
    ''' <summary>
    ''' MatchEvaluator callback: returns the matched run in half-width form.
    ''' </summary>
    Public Function strReplacer(ByVal m As System.Text.RegularExpressions.Match) As String

        '半角に変換して返す
        Return StrConv(m.Value, VbStrConv.Narrow)

    End Function


#Region ""

    'ファイル　→PC→コンピュータ名などなど

    ''' <summary>
    ''' ComputerNameを返す
    ''' </summary>
    ''' <returns>Win32DeviceのComputerNameをreturnする</returns>
    ''' <remarks>V2016.04.06</remarks>
    Public Function pGetComputerName() As String
        ' ComputerName を取得
        Return Environment.MachineName.ToString
    End Function

#End Region

    ''' <summary>
    ''' 接続ストリングを返す
    ''' </summary>
    ''' <param name="strCmd"></param>
    ''' <param name="rUser"></param>
    ''' <param name="rPass"></param>
    ''' <param name="rConn"></param>
    ''' <param name="rMsg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pInCommand2UserPassConnA(ByVal strCmd As String, _
                                    ByRef rUser As String, _
                                    ByRef rPass As String, ByRef rConn As String, _
                                    ByRef rMsg As String) As eRetCode
        ' Parses text of the form user/password@connection into its three parts, so "u/p@host"
        ' gives "u", "p" and "host". The function returns ok on every path, so callers must treat
        ' a non-empty rMsg as the failure signal.
        Dim strSpl(0) As String
        rUser = ""
        rPass = ""
        rConn = ""
        rMsg = ""
        If InStr(strCmd, "@") = 1 Then
            rMsg = "引数に接続文字列が未設定のようです.:" & strCmd
        Else
            strSpl = Split(strCmd, "@")
            ' Exactly one @ is required once the leading-@ case is excluded. Any other count,
            ' including none, produces this message.
            If UBound(strSpl) <> 1 Then
                rMsg = "引数が所定の書式になっていません.@ が多い:" & strCmd
            Else
                rConn = strSpl(1)

                If InStr(strSpl(0), "/") = 0 Then
                    rMsg = "引数が所定の書式になっていません./ なし:" & strCmd
                Else
                    strSpl = Split(strSpl(0), "/")
                    If UBound(strSpl) <> 1 Then
                        rMsg = "引数が所定の書式になっていません./ が多い:" & strCmd
                    Else
                        rUser = strSpl(0)
                        rPass = strSpl(1)
                        Console.WriteLine(" 引数　　　　　." & Replace(strCmd, "/" & rPass & "@", "/****@"))
                        Console.WriteLine(" 分析　　　　　." & rUser & "/" & "****" & "@" & rConn)
                    End If

                End If
            End If
        End If
        Return eRetCode.ok
    End Function
    ''' <summary>
    '''現在稼働中のサーバーの稼働時間を獲得する
    ''' </summary>
    ''' <returns>System Up Time: 日数-時:分</returns>
    ''' <remarks></remarks>
    Public Function pGetSyetemUpTime() As String
        ' Reads the System Up Time performance counter and formats it as days-hours:minutes, so 3
        ' days 4 hours 5 minutes gives "03-04:05". Any failure, such as a missing counter, yields
        ' "".
        pGetSyetemUpTime = ""
        Try

            Dim pc = New PerformanceCounter("System", "System Up Time")
            ' The first NextValue call only primes the counter; the value used is the second read.
            pc.NextValue()
            Dim ts = TimeSpan.FromSeconds(pc.NextValue().ToString())
            Dim s = Format(ts.Days, "00") & "-" & Format(ts.Hours, "00") & ":" & Format(ts.Minutes, "00")
            pGetSyetemUpTime = s

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' 起動してから1440分が上限
    ''' あとは stopする日付設定にして
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetSyetemUpMinutes() As Integer
        ' Adds the hours and minutes of the uptime, so 2 hours 30 minutes gives 150, and a result
        ' under one day stays below 1440.
        Dim intHour As Integer = 0
        Dim intDay As Integer = 0
        Dim intMinuites As Integer = 0
        pGetSyetemUpMinutes = 0

        Try

            Dim pc = New PerformanceCounter("System", "System Up Time")
            pc.NextValue()
            Dim ts = TimeSpan.FromSeconds(pc.NextValue().ToString())
            intDay = ts.Days
            intHour = ts.Hours
            intMinuites = ts.Minutes + intHour * 60
            ' One or more whole days report the cap of 1440. Errors report 0.
            If intDay >= 1 Then
                intMinuites = 1440
            End If
        Catch ex As Exception

        End Try

        pGetSyetemUpMinutes = intMinuites

    End Function

    ''' <summary>
    ''' 指定文字のバイト数を獲得する
    ''' </summary>
    ''' <param name="strString">文字列名</param>
    ''' <param name="strChar">数える文字</param>
    ''' <returns>指定数</returns>
    ''' <remarks></remarks>
    Public Function pGetStringCharCount(ByVal strString As String, ByVal strChar As String) As Integer
        ' Counts by byte width: the number of bytes lost when every strChar is removed. "a,b,c"
        ' with "," gives 2, while a character two bytes wide under the default code page counts 2
        ' for each occurrence.
        Dim intWork1 As Integer = pLenByte(strString)
        Dim intWork2 As Integer = pLenByte(strString.Replace(strChar, ""))
        Return intWork1 - intWork2
    End Function

    ''' <summary>
    ''' OSのバージョンを獲得する
    ''' </summary>
    ''' <param name="eReturn"> V2017.07.18</param>
    ''' <returns> V2017.07.18</returns>
    ''' <remarks>1.0.36</remarks>
    Public Function pGetOSVersionEX(ByVal eReturn As eOsVerReturn) As String
        '文字列を表すStringのVersionStringプロパティに、
        'OSバージョン情報が文字列で得られます
        pGetOSVersionEX = System.Environment.OSVersion.VersionString
        ' The short form uppercases the text, shortens "SERVICE PACK" to "Sp", and drops
        ' everything up to and including "NT". "Microsoft Windows NT 1.2 Service Pack 3" becomes "
        ' 1.2 Sp 3".
        If eReturn = eOsVerReturn.rShout Then
            pGetOSVersionEX = UCase(pGetOSVersionEX)
            pGetOSVersionEX = Replace(pGetOSVersionEX, "SERVICE PACK", "Sp")
            pGetOSVersionEX = Mid(pGetOSVersionEX, InStr(pGetOSVersionEX, "NT") + 2)
        End If
    End Function
    ''' <summary>
    ''' OS のバージョンを返す
    ''' </summary>
    ''' <returns>V7では　「7 Professional Sp1 (Build 7601)」</returns>
    ''' <remarks>V2016.04.06</remarks>
    Public Function pGetOSVersionEX() As String

        'Win32_OperatingSystemクラスから首次を獲得する。
        'Win32_OperatingSystemクラスは常に１つだけ存在する。
        'The Win32_OperatingSystem WMI class represents a Windows-based operating system installed on a computer.
        'コンピュータにインストールされている Windows ベースのオペレーティング システムを表します。
        pGetOSVersionEX = System.Environment.OSVersion.VersionString
        ' Starts from the Environment version string and replaces it with the WMI
        ' Win32_OperatingSystem caption when the query succeeds. Any failure keeps that fallback.
        Try
            Dim mc As Management.ManagementClass = _
                New Management.ManagementClass("Win32_OperatingSystem")
            Dim mos As Management.ManagementObjectCollection = mc.GetInstances()
            Dim strCaption As String = ""
            Dim strVersion As String = ""

            ' Only the last instance returned is kept, since the caption and version are
            ' overwritten on each pass.
            For Each mo As Management.ManagementObject In mos
                strCaption = mo.Item("Caption").ToString()
                strVersion = mo.Item("Version").ToString()
            Next mo

            ' The vendor word "Microsoft" is removed from every caption, and for server editions
            ' "Windows" is removed too, so a server caption shrinks to text starting with "Server"
            ' after trimming.
            strCaption = strCaption.Replace("Microsoft", "")
            If strCaption.ToLower.IndexOf("server") > -1 Then
                strCaption = strCaption.Replace("Windows", "")
            End If
            pGetOSVersionEX = strCaption.Trim
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' 配列に値を追加する関数
    ''' </summary>
    ''' <param name="strAdd">入れる文字列</param>
    ''' <param name="rArrange">入れる先の配列（Reference渡し）</param>
    ''' <remarks></remarks>
    Public Sub pAddArrange2Moji(ByVal strAdd As String, ByRef rArrange() As String)
        ' Adds strAdd unless an equal element already exists, growing the array by one with ReDim
        ' Preserve. {"a","b"} plus "c" gives {"a","b","c"}, and adding "a" changes nothing. An
        ' array with no elements (upper bound -1) or with a blank first element is restarted with
        ' strAdd as its only element.
        Dim i As Integer = 0
        Dim iArea As Integer = UBound(rArrange)
        Dim bolExist As Boolean = False
        Dim bolInit As Boolean = False

        If iArea = -1 Then
            bolInit = True
        Else

            For i = 0 To UBound(rArrange)
                If i = 0 Then
                    ' A blank first element marks the array as unused, and any later elements are
                    ' discarded by the ReDim below.
                    If IsNull(rArrange(i)) Then
                        bolInit = True
                        bolExist = False
                        Exit For
                    End If
                End If
                If strAdd = rArrange(i) Then
                    bolExist = True
                    Exit For
                End If
            Next
        End If

        If bolExist = False Then

            If bolInit Then
                iArea = 0
                ReDim rArrange(0)
            Else
                iArea = iArea + 1
                ReDim Preserve rArrange(iArea)
            End If

            rArrange(iArea) = strAdd

        End If
    End Sub
    ''' <summary>
    ''' pstrMoji と 戻す配列の文字列要素
    ''' </summary>
    ''' <param name="strMoji">処理する文字列</param>
    ''' <param name="strArray">調査する文字列要素を持っている文字列配列</param>
    ''' <param name="bolUpper">UpperCase/Lowercase文字列識別</param>
    ''' <param name="bolFind">「strMoji内にstrAreyにある文字列が含まれている」を評価する場合: true</param>
    ''' <returns>調査値合致： OK, 不合致: failed</returns>
    ''' <remarks></remarks>
    Public Function pChkArray(ByVal strMoji As String, ByVal strArray() As String, Optional ByVal bolUpper As Boolean = False, _
                              Optional ByVal bolFind As Boolean = False) As eRetCode
        ' Returns ok at the first element that equals strMoji or, with bolFind, at the first
        ' element contained in strMoji. bolUpper uppercases both sides first. "ABCDEF" against
        ' {"cd"} is ok with both flags and failed without bolUpper. With bolFind, an empty element
        ' counts as contained, because InStr finds an empty string at position 1.
        pChkArray = eRetCode.failed
        Dim i As Integer = 0

        If bolUpper Then
            strMoji = UCase(strMoji)
            If bolFind Then
                For i = 0 To strArray.Length - 1
                    If InStr(strMoji, UCase(strArray(i))) > 0 Then
                        Return eRetCode.ok
                    End If
                Next
            Else
                For i = 0 To strArray.Length - 1
                    If strMoji = UCase(strArray(i)) Then
                        Return eRetCode.ok
                    End If
                Next
            End If
        Else
            If bolFind Then
                For i = 0 To strArray.Length - 1
                    If InStr(strMoji, strArray(i)) > 0 Then
                        Return eRetCode.ok
                    End If
                Next
            Else
                For i = 0 To strArray.Length - 1
                    If strMoji = strArray(i) Then
                        Return eRetCode.ok
                    End If
                Next
            End If

        End If

    End Function

    ''' <summary>
    ''' アプリケーションが起動中か否かを調べる
    ''' </summary>
    ''' <returns>起動している場合： ok, 起動していない場合：failed</returns>
    Public Function pAppPrevius() As eRetCode
        ' Another instance is assumed when more than one process shares this process's name; the
        ' current process is included in the count. ok means a duplicate is running.
        Dim myProcessName As String = System.Diagnostics.Process.GetCurrentProcess().ProcessName
        Dim myProcesses() = System.Diagnostics.Process.GetProcessesByName(myProcessName)
        If myProcesses.Length > 1 Then
            Return eRetCode.ok
        Else
            Return eRetCode.failed
        End If
    End Function
    Public Sub pAppEnd()
        ' Terminates the whole process with exit code 0.
        System.Environment.Exit(0)
    End Sub
    ''' <summary>
    ''' アプリケーションが起動中か否かを調べる
    ''' </summary>
    ''' <returns>起動している場合： ok, 起動していない場合：failed</returns>
    Public Function pAppPreviusTitle(ByVal strAppTitle As String) As eRetCode
        ' Scans all processes for a main window title exactly equal to strAppTitle, skipping
        ' processes that have no title. Returns ok at the first match and failed if there is none.
        pAppPreviusTitle = eRetCode.failed
        Dim p As Process
        For Each p In System.Diagnostics.Process.GetProcesses()
            If p.MainWindowTitle.Length <> 0 Then
                'タイトルがあるアプリケーションのとき、タイトルを比較する
                If p.MainWindowTitle = strAppTitle Then
                    Return eRetCode.ok
                End If
            End If
        Next

    End Function

    Public Function pRound(ByVal dblNum As Double, ByVal iDigits As Integer) As Double
        ' Rounds half away from zero at iDigits decimals. 1.25 at one digit gives Floor(12.5 +
        ' 0.5) / 10 = 1.3, and -1.25 gives Ceiling(-12.5 - 0.5) / 10 = -1.3. A negative iDigits
        ' returns the number unchanged.
        If iDigits < 0 Then Return dblNum
        Dim dblN As Double = Math.Pow(10, iDigits)
        If dblNum > 0 Then
            Return Math.Floor(dblNum * dblN + 0.5) / dblN
        Else
            Return Math.Ceiling(dblNum * dblN - 0.5) / dblN
        End If
    End Function

    ''' <summary>
    ''' 小数点以下を切り上げる
    ''' </summary>
    ''' <param name="dblNum"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pRoundUp(ByVal dblNum As Double) As Double
        Dim dblNum2 As Double
        pRoundUp = dblNum
        Try
            ' Ceiling moves toward positive infinity, so 1.2 gives 2 and -1.5 gives -1.
            dblNum2 = System.Math.Ceiling(dblNum)
            pRoundUp = dblNum2
        Catch ex As Exception
            pRoundUp = dblNum
        End Try
    End Function

    ''' <summary>
    ''' 有効桁数以下を切り捨てた数値を求めます。
    ''' </summary>
    ''' <param name="dblNum">切り捨てをかけたい左の数</param>
    ''' <param name="bolModeTruncate">truncateイズムへ　2015.9.16</param>
    ''' <returns>切り捨て後の値 設定に問題があれば dblNum</returns>
    ''' <remarks></remarks>
    Public Function pRoundCut(ByVal dblNum As Double, Optional ByVal bolModeTruncate As Boolean = True) As Double
        ' Truncate drops the fraction toward zero and Floor moves toward negative infinity. -1.5
        ' gives -1 with bolModeTruncate and -2 without; positive numbers give the same result
        ' either way.
        If bolModeTruncate = True Then
            Try
                pRoundCut = Math.Truncate(dblNum)
            Catch ex As Exception
                pRoundCut = dblNum
            End Try
        Else
            Try
                pRoundCut = Math.Floor(dblNum)
            Catch ex As Exception
                pRoundCut = dblNum
            End Try
        End If
    End Function

    ''' <summary>
    ''' 現在稼働中のUSERを特律する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>V2015.12.03</remarks>
    Public Function pGetUserName() As String
        pGetUserName = ""
        Try
            pGetUserName = System.Environment.UserName
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' 現在ログイン中のユーザーの名前を返す
    ''' </summary>
    ''' <param name="strDomainName">ドメイン名</param>
    ''' <returns>ユーザーのフルネーム</returns>
    ''' <remarks></remarks>
    Public Function pGetUserNameFullJP(ByVal strDomainName As String) As String
        pGetUserNameFullJP = ""
        Try
            Dim strWork As String = "WinNT://" & strDomainName & "/" & pGetUserName()
            Dim myUser As System.DirectoryServices.DirectoryEntry
            myUser = New System.DirectoryServices.DirectoryEntry(strWork)
            pGetUserNameFullJP = myUser.Properties("FullName").Value.ToString
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' DEBUGモード判定
    ''' </summary>
    ''' <returns>debugモードの場合 True</returns>
    ''' <remarks></remarks>
    Public Function pGetDebugMode() As Boolean
        ' Uppercases the application path, passes it to pGetFilePathName2FileNameNet, and reports
        ' True when the returned text contains DEBUG.
        Dim strw As String = pGetFilePathName2FileNameNet(pGetAppPath.ToUpper)
        If strw.IndexOf("DEBUG") = -1 Then
            Return False
        Else
            Return True
        End If
    End Function

    'コード変換していく
    ''' <summary>
    ''' コード。と名称を変換しコードのみ返す。
    ''' </summary>
    ''' <param name="strIn">コード・名称入力</param>
    ''' <returns>コードのみ</returns>
    ''' <remarks></remarks>
    Public Function pGetCodeNameToCode(ByVal strIn As String, Optional ByVal strSeparator As String = vbTab) As String

        '返す文字列に入力文字列を設定する。
        pGetCodeNameToCode = strIn

        'タブに区切られた２つの文字列としてコードと名称を分ける。
        Dim astrCodeName() As String = Nothing
        ' Only text that splits into exactly two parts is changed: "01", Tab, "Apple" gives "01".
        ' A text with no separator, or with two separators, is returned whole.
        astrCodeName = Split(strIn, strSeparator)

        If astrCodeName.Length = 2 Then
            pGetCodeNameToCode = astrCodeName(0).Trim
        End If

    End Function

    Public Function pSeparatorStringTostrSecond(ByVal strIn As String, ByVal strSeparator As String) As String

        '返す文字列に入力文字列を設定する。
        pSeparatorStringTostrSecond = strIn

        'タブに区切られた２つの文字列としてコードと名称を分ける。
        Dim astrCodeName() As String = Nothing
        astrCodeName = Split(strIn, strSeparator)

        ' Returns the trimmed second part whenever there are at least two parts and ignores the
        ' rest, so "a,b,c" with "," gives "b".
        If astrCodeName.Length > 1 Then
            pSeparatorStringTostrSecond = astrCodeName(1).Trim
        End If

    End Function
    ''' <summary>
    ''' コード。と名称を変換し名称のみ返す。
    ''' </summary>
    ''' <param name="strIn">コード・名称入力</param>
    ''' <returns>名称のみ</returns>
    ''' <remarks></remarks>
    Public Function pGetCodeNameToName(ByVal strIn As String, Optional ByVal strSeparator As String = vbTab) As String
        'タブで区切られたコードと名称を名称だけにする。

        '返す文字列に入力文字列を設定する。
        pGetCodeNameToName = strIn

        'タブに区切られた２つの文字列としてコードと名称を分ける。
        Dim astrCodeName() As String = Nothing
        astrCodeName = Split(strIn, strSeparator)

        ' Counterpart of pGetCodeNameToCode for the second part: "01", Tab, "Apple" gives "Apple".
        ' Any other number of parts returns the input unchanged.
        If astrCodeName.Length = 2 Then
            pGetCodeNameToName = astrCodeName(1).Trim
        End If

    End Function


    ''' <summary>
    ''' Functionの概要：文字列の長さ(バイト数)を返す。
    ''' </summary>
    ''' <param name="MojiStr">戻り値：指定された文字の長さ(byte数)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pLenByte(ByVal MojiStr As String) As Long
        ' Byte length in the system default encoding. An empty string gives an empty array whose
        ' upper bound is -1, hence 0. A Nothing input makes GetBytes throw, and the fallback LenB
        ' returns 0 for it.
        pLenByte = 0
        Try
            Dim hairetu() As Byte = System.Text.Encoding.Default.GetBytes(MojiStr)
            pLenByte = UBound(hairetu) + 1
        Catch ex As Exception
            pLenByte = LenB(MojiStr)
        End Try


    End Function


    ''' <summary>
    ''' 文字列を追加する関数
    ''' </summary>
    ''' <param name="strMoto">文字列を追加される変数(Reference渡し)</param>
    ''' <param name="strAdd">文字列</param>
    ''' <param name="bolCRLF">改行を入れるかどうか。伝送する場合: True</param>
    ''' <remarks></remarks>
    Public Sub pMojiAdd(ByRef strMoto As String, ByVal strAdd As String _
                        , Optional ByVal bolCRLF As Boolean = False)

        ' A blank strAdd leaves strMoto as it is. Otherwise strAdd is appended, after a CRLF when
        ' bolCRLF is set, even when strMoto is empty, so the result can begin with a line break.
        If pIn2String(strAdd) = "" Then

        ElseIf bolCRLF Then
            strMoto = strMoto & vbCrLf & strAdd
        Else
            strMoto = strMoto & strAdd
        End If
    End Sub

    ''' <summary>
    ''' 埋め込まれたNULL文字(Chr(0))以降を削った文字列を返す関数
    ''' </summary>
    ''' <param name="inWord">変換する文字列</param>
    ''' <returns>変換種の文字列</returns>
    ''' <remarks></remarks>
    Public Function pTrimChr0(ByVal inWord As String) As String
        ' Cuts the text at the first Chr(0): "ab" & Chr(0) & "cd" gives "ab". Text without one is
        ' returned unchanged.
        Dim pos1 As Integer
        '-- NULL文字(Chr(0))が埋め込まれていたら、以降を削る
        pos1 = InStr(inWord, Chr(0))
        If pos1 > 0 Then
            pTrimChr0 = Left(inWord, pos1 - 1)
        Else
            pTrimChr0 = inWord
        End If
    End Function

    ''' <summary>
    ''' 指定文字数を返す:2015.6.1
    ''' </summary>
    ''' <param name="strAll">文字列</param>
    ''' <param name="strChar">調査する文字</param>
    ''' <returns>その文字の数</returns>
    ''' <remarks></remarks>
    Public Function pGetCharCount(ByVal strAll As String, ByVal strChar As Char) As Integer
        pGetCharCount = 0
        Try
            ' Counts occurrences by comparing lengths before and after removing the character, so
            ' "a,b,c" with "," gives 2. A Nothing input falls into the Catch and gives 0.
            pGetCharCount = strAll.Length - strAll.Replace(strChar.ToString, "").Length
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' 現在稼働中のPCのドメインを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>V7.1</remarks>
    Public Function pGetDomainName() As String
        pGetDomainName = ""
        Try
            pGetDomainName = System.Environment.UserDomainName

        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' Appのローカルに作成されるSettingのパスが返る
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetFolderAppPathSetting() As String
        ' Each call rebuilds the path of the Setting folder under the application path and asks
        ' pCreateFolder to create it before returning.
        Dim strWork As String
        strWork = pAdd_PathFileNet(pGetAppPath, "Setting")
        pCreateFolder(strWork)
        pGetFolderAppPathSetting = strWork
    End Function
    ''' <summary>
    ''' Appのローカルに作成されるLogのパスが返る
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetFolderAppPathLog() As String
        Dim strWork As String
        strWork = pAdd_PathFileNet(pGetAppPath, "Log")
        pCreateFolder(strWork)
        pGetFolderAppPathLog = strWork
    End Function

    ''' <summary>
    ''' Appのローカルに作成されるLogのパスが返る 名前はどうでも
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetPathAppPathLog() As String
        ' Returns the same folder as pGetFolderAppPathLog.
        Return pGetFolderAppPathLog()
    End Function
    Public Function pGetPathAppPathSetting() As String
        Return pGetFolderAppPathSetting()
    End Function
    ''' <summary>
    ''' Same pattern for the LogErr folder, which the log writers use when bolErrFoloder is set.
    ''' </summary>
    Public Function pGetFolderAppPathLogErr() As String
        Dim strWork As String
        strWork = pAdd_PathFileNet(pGetAppPath, "LogErr")
        pCreateFolder(strWork)
        pGetFolderAppPathLogErr = strWork
    End Function

    Public Function pGetPathAppPathLogErr() As String
        Return pGetFolderAppPathLogErr()
    End Function
    ''' <summary>
    ''' 特定のドメインであればtrue
    ''' </summary>
    ''' <param name="bolUserCheck">ユーザーまで調べる場合on</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pNGDomainTOA(Optional bolUserCheck As Boolean = False) As Boolean
        ' True when the user's domain, compared in lower case, equals one of two fixed names. With
        ' bolUserCheck, the user name must also equal one of two fixed names.
        pNGDomainTOA = False
        Dim strWork As String = pGetDomainName()
        Dim strWork2 As String = pGetUserName.ToLower
        Dim bolUser As Boolean = False
        If bolUserCheck = False Then
        ElseIf strWork2 = "exampleuser" Then
            bolUser = True
        ElseIf strWork2 = "exampleco" Then
            bolUser = True
        End If
        If strWork.ToLower = "exampleco" Then
            If bolUserCheck = False Then
                pNGDomainTOA = True
            ElseIf bolUser = True Then
                pNGDomainTOA = True
            Else
                pNGDomainTOA = False
            End If
        ElseIf strWork.ToLower = "exampleco.example" Then
            If bolUserCheck = False Then
                pNGDomainTOA = True
            ElseIf bolUser = True Then
                pNGDomainTOA = True
            Else
                pNGDomainTOA = False
            End If
        Else
            pNGDomainTOA = False
        End If
    End Function


    ''' <summary>
    ''' シャットダウンをバッチにて支持する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub pOSShoutDownBat()

        ' Writes a one-line batch file into the temp folder and runs it without a window. The
        ' shutdown command in it powers the machine off after a 10-second delay. Errors are shown
        ' in a message box rather than returned.
        Dim strPath As String = pGetPath2Temp() 'パスを取得する。
        Dim strWork As String = "runshutdown.bat"
        Dim strError As String = ""
        Dim pInfo As New ProcessStartInfo()
        Try
            strWork = pAdd_PathFile(strPath, strWork)

            'バッチをアウトプットする
            Dim wFile As New System.IO.StreamWriter(strWork, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            ' pOSRebootBat uses the same folder and file name, so each run overwrites the batch
            ' left by the previous one.
            wFile.WriteLine("shutdown -s -t 10")
            wFile.Close()

            'パスの定義
            pInfo.FileName = strWork 'パス
            ' CreateNoWindow only takes effect when UseShellExecute is False.
            pInfo.CreateNoWindow = True 'CreateNoWindowをtrueにする。
            pInfo.UseShellExecute = False 'UseShellExecuteをfalseにする。
            System.Diagnostics.Process.Start(pInfo)
        Catch ex As Exception
            strError = "pOSShoutDownBat.でエラーがありました." & vbCrLf & ex.Message & vbCrLf & "のエラーがありました."
            MsgBox(strError, MsgBoxStyle.Critical, "確認")
        Finally
            '後片付け
        End Try

    End Sub

    ''' <summary>
    ''' WINCMDのREBOOTバッチ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub pOSRebootBat()
        Dim strPath As String = pGetPath2Temp() 'パスを取得する。
        Dim strWork As String = "runshutdown.bat"
        Dim strError As String = ""
        Dim pInfo As New ProcessStartInfo()
        Try
            strWork = pAdd_PathFile(strPath, strWork)

            'バッチをアウトプットする
            Dim wFile As New System.IO.StreamWriter(strWork, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            ' Same as pOSShoutDownBat, except that the command restarts (-r) instead of shutting
            ' down (-s).
            wFile.WriteLine("shutdown -r -t 10")
            wFile.Close()

            'パスの定義
            pInfo.FileName = strWork 'パス
            pInfo.CreateNoWindow = True 'CreateNoWindowをtrueにする。
            pInfo.UseShellExecute = False 'UseShellExecuteをfalseにする。
            System.Diagnostics.Process.Start(pInfo)
        Catch ex As Exception
            strError = "pOSRebootBat.でエラーがありました." & vbCrLf & ex.Message & vbCrLf & "のエラーがありました."
            MsgBox(strError, MsgBoxStyle.Critical, "確認")
        Finally
            '後片付け
        End Try

    End Sub
    ''' <summary>
    ''' WMIを使ってPCをシャットダウン
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub pOSShoutDownWMI()

        ' Calls Win32Shutdown on the local operating system object through WMI. Impersonation plus
        ' EnablePrivileges lets the call use the shutdown privilege without pAdjustToken.
        ' Exceptions are not caught here and reach the caller.
        Dim oConnOpt As New System.Management.ConnectionOptions
        oConnOpt.Impersonation = System.Management.ImpersonationLevel.Impersonate
        oConnOpt.EnablePrivileges = True

        Dim oScope As New System.Management.ManagementScope("\ROOT\CIMV2", oConnOpt)
        oScope.Connect()

        Dim oQuery As New System.Management.ObjectQuery("select * from Win32_OperatingSystem")
        Dim oSearcher As New System.Management.ManagementObjectSearcher(oScope, oQuery)

        For Each oResult As System.Management.ManagementObject In oSearcher.Get

            Dim oInParams As System.Management.ManagementBaseObject = oResult.GetMethodParameters("Win32Shutdown")
            'シャットダウン
            oInParams.Item("Flags") = 1
            ' Flags 1 requests a shutdown, and 0 is passed for the reserved parameter.
            oInParams.Item("Reserved") = 0

            Dim oOutParams As System.Management.ManagementBaseObject = oResult.InvokeMethod("Win32Shutdown", oInParams, Nothing)

            oResult.Dispose()

        Next

        oSearcher.Dispose()

    End Sub
    ''' <summary>
    '''強制再起動
    ''' </summary>
    ''' <remarks></remarks>
    Enum ExitWindows
        ''' <summary>
        ''' Flag values for ExitWindowsEx. EWX_FORCE and EWX_FORCEIFHUNG can be combined with an
        ''' action using Or to close applications without waiting for them.
        ''' </summary>
        EWX_LOGOFF = 0
        EWX_SHUTDOWN = 1
        EWX_REBOOT = 2
        EWX_POWEROFF = 8
        EWX_RESTARTAPPS = 64
        EWX_FORCE = 4
        EWX_FORCEIFHUNG = 16
    End Enum

    ' システム制御関数
    Declare Function ExitWindowsEx Lib "user32.dll" (
        ByVal uFlags As ExitWindows,
        ByVal dwReason As Integer) As Boolean

    ''' <summary>
    ''' 再起動
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub pOSReboot()
        ' Enables the shutdown privilege first, because ExitWindowsEx refuses to reboot from a
        ' process that has not enabled it. Exceptions are swallowed, and the caller receives no
        ' result either way.
        Try
            '権限取得
            pAdjustToken()

            '再起動
            ExitWindowsEx(ExitWindows.EWX_REBOOT, 0)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' テキストファイルをopenする
    ''' </summary>
    ''' <param name="strFile">フルパスファイルネーム</param>
    ''' <remarks></remarks>
    Public Sub pOpenTextFile(ByVal strFile As String)
        Try
            ' Starts the file through the shell, so Windows opens it with whatever program is
            ' associated with its extension. A missing file or a missing association ends in the
            ' message box.
            Dim p As System.Diagnostics.Process = System.Diagnostics.Process.Start(strFile)
        Catch ex As Exception
            Dim strError As String = "テキストファイルを開けませんでした." & vbCrLf & ex.Message & vbCrLf & "のエラーがありました."
            MsgBox(strError, MsgBoxStyle.Critical, "確認")
        End Try

    End Sub

    ''' <summary>
    ''' Shell API that reports the program associated with a file. A return value above 32 means
    ''' success, and lpResult then holds that program's path.
    ''' </summary>
    Declare Function FindExecutable Lib "shell32.dll" (ByVal lpFile As String,
                                           ByVal lpDirectory As String,
                                           ByVal lpResult As System.Text.StringBuilder) As Integer
    ''' <summary>
    ''' 指定されたファイルに関連づけられた実行ファイルを取得します.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub pOpenFileTextEditor(ByVal strFile As String)
        ' Finds the program associated with .txt files and opens strFile in it, even when strFile
        ' has a different extension. The result buffer holds 255 characters.
        Dim execute As New System.Text.StringBuilder(255)
        Dim cutFolder As String = pGetPath2AppTemp()
        Dim cutFileName As String = pAdd_PathFileNet(cutFolder, "Text.txt")
        Dim errormsg As New System.Text.StringBuilder(255)
        Try

            ' FindExecutable needs an existing file, so a small Text.txt is written in the
            ' application temp folder first and deleted once the lookup succeeds.
            basFile.pSaveFileText(cutFileName, "text", False)

            ' A result of 32 or below means the lookup failed, and nothing is opened or reported.
            If (FindExecutable(cutFileName, Nothing, execute) > 32) Then
                pFileDelete(cutFileName, "")
                pDoevents()
                'テキストファイルをオープン
                Dim p As System.Diagnostics.Process = System.Diagnostics.Process.Start(execute.ToString().Trim(), """" & strFile & """")
            Else
            End If
        Catch ex As Exception
            Dim strError As String = "テキストファイルを開けませんでした." & vbCrLf & ex.Message & vbCrLf & "のエラーがありました."
            MsgBox(strError, MsgBoxStyle.Critical, "確認")
        End Try

    End Sub

    ''' <summary>
    ''' 文字列に改行して文字列を追加する
    ''' </summary>
    ''' <param name="strBaseText">追加される文字列(Reference渡し)</param>
    ''' <param name="strAddText">追加する文字列</param>
    ''' <remarks></remarks>
    Public Sub pAddTextCRLF(ByRef strBaseText As String, ByVal strAddText As String)
        ' Inserts CRLF only between two non-empty parts. An empty strAddText changes nothing, and
        ' an empty base simply takes the new text.
        If strAddText.Length = 0 Then
        ElseIf strBaseText.Length = 0 Then
            strBaseText = strAddText
        Else
            strBaseText = strBaseText & vbCrLf & strAddText
        End If
    End Sub

    ''' <summary>
    ''' bytesのデータをStr
    ''' </summary>
    ''' <param name="inByte">Unicode以外の8Bit文字列</param>
    ''' <returns>文字列</returns>
    ''' <remarks></remarks>
    Public Function pASCtoStr(ByVal inByte As Byte()) As String
        ' Maps each byte through Chr and skips zero bytes, so {65, 0, 66} gives "AB".
        Dim strOut As String = ""
        Dim varBuf As New Byte

        For Each varBuf In inByte
            If varBuf <> Nothing Then
                strOut = strOut & Chr(varBuf)
            End If
        Next

        pASCtoStr = strOut

    End Function


    ''' <summary>
    ''' バイト列の指定位置の2つの数値を割った値を返す
    ''' </summary>
    ''' <param name="inVal">変換元バイト列</param>
    ''' <param name="InOfs">取得開始位置</param>
    ''' <returns>割り算の結果 分母が0の場合: 0</returns>
    ''' <remarks></remarks>
    Public Function pBytetoInt(ByVal inVal As Byte(), ByVal InOfs As Integer) As Single

        ' Reads two 32-bit integers at InOfs and InOfs + 4, in the machine's byte order, and
        ' returns the first divided by the second as a Single: 10 and 4 give 2.5. A zero divisor
        ' gives 0, and fewer than eight bytes from InOfs make BitConverter throw.
        Dim lDat As Single
        Dim lDat2 As Single

        'バイト型配列の指定位置からLong型のデータを取得
        lDat = CType(BitConverter.ToInt32(inVal, InOfs), Long)
        lDat2 = CType(BitConverter.ToInt32(inVal, InOfs + 4), Long)

        If lDat2 = 0 Then
            Return 0
        Else
            Return lDat / lDat2
        End If

    End Function

    Enum eGetSave
        eGet = -1
        eSave = 0
    End Enum

    ''' <summary>
    ''' 外部プログラムを起動してその終了を待つ CDのUpdateなどに使用
    ''' </summary>
    ''' <param name="strFileExe">起動する外部プログラム</param>
    ''' <param name="strCommand">　コマンド ""の時は　strFileExeファイルを起動するのみ</param>
    ''' <param name="rExitCode">返ってくるExitCode</param>
    ''' <param name="infXyWh">起動後の位置</param>
    ''' <param name="lngWaitTime">Waitする時間 秒　0のときプロセスが終了するまで待つ</param>
    ''' <returns>ok: 正常終了 failed: エラーあり</returns>
    ''' <remarks></remarks>
    Public Function pProcessWait(ByVal strFileExe As String,
                                 Optional ByVal strCommand As String = "",
                                 Optional ByRef rExitCode As Integer = -1,
                                 Optional ByVal infXyWh As pinfExecutePos = Nothing,
                                 Optional ByVal lngWaitTime As Long = 0) As eRetCode
        ' Starts strFileExe, with arguments when strCommand is not empty, optionally moves its
        ' main window, then waits for it and passes back its exit code. A missing file is reported
        ' in a message box and returns failed without starting anything.
        Dim strError As String = ""
        Dim p As Process = Nothing
        pProcessWait = eRetCode.failed

        If System.IO.File.Exists(strFileExe) = False Then
            strError = "指定のファイルが存在しません"
            MsgBox(strError, MsgBoxStyle.Critical, "確認")
            Return eRetCode.failed
        End If

        Try

            If strCommand.Length = 0 Then
                p = Diagnostics.Process.Start(strFileExe)
            Else
                p = System.Diagnostics.Process.Start(strFileExe, strCommand)
            End If

            If IsNothing(infXyWh) = False Then
                ' The window is moved only when infXyWh.bolSet is True. WaitForInputIdle plus a
                ' 100 ms pause give the new process time to create the main window whose handle
                ' MoveWindow needs. For a program without a message loop, WaitForInputIdle throws
                ' and the call ends as failed.
                If infXyWh.bolSet Then
                    p.WaitForInputIdle()
                    '動かすことはできて
                    '大きさはぺけ
                    System.Threading.Thread.Sleep(100)
                    ' w is passed as MoveWindow's width argument and h as its height argument. The
                    ' final 1 requests a repaint.
                    MoveWindow(p.MainWindowHandle, infXyWh.x, infXyWh.y, infXyWh.w, infXyWh.h, 1)
                End If
            End If

            'プロセスが終了するまで待機する
            If lngWaitTime = 0 Then
                p.WaitForExit()
            Else
                'lngWaitTimeは秒だしな
                lngWaitTime = lngWaitTime * 1000
                ' lngWaitTime is given in seconds and converted to milliseconds here, so 30 waits
                ' up to 30000 ms.
                p.WaitForExit(lngWaitTime)
            End If
            ' If a timed wait ran out while the process is still running, reading ExitCode throws,
            ' so the Catch returns failed with rExitCode set to -1.
            rExitCode = p.ExitCode
            p.Dispose()
            pProcessWait = eRetCode.ok

        Catch ex As Exception
            rExitCode = -1
            '起動時にエラーになった場合
            pProcessWait = eRetCode.failed
        End Try

    End Function

    Public Function pRuncmd(ByVal strcmd As String) As String
        'cmdを起動させる
        Dim myProcess As New System.Diagnostics.Process()
        Dim strWork As String = ""
        Try
            ' Runs strcmd through the command interpreter named by ComSpec, with /c so that cmd
            ' exits after the command, and returns everything written to standard output. Standard
            ' error is not captured, and failures give "".
            With myProcess.StartInfo
                'cmd.exeのパスを取得
                .FileName = System.Environment.GetEnvironmentVariable("ComSpec")
                'シェル機能を使用しない
                .UseShellExecute = False
                '出力を読み取る
                .RedirectStandardOutput = True
                .RedirectStandardInput = False
                'ウィンドウを表示しない
                .CreateNoWindow = True
                'コマンドラインを指定（/cは実行後閉じるために必要）
                .Arguments = "/c " & strcmd
            End With
            'アプリケーションの起動
            myProcess.Start()
            ' Reading all output before WaitForExit keeps a command with large output from
            ' blocking on a full pipe.
            strWork = myProcess.StandardOutput.ReadToEnd()
            myProcess.WaitForExit()
            myProcess.Close()
        Catch ex As Exception

        End Try

        Return strWork

    End Function


    ''' <summary>
    ''' 文字コードを取得する
    ''' </summary>
    ''' <param name="strCheck">文字コードを確認したい文字列</param>
    ''' <returns>文字コード</returns>
    ''' <remarks></remarks>
    Public Function pGetCode(ByVal strCheck As String) As System.Text.Encoding

        ' Guesses the encoding of text in which each character stands for one raw byte:
        ' re-encoding with code page 28591 (Latin-1) recovers those bytes, so the input must have
        ' been decoded that way. The tests run in order: control bytes, pure ASCII, ISO-2022-JP
        ' escape sequences, then a score contest between Shift_JIS, EUC-JP and UTF-8.
        Dim bytes As Byte() = System.Text.Encoding.GetEncoding(28591).GetBytes(strCheck) 'each character back to the byte it was read from
        Dim length As Integer = bytes.Length
        Dim bufByte As Byte
        Dim bufByte2 As Byte
        Dim bufByte3 As Byte
        Dim bufByte4 As Byte

        '-- 制御文字や判定不可能文字が含まれていれば判定中止
        Dim isBroken As Boolean = False
        Dim i As Integer = 0
        For i = 0 To length - 1
            bufByte = bytes(i)
            ' Bytes 0x00 to 0x06, 0x7F and 0xFF mark the data as not text. The exception is a zero
            ' byte followed by a byte at or below 0x7F, which is taken as UTF-16 little-endian and
            ' returned at once.
            If (bufByte <= &H6) OrElse (&H7F = bufByte) OrElse (&HFF = bufByte) Then isBroken = True : If bufByte = 0 AndAlso i < length - 1 AndAlso bytes(i + 1) <= &H7F Then Return System.Text.Encoding.Unicode
        Next
        If isBroken Then Return Nothing

        '-- ISO-2022-JP判定
        Dim isJIS As Boolean = True
        For i = 0 To length - 1
            bufByte = bytes(i)
            If bufByte = &H1B OrElse &H80 <= bufByte Then isJIS = False : Exit For
        Next
        ' Data with no escape byte and no byte at or above 0x80 is plain 7-bit text, reported as
        ' ASCII.
        If isJIS Then Return System.Text.Encoding.ASCII
        For i = 0 To length - 3
            bufByte = bytes(i)
            bufByte2 = bytes(i + 1)
            bufByte3 = bytes(i + 2)
            ' An ESC followed by one of the listed sequences marks ISO-2022-JP, which is returned
            ' as code page 50220.
            If bufByte = &H1B Then
                If bufByte2 = &H24 AndAlso bufByte3 = &H40 Then '[ESC $ @]
                    Return System.Text.Encoding.GetEncoding(50220)
                ElseIf bufByte2 = &H24 AndAlso bufByte3 = &H42 Then ' [ESC $ B]
                    Return System.Text.Encoding.GetEncoding(50220)
                ElseIf bufByte2 = &H28 AndAlso bufByte3 = &H42 Then ' [ESC ( B]
                    Return System.Text.Encoding.GetEncoding(50220)
                ElseIf bufByte2 = &H28 AndAlso bufByte3 = &H4A Then ' [ESC ( J]
                    Return System.Text.Encoding.GetEncoding(50220)
                ElseIf bufByte2 = &H28 AndAlso bufByte3 = &H49 Then ' [ESC ( I]
                    Return System.Text.Encoding.GetEncoding(50220)
                ElseIf i < length - 3 Then
                    bufByte4 = bytes(i + 3)
                    If bufByte2 = &H24 AndAlso bufByte3 = &H28 AndAlso bufByte4 = &H44 Then 'ESC $ ( D]
                        Return System.Text.Encoding.GetEncoding(50220)
                    ElseIf i < length - 5 AndAlso bufByte2 = &H26 AndAlso bufByte3 = &H40 AndAlso _
                    bufByte4 = &H1B AndAlso bytes(i + 4) = &H24 AndAlso bytes(i + 5) = &H42 Then 'ESC $ B
                        Return System.Text.Encoding.GetEncoding(50220)
                    End If
                End If
            End If
        Next

        '-- cp932 or EUC or UTF-8で迷う
        Dim sjis As Integer = 0 'CP932
        Dim euc As Integer = 0 'EUC
        Dim utf8 As Integer = 0 'UTF-8
        ' Each scoring loop adds up bytes that form a valid multi-byte character in one encoding
        ' and jumps past the pair or triple it accepted. For Shift_JIS, the lead byte is 0x81-0x9F
        ' or 0xE0-0xFC and the trail byte is 0x40-0x7E or 0x80-0xFC.
        For i = 0 To length - 2
            bufByte = bytes(i)
            bufByte2 = bytes(i + 1)
            If ((&H81 <= bufByte AndAlso bufByte <= &H9F) OrElse _
            (&HE0 <= bufByte AndAlso bufByte <= &HFC)) AndAlso _
            ((&H40 <= bufByte2 AndAlso bufByte2 <= &H7E) OrElse _
            (&H80 <= bufByte2 AndAlso bufByte2 <= &HFC)) Then
                sjis += 2
                i += 1
            End If
        Next
        ' For EUC-JP: two bytes in 0xA1-0xFE, a 0x8E prefix before a byte in 0xA1-0xDF, or a
        ' three-byte sequence starting with 0x8F.
        For i = 0 To length - 2
            bufByte = bytes(i)
            bufByte2 = bytes(i + 1)
            If ((&HA1 <= bufByte AndAlso bufByte <= &HFE) AndAlso _
            (&HA1 <= bufByte2 AndAlso bufByte2 <= &HFE)) OrElse _
            (bufByte = &H8E AndAlso &HA1 <= bufByte2 AndAlso bufByte2 <= &HDF) Then
                euc += 2
                i += 1
            ElseIf i < length - 2 Then
                bufByte3 = bytes(i + 2)
                If bufByte = &H8F AndAlso &HA1 <= bufByte2 AndAlso _
                bufByte2 <= &HFE AndAlso &HA1 <= bufByte3 AndAlso _
                bufByte3 <= &HFE Then
                    euc += 3
                    i += 2
                End If
            End If
        Next
        ' For UTF-8: two-byte sequences led by 0xC0-0xDF and three-byte sequences led by
        ' 0xE0-0xEF, with trail bytes in 0x80-0xBF. The bytes E3 81 82 score 3 here, 2 for
        ' Shift_JIS and 0 for EUC-JP, so UTF-8 wins.
        For i = 0 To length - 2
            bufByte = bytes(i)
            bufByte2 = bytes(i + 1)
            If (&HC0 <= bufByte AndAlso bufByte <= &HDF) AndAlso _
            (&H80 <= bufByte2 AndAlso bufByte2 <= &HBF) Then
                utf8 += 2
                i += 1
            ElseIf i < length - 2 Then
                bufByte3 = bytes(i + 2)
                If (&HE0 <= bufByte AndAlso bufByte <= &HEF) AndAlso _
                (&H80 <= bufByte2 AndAlso bufByte2 <= &HBF) AndAlso _
                (&H80 <= bufByte3 AndAlso bufByte3 <= &HBF) Then
                    utf8 += 3
                    i += 2
                End If
            End If
        Next
        System.Diagnostics.Debug.WriteLine(String.Format("sjis = {0}, euc = {1}, utf8 = {2}", sjis, euc, utf8))
        ' Only a strictly highest score wins: 51932 for EUC-JP, 932 for Shift_JIS, or UTF-8. A tie
        ' at the top, including all scores being zero, returns Nothing.
        If euc > sjis AndAlso euc > utf8 Then
            Return System.Text.Encoding.GetEncoding(51932)
        ElseIf sjis > euc AndAlso sjis > utf8 Then
            Return System.Text.Encoding.GetEncoding(932)
        ElseIf utf8 > euc AndAlso utf8 > sjis Then
            Return System.Text.Encoding.UTF8
        End If
        Return Nothing '迷う場合

    End Function

    ''' <summary>
    ''' http:からの文字列をhttp:/でカットする
    ''' </summary>
    ''' <param name="strURL">カットされるURL</param>
    ''' <returns>http://からのIPをカット</returns>
    ''' <remarks></remarks>
    Public Function pURLFull2UrlPath(ByVal strURL As String) As String
        pURLFull2UrlPath = strURL
        '抽出結果を入れる変数
        Dim strResult As String = ""

        'Urlの最後に「/」が来るまで一旦文字列を抽出する
        '例：http://hoge.hoge.net/hogehoge/hoge.html　→　http://hoge.hoge.net/"
        strResult = Mid(strURL, 1, InStr(InStr(strURL, "//") + 2, strURL & "/", "/") - 1)

        Dim intStartPos As Integer  '文字を探し始める位置
        Dim intSearchPos As Integer '検索の結果
        Dim intFindPos As Integer   '繰返し文字の中から見つかった位置

        ' The search starts just after the scheme and host, whose end was found as the first slash
        ' after "//". The loop records each later slash, so intFindPos ends at the last one.
        intStartPos = Len(strResult) + 1
        'http://hoge.hoge.net を除いた後方から
        'Urlの最後に見つかる「/」を探して抽出する
        '例：hogehoge/hoge.html　→　hogehoge/"
        intFindPos = -1
        Do
            intSearchPos = InStr(intStartPos, strURL, "/")
            If intSearchPos <> 0 Then
                intFindPos = intSearchPos
                intStartPos = intSearchPos + 1
                If intStartPos > Len(strURL) Then
                    Exit Do
                End If
            Else
                Exit Do
            End If
        Loop

        If intFindPos <> -1 Then
            pURLFull2UrlPath = Mid(strURL, 1, intFindPos - 1)
            If Right(pURLFull2UrlPath, Len(pURLFull2UrlPath)) <> "/" Then
                pURLFull2UrlPath = pURLFull2UrlPath & "/"
            End If
        End If

    End Function
    ''' <summary>
    ''' BASE64エンコード
    ''' </summary>
    ''' <param name="strIn">エンコードする文字列</param>
    ''' <param name="strEnc">エンコードに使用する文字コード名を指定</param>
    ''' <returns>エンコードされた文字列</returns>
    ''' <remarks></remarks>
    Public Function pBase64Encord(ByVal strIn As String, _
                                  Optional ByVal strEnc As String = "UTF-8") As String
        ' Encodes the text's bytes in strEnc (UTF-8 by default) as Base64, so "abc" gives "YWJj".
        ' An unknown encoding name throws before the Try and reaches the caller.
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(strEnc)

        Try
            'enc.GetBytesで文字列をバイト配列に変換し
            'ToBase64Stringメソッドによって文字列に変換する
            pBase64Encord = _
                System.Convert.ToBase64String(enc.GetBytes(strIn))

        Catch ex As Exception
            pBase64Encord = strIn
        End Try

    End Function

    ''' <summary>
    ''' BASE64デコード
    ''' </summary>
    ''' <param name="strIn">エンコードされた文字列</param>
    ''' <param name="strEnc">エンコードに使用された文字コード名を指定</param>
    ''' <returns>デコードされた文字列</returns>
    ''' <remarks></remarks>
    Public Function pBase64Decord(ByVal strIn As String, _
                                  Optional ByVal strEnc As String = "UTF-8") As String
        ' Decodes the Base64 and reads the bytes with strEnc. Text that is not valid Base64 is
        ' returned unchanged, and an unknown encoding name throws to the caller.
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(strEnc)
        Try
            'FromBase64StringでBASE64をデコードして、
            'enc.GetStringでバイト配列を文字列に変換する
            pBase64Decord = enc.GetString( _
                System.Convert.FromBase64String(strIn))

        Catch ex As Exception
            pBase64Decord = strIn

        End Try

    End Function
    ''' <summary>
    ''' 改行※\s等を半角スペースに変換する
    ''' </summary>
    ''' <param name="strIn">変換される文字列</param>
    ''' <returns>半角スペースに変換された文字列</returns>
    ''' <remarks></remarks>
    Public Function pReplaseCRLFtoSpace(ByVal strIn As String) As String
        ' Line breaks become spaces and every run of whitespace collapses to one space: "a", CRLF,
        ' "b  c" gives "a b c". Leading and trailing whitespace shrink to a single space rather
        ' than being removed.
        pReplaseCRLFtoSpace = strIn
        Dim strReplace As String = " " '改行がスペースになる
        Dim strPattern As String = "\s+" '\s：1個以上の空白文字にマッチ

        Try
            '改行がスペースになる
            strIn = strIn.Replace(vbCr, strReplace)
            strIn = strIn.Replace(vbLf, strReplace)
            strIn = strIn.Replace(vbCrLf, strReplace)
            '\s等を半角スペースに変換する
            pReplaseCRLFtoSpace = System.Text.RegularExpressions.Regex.Replace(strIn, strPattern, strReplace)
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' COM オブジェクトを解放する
    ''' </summary>
    ''' <param name="objCom">System.__ComObject </param>
    ''' <remarks></remarks>
    Public Sub pReleaseComObject(ByRef objCom As Object)
        ' Releases one reference held by the runtime callable wrapper. The caller's variable is
        ' set to Nothing in Finally even when the release throws, as it does for an object that is
        ' not a COM object.
        Try
            If IsNothing(objCom) Then
            Else
                System.Runtime.InteropServices.Marshal.ReleaseComObject(objCom)
            End If
        Catch ex As Exception
        Finally
            objCom = Nothing
        End Try
    End Sub

    '文字列を置換する Replaceの亜流です
    ''' <summary>
    ''' 文字列を置換します。
    ''' </summary>
    ''' <param name="strInput">元の文字列</param>
    ''' <param name="strOldValue">置換対象の文字列(空文字列では置換不可)</param>
    ''' <param name="strNewValue">置換後の文字列</param>
    ''' <param name="intCount">置換する回数(負の時は最大まで実行)</param>
    ''' <param name="objCompInfo">文字の比較を定義するオブジェクト(Nothingで実行)</param>
    ''' <param name="objCompOptions">strOptionsごとの比較を定義する定数</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pStringReplace(ByVal strInput As String, ByVal strOldValue As String, _
                                   ByVal strNewValue As String, ByVal intCount As Integer, _
                                   ByVal objCompInfo As System.Globalization.CompareInfo, _
                                   ByVal objCompOptions As System.Globalization.CompareOptions) As String

        'Nothingのとき、空文字列のとき、intCount=0のとき、置換しない
        If strInput Is Nothing OrElse strInput.Length = 0 OrElse _
           strOldValue Is Nothing OrElse strOldValue.Length = 0 OrElse _
           intCount = 0 Then Return strInput

        'CompareInfoオブジェクトが指定されていない時は序数比較にする
        If objCompInfo Is Nothing Then
            ' Replaces up to intCount occurrences from left to right, without overlapping matches.
            ' A negative intCount never equals the running count, so every occurrence is replaced.
            ' ("aXbXc", "X", "-", 1) gives "a-bXc". Nothing or empty input, a Nothing or empty old
            ' value, or intCount 0 returns strInput as it is. Without a CompareInfo the search is
            ' ordinal, and any objCompOptions passed in are replaced as well.
            objCompInfo = System.Globalization.CultureInfo.InvariantCulture.CompareInfo
            objCompOptions = System.Globalization.CompareOptions.Ordinal
        End If

        '最初に検査する位置
        Dim intSearchStart As Integer = 0

        '文字列の最大長
        Dim intStrLength As Integer = strInput.Length
        '置換対象の文字列の長さ
        Dim intOldLength As Integer = strOldValue.Length

        '結果を書き込むStringBuilder
        Dim sb As New System.Text.StringBuilder(intStrLength)

        '置換した回数
        Dim i As Integer = 0
        Dim intFound As Integer = -1

        ' Each pass copies the text between the search start and the hit, then the new value, and
        ' moves past the old value. The loop also ends when a hit reaches the end of the input,
        ' leaving nothing more to copy.
        Do
            intFound = objCompInfo.IndexOf(strInput, strOldValue, _
                                           intSearchStart, objCompOptions)

            If intFound < 0 Then
                '見つからなくなったので終了
                sb.Append(strInput.Substring(intSearchStart))
                Exit Do
            Else
                '見つかった位置までの文字列を追加する
                sb.Append(strInput.Substring(intSearchStart, intFound - intSearchStart))
                '新しい文字列を追加する
                sb.Append(strNewValue)
                '検査開始位置を変更する
                intSearchStart = intFound + intOldLength

                '置換した回数を増やす
                i += 1

                '回数が指定された回数と等しい時は終了
                If i = intCount Then
                    '後ろの部分を結果に追加
                    sb.Append(strInput.Substring(intSearchStart))
                    Exit Do
                End If
            End If

        Loop While intSearchStart < intStrLength

        Return sb.ToString()

    End Function

    ''' <summary>
    '''文字列を置換します。
    ''' </summary>
    ''' <param name="strInput">元の文字列</param>
    ''' <param name="strOldValue">置換対象の文字列(空文字列では置換不可)</param>
    ''' <param name="strNewValue">置換後の文字列</param>
    ''' <param name="intCount">置換する回数(負の時は最大まで実行)</param>
    ''' <param name="bolIgnoreCase">大文字と小文字を区別しない時、True</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pStringReplace(ByVal strInput As String, ByVal strOldValue As String, _
                                   ByVal strNewValue As String, ByVal intCount As Integer, _
                                   ByVal bolIgnoreCase As Boolean) As String

        ' bolIgnoreCase selects ordinal case-insensitive matching, so ("aXbx", "x", "-", -1, True)
        ' gives "a-b-".
        If bolIgnoreCase Then
            Return pStringReplace(strInput, strOldValue, strNewValue, intCount, _
                System.Globalization.CultureInfo.InvariantCulture.CompareInfo, _
                System.Globalization.CompareOptions.OrdinalIgnoreCase)
        Else
            Return pStringReplace(strInput, strOldValue, strNewValue, intCount, _
                System.Globalization.CultureInfo.InvariantCulture.CompareInfo, _
                System.Globalization.CompareOptions.Ordinal)
        End If

    End Function

    ''' <summary>
    ''' 文字列を置換する
    ''' </summary>
    ''' <param name="strInput">元の文字列</param>
    ''' <param name="strOldValue">置換対象の文字列(空文字列では置換不可)</param>
    ''' <param name="strNewValue">置換後の文字列</param>
    ''' <param name="intCount">置換する回数(負の時は最大まで実行)</param>
    ''' <returns>文字列</returns>
    ''' <remarks></remarks>
    Public Function pStringReplace(ByVal strInput As String, ByVal strOldValue As String, _
                                   ByVal strNewValue As String, ByVal intCount As Integer) As String
        ' Ordinal, case-sensitive form of the same replacement.
        Return pStringReplace(strInput, strOldValue, strNewValue, intCount, _
                System.Globalization.CultureInfo.InvariantCulture.CompareInfo, _
                System.Globalization.CompareOptions.Ordinal)
    End Function

    ''' <summary>
    ''' 「StopWatch」オブジェクトに記録された時間を「時間:分:秒.１００分の１秒」の文字列にして返す
    ''' </summary>
    ''' <param name="objSW">Stopwatch</param>
    ''' <returns>「時間:分:秒.１００分の１秒」の文字列</returns>
    ''' <remarks></remarks>
    Public Function pobjStopWatchToTimeString(ByVal objSW As Stopwatch) As String

        ' Formats elapsed time as hours:minutes:seconds.hundredths, so 1 h 2 min 3.45 s gives
        ' "01:02:03.45". Hours holds only 0 to 23, so whole days are not shown.
        pobjStopWatchToTimeString = ""

        ' TimeSpan 構造体
        Dim objTS As New TimeSpan
        objTS = objSW.Elapsed

        Try
            pobjStopWatchToTimeString = _
                String.Format("{0:00}:{1:00}:{2:00}.{3:00}", _
                  objTS.Hours, objTS.Minutes, objTS.Seconds, objTS.Milliseconds / 10)
        Catch ex As Exception
            pobjStopWatchToTimeString = ""
        End Try

    End Function

    ''' <summary>
    '''　指定された文字の数を返す。
    ''' </summary>
    ''' <param name="strAll">文字列</param>
    ''' <param name="strTarget">調査する文字</param>
    ''' <returns>戻り値は指定された文字の数</returns>
    ''' <remarks></remarks>
    Public Function pCountChar(ByVal strAll As String, ByVal strTarget As Char) As Integer

        ' Counts occurrences of one character by the length lost when all of them are removed, so
        ' "2016/01/25" with "/" gives 2.
        If strAll.Length = 0 Then
            pCountChar = 0
        Else
            pCountChar = strAll.Length - strAll.Replace(strTarget.ToString, "").Length
        End If

    End Function


    ''' <summary>
    ''' NTPタイムサーバーに接続して時間を獲得する
    ''' </summary>
    ''' <returns>NTPから返された時間。日本時間で返る。エラーがあれば「1900/01/01」が返される</returns>
    ''' <remarks></remarks>
    Public Function pNTPTime() As Date

        ' Sends one NTP client request to time.windows.com on UDP port 123 and builds a date from
        ' the seconds in the reply. On any error the preset 1900/01/01 is returned.
        pNTPTime = CDate("1900/01/01")

        '●時刻を取得するWindows Time サーバの設定
        Dim server As String = "time.windows.com"

        '●時刻が格納されている箇所
        'http://support.microsoft.com/kb/200849#zippy_0
        'UTC 時刻 (1900 年 1 月 1 日 00:00:00 からの秒数) は 40-43 バイトに格納されてる
        Dim TM1900 As Date = CDate("1900/01/01")
        ' A 48-byte request, all zero except the first byte, which is set below.
        Dim networkData() As Byte = New [Byte](47) {}

        'クライアント側のポートは0
        Dim localEP As System.Net.IPEndPoint = New System.Net.IPEndPoint(
                                                        System.Net.IPAddress.Any, 0)

        ' Port 0 lets the system pick any free local port. Receive below has no timeout set, so
        ' the call waits until a reply arrives.
        Dim udpClt As System.Net.Sockets.UdpClient = New System.Net.Sockets.UdpClient(localEP)

        Try
            '最初の1バイトに必要な情報を書き込む。
            '設定値は「00 001 011」 LI:0, バージョン:1, モード:3(クライアント)
            networkData(0) = &HB

            'サーバーへ送信
            '●タイムサーバーへ接続
            'サーバー側のポートは「123」
            udpClt.Send(networkData, networkData.GetLength(0), server, 123)

            'サーバーから時刻を受け取る
            Dim networkReply As [Byte]() = udpClt.Receive(localEP)

            '1900/01/01からの秒数を計算する
            Dim seconds As Long =
                CType(networkReply(40) * Math.Pow(2, 24) +
                      networkReply(41) * Math.Pow(2, 16) +
                      networkReply(42) * Math.Pow(2, 8) +
                      networkReply(43), Long)
            '1日の秒数
            Dim dayPerSec As Long = 86400

            '絶対時間の日数
            Dim days As Long = seconds \ dayPerSec
            '絶対時間の内の日数の秒数を取り除く
            seconds = seconds Mod dayPerSec
            ' Bytes 40 to 43 hold the server's transmit timestamp, in seconds since 1900 and
            ' big-endian order. They are split into days, hours, minutes and seconds: 90061
            ' seconds gives 1 day, 1 h, 1 min and 1 s, which is 1900/01/02 01:01:01 before the
            ' offset.
            Dim eHour As Long = seconds \ 3600
            seconds = seconds Mod 3600
            Dim eMinute As Long = seconds \ 60
            seconds = seconds Mod 60
            Dim eSecond As Long = seconds

            pNTPTime = TM1900.AddDays(days)
            pNTPTime = pNTPTime.AddHours(eHour)
            pNTPTime = pNTPTime.AddMinutes(eMinute)
            pNTPTime = pNTPTime.AddSeconds(eSecond)
            ' A fixed nine hours is added to the UTC time; the local time zone setting is not
            ' consulted.
            pNTPTime = pNTPTime.AddHours(9)

        Catch ex As Exception
            '接続時にエラーが発生した時
        Finally
            udpClt.Close()
        End Try

    End Function

    '全角英数･記号を半角すりかえる
    ''' <summary>
    ''' 全角英数字を半角へ
    ''' </summary>
    ''' <param name="s">すりかえ元の文字列</param>
    ''' <returns>全角→半角文字列</returns>
    ''' <remarks></remarks>
    Public Function pAlphabetNumToHankaku(ByVal s As String) As String

        '正規表現オブジェクトの作成
        Dim r As New System.Text.RegularExpressions.Regex( _
            "[０-９Ａ-Ｚａ-ｚ：，－\u3000]+")
        'マッチ相手は全角英数･記号の連続すべて
        'マッチした文字列が全角英数･記号である間、繰り返し呼ばれる
        Dim rtn As String = r.Replace(s, New System.Text.RegularExpressions.MatchEvaluator( _
            AddressOf myReplacer))

        ' Same pattern and StrConv narrowing as pConvAlphabetNumToNarrow, with myReplacer as the
        ' callback.
        Return rtn

    End Function

    '全角英数･記号を半角に変換するメソッド
    Public Function myReplacer(ByVal m As System.Text.RegularExpressions.Match) As String

        '半角に変換して返す
        Return StrConv(m.Value, VbStrConv.Narrow)

    End Function
    ''' <summary>
    ''' コマンドを実行して出力文字列を返す。
    ''' </summary>
    ''' <param name="strPara">コマンドパラメーター</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetPWShellString(ByVal strPara As String) As String
        ' Runs the command interpreter named by ComSpec with strPara passed as it is, and returns
        ' its standard output. Unlike pRuncmd, no /c is added, so strPara must include it for cmd
        ' to exit after the command. Failures give "".
        pGetPWShellString = ""
        Dim myProcess As New System.Diagnostics.Process()
        Try
            With myProcess.StartInfo
                'cmd.exeのパスを取得
                .FileName = System.Environment.GetEnvironmentVariable("ComSpec")
                'シェル機能を使用しない
                .UseShellExecute = False
                '出力を読み取る
                .RedirectStandardOutput = True
                .RedirectStandardInput = False
                'ウィンドウを表示しない
                .CreateNoWindow = True
                'コマンドラインを指定
                .Arguments = strPara
            End With
            'アプリケーションの起動
            myProcess.Start()
            pGetPWShellString = myProcess.StandardOutput.ReadToEnd()
            ' 起動したアプリケーションが終了するまで待つ
            myProcess.WaitForExit()
            myProcess.Close()
            myProcess.Dispose()
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Color構造体の情報をRGBに変換する
    ''' </summary>
    ''' <param name="objColor"></param>
    ''' <returns>RGB変換されたLong</returns>
    ''' <remarks></remarks>
    Public Function pConvColor2NumberRGB(ByVal objColor As Drawing.Color) As Long
        '色の項目
        Dim rt As Integer = 0

        ' RGB puts red in the low byte, so the result is R + G * 256 + B * 65536. Pure red (255,
        ' 0, 0) gives 255 and pure blue gives 16711680. Alpha is dropped.
        Dim gr As Integer = 0

        Dim bl As Integer = 0

        rt = objColor.R
        gr = objColor.G
        bl = objColor.B

        Return RGB(rt, gr, bl)

    End Function
    ''' <summary>
    ''' バッテリー残量を返す
    ''' </summary>
    ''' <returns>残量(%) うまく行かないとき　０が返る</returns>
    ''' <remarks></remarks>
    Public Function pPowerStatusBatteryLifePercent() As Single
        pPowerStatusBatteryLifePercent = 0
        Try
            Dim bur As Single
            bur = System.Windows.Forms.SystemInformation.PowerStatus.BatteryLifePercent
            ' BatteryLifePercent is a fraction from 0 to 1, so multiplying by 100 gives a
            ' percentage: 0.42 becomes 42.
            pPowerStatusBatteryLifePercent = bur * 100
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' バッテリーの状態を獲得する
    ''' </summary>
    ''' <returns>66%以上, 33%未満, 05%未満, 充電中, バッテリーがなし, 不明</returns>
    ''' <remarks>
    ''' The PowerStatus.BatteryChargeStatus property is a bit flag.
    ''' A bit-wise comparison is necessary for checking multiple statuses
    ''' at the same time.
    ''' </remarks>
    Public Function pPowerStatusBatteryLevelString() As String
        ' The charge status is a set of bit flags, tested here in a fixed order, with each match
        ' overwriting the text. The last matching flag therefore wins: High together with Charging
        ' reports charging, and a missing system battery overrides everything.
        Dim strLevel As String = "不明"
        Try
            Dim strChargeStatus As System.Windows.Forms.BatteryChargeStatus
            strChargeStatus = System.Windows.Forms.SystemInformation.PowerStatus.BatteryChargeStatus
            If strChargeStatus = Windows.Forms.BatteryChargeStatus.Unknown Then
                strLevel = "不明"
            Else
                If strChargeStatus And Windows.Forms.BatteryChargeStatus.High Then
                    strLevel = "66%以上"
                End If
                If strChargeStatus And Windows.Forms.BatteryChargeStatus.Low Then
                    strLevel = "33%未満"
                End If
                If strChargeStatus And Windows.Forms.BatteryChargeStatus.Critical Then
                    strLevel = "05%未満"
                End If
                If strChargeStatus And Windows.Forms.BatteryChargeStatus.Charging Then
                    strLevel = "充電中"
                End If
                If strChargeStatus And Windows.Forms.BatteryChargeStatus.NoSystemBattery Then
                    strLevel = "バッテリーがなし"
                End If
            End If
        Catch ex As Exception

        End Try

        Return strLevel
    End Function
    ''' <summary>
    ''' 現在のバッテリーが満充電だった場合の駆動時間獲得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pPowerBatteryFullLifetime() As Integer
        ' Seconds of run time on a full charge, as reported by PowerStatus. Errors give 0.
        pPowerBatteryFullLifetime = 0
        Try
            Dim intBuf As System.Int32
            intBuf = System.Windows.Forms.SystemInformation.PowerStatus.BatteryFullLifetime
            pPowerBatteryFullLifetime = intBuf
        Catch ex As Exception

        End Try


    End Function
    ''' <summary>
    ''' 充電中かの獲得
    ''' </summary>
    ''' <returns>OffLine, OnLine, Unknown</returns>
    ''' <remarks></remarks>
    Public Function pPowerLineStatus() As String
        ' Maps the power line status to English words. The Unknown preset also covers any failure.
        pPowerLineStatus = "Unknown"
        Try
            Select Case System.Windows.Forms.SystemInformation.PowerStatus.PowerLineStatus
                Case System.Windows.Forms.PowerLineStatus.Offline
                    pPowerLineStatus = "OffLine"
                Case System.Windows.Forms.PowerLineStatus.Online
                    pPowerLineStatus = "OnLine"
                Case System.Windows.Forms.PowerLineStatus.Unknown
                    pPowerLineStatus = "Unknown"
            End Select
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' ログを記録する V2016.09.20
    ''' </summary>
    ''' <param name="strMsg"></param>
    ''' <param name="rLogs"></param>
    ''' <param name="bolConsolPut"></param>
    ''' <remarks></remarks>
    Public Sub pLogSetMemory(ByVal strMsg As String, _
                              ByRef rLogs As Collections.Generic.List(Of String), _
                                ByVal bolConsolPut As Boolean)
        ' Appends the message to the caller's in-memory list and echoes it to the console when
        ' asked. A Nothing list throws on Add, the error is swallowed, and the message is lost.
        Try
            rLogs.Add(strMsg)
            If bolConsolPut Then
                Console.WriteLine(strMsg)
            Else
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 一般的なログファイル出力V2015.09.26
    ''' </summary>
    ''' <param name="strLogs">書き込む文字列</param>
    ''' <param name="strFileHader">ファイル名ヘッダー</param>
    ''' <param name="bolErrFoloder">エラー用フォルダ使用時</param>
    ''' <returns>作成されたファイルのフルパス</returns>
    ''' <remarks>V2015.09.26</remarks>
    Public Function pLogPutToFile(ByRef strLogs As List(Of String), _
                                            Optional ByVal strFileHader As String = "", _
                                                Optional ByVal bolErrFoloder As Boolean = False) As String

        ' Writes every line of strLogs to a new Shift_JIS text file in the Log folder, or in
        ' LogErr when bolErrFoloder is set, then empties the list. The path is returned even if
        ' writing failed.
        Dim strFolder As String = pGetFolderAppPathLog()
        Dim strFile As String
        Dim i As Integer = 0


        ' File names carry a timestamp accurate to the second. A second call within the same
        ' second uses the same name and replaces the earlier file, because the writer opens
        ' without append.
        Dim strFileName As String = "log_" & Now().ToString("yyyyMMddHHmmss") & ".txt"
        Dim wFile As System.IO.StreamWriter = Nothing

        If bolErrFoloder = False Then
        Else
            strFolder = pGetFolderAppPathLogErr() 'パスを取得する。
        End If

        pCreateFolder(strFolder)
        ' With header "batch" the name becomes log_batch_<timestamp>.txt. A header that already
        ' contains an underscore, such as "err_", is used without adding another, giving
        ' log_err_<timestamp>.txt.
        If strFileHader.Length = 0 Then

        ElseIf strFileHader.IndexOf("_") = -1 Then
            strFileName = "log_" & strFileHader & "_" & Now().ToString("yyyyMMddHHmmss") & ".txt"
        Else
            strFileName = "log_" & strFileHader & Now().ToString("yyyyMMddHHmmss") & ".txt"
        End If
        strFile = pAdd_PathFileNet(strFolder, strFileName)
        'ログをアウトプットする
        Try
            wFile = New System.IO.StreamWriter(strFile, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            'LISTデータを使用する
            For i = 0 To strLogs.Count - 1
                wFile.WriteLine(strLogs.Item(i))
            Next
            wFile.Close()
            ' The list is cleared only after the file has been closed. On an exception the lines
            ' stay in the list.
            strLogs.Clear()
        Catch ex As Exception

        End Try

        Return strFile

    End Function

    ''' <summary>
    ''' ログファイル出力 文字列
    ''' </summary>
    ''' <param name="strPut">書き込む文字列</param>
    ''' <param name="strFileHader">ファイル名ヘッダー</param>
    ''' <param name="bolErrFoloder">エラー用フォルダ使用時</param>
    ''' <returns>作成されたファイルのフルパス</returns>
    ''' <remarks>V2015.06.05</remarks>
    Public Function pPutStringToFile(ByVal strPut As String, _
                                            Optional ByVal strFileHader As String = "", _
                                                Optional ByVal bolErrFoloder As Boolean = False) As String
        ' Same folder choice, naming and Shift_JIS writing as pLogPutToFile, for a single string.
        ' If an error occurs, the returned path may name a file that was not written.
        Dim strFolder As String = pGetFolderAppPathLog()
        Dim strFile As String
        Dim i As Integer = 0
        Dim strFileName As String = "log_" & Now().ToString("yyyyMMddHHmmss") & ".txt"
        Dim wFile As System.IO.StreamWriter = Nothing

        If bolErrFoloder = False Then
        Else
            strFolder = pGetFolderAppPathLogErr() 'パスを取得する。
        End If

        pCreateFolder(strFolder)
        If strFileHader.Length = 0 Then

        ElseIf strFileHader.IndexOf("_") = -1 Then
            strFileName = "log_" & strFileHader & "_" & Now().ToString("yyyyMMddHHmmss") & ".txt"
        Else
            strFileName = "log_" & strFileHader & Now().ToString("yyyyMMddHHmmss") & ".txt"

        End If
        strFile = pAdd_PathFileNet(strFolder, strFileName)
        'ログをアウトプットする
        Try
            wFile = New System.IO.StreamWriter(strFile, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            wFile.WriteLine(strPut)
            wFile.Close()
        Catch ex As Exception
        End Try

        Return strFile

    End Function

    ''' <summary>
    ''' DB用の日付を作る
    ''' </summary>
    ''' <param name="datDate">日付</param>
    ''' <param name="strFormat">書式 既定は yyyy/MM/dd HH:mm:ss</param>
    ''' <returns>'で囲まれた日付文字列</returns>
    ''' <remarks></remarks>
    Public Function pDBDateSQL(ByVal datDate As Date, Optional ByVal strFormat As String = "yyyy/MM/dd HH:mm:ss") As String
        ' Wraps the formatted date in single quotes for SQL text, such as '2016/12/31 23:59:59'.
        ' The "/" in the pattern is replaced by the current culture's date separator.
        pDBDateSQL = "'" & datDate.ToString(strFormat) & "'"
    End Function

    ''' <summary>
    ''' ブランクは Log => pDelFileLog()を呼ぶ
    ''' </summary>
    ''' <param name="strParaExtend">拡張子 ブランクは txt</param>
    ''' <param name="strParaPath">パス ブランクは log</param>
    ''' <param name="intParaNum">日付 既定は -90日</param>
    ''' <remarks></remarks>
    Public Sub pLogFileDel(Optional strParaExtend As String = "",
                           Optional strParaPath As String = "",
                           Optional intParaNum As Integer = -90)
        ' Forwards to pDelFileLog with the same arguments.
        pDelFileLog(strParaExtend, strParaPath, intParaNum)
    End Sub
    ''' <summary>
    ''' ログファイルを一括削除する　時と文字列（拡張子）の指定が可能です
    ''' </summary>
    ''' <param name="strParaExtend">拡張子 ブランクは txt</param>
    ''' <param name="strParaPath">パス ブランクは log</param>
    ''' <param name="intParaNum">日付 既定は -90日</param>
    ''' <remarks>V2015.8.19</remarks>
    Public Sub pDelFileLog(Optional strParaExtend As String = "",
                           Optional strParaPath As String = "",
                           Optional intParaNum As Integer = -90)
        ' Deletes files with the given extension (txt by default) whose creation date is not later
        ' than the cutoff, in the Log folder or in strParaPath when one is given. Only the top
        ' folder is searched, and errors are swallowed.
        Dim strPath As String = pGetFolderAppPathLog()
        Dim astrFiles() As String = Nothing
        Dim iFile As New pinfFile
        Dim strWork As String = strParaExtend
        Dim i As Integer = 0
        Dim intPara As Integer = intParaNum
        ' The cutoff offset is kept only when it is earlier than -30 days. Any other value,
        ' including 0 and positive ones, becomes -31. So the default -90 deletes files created 90
        ' or more days ago, and -7 is treated as -31.
        Dim dtdChk As Date = DateAdd(DateInterval.Day, intParaNum, Now)

        '-30日以上の指定は-31日とする
        If intParaNum < -30 Then
        Else
            intParaNum = -31
        End If
        '時間を再設定
        If intParaNum <> intPara Then
            dtdChk = DateAdd(DateInterval.Day, intParaNum, Now)
        End If
        If strParaPath.Length = 0 Then
        Else
            strPath = strParaPath
        End If
        ' pCreateFolder is asked to create the folder first, so GetFiles has a folder to read.
        pCreateFolder(strPath)
        If strWork.Length = 0 Then
            strParaExtend = "txt"
        End If
        Try
            'まず全部獲得する
            astrFiles = System.IO.Directory.GetFiles(strPath, "*." & strParaExtend, System.IO.SearchOption.TopDirectoryOnly)
            If astrFiles.Length = 0 Then
            Else
                '該当するファイルを調査する
                For i = 0 To astrFiles.Length - 1
                    ' Creation dates come from pGetFileInfo. A file created exactly at the cutoff
                    ' is deleted, since only files with later dates are kept.
                    iFile = pGetFileInfo(astrFiles(i), False, True)
                    If iFile.DateCreate > dtdChk Then
                    Else
                        pFileDelete(astrFiles(i), "")
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

    End Sub

End Module
