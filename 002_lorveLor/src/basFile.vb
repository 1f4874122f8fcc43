' Gathers the file-system helpers of a Windows Forms program: building and splitting paths,
' finding per-user and per-program folders, checking files and folders, changing attributes,
' copying, moving and deleting, reading and writing an ini file through kernel32, and scanning
' folders into lists of names or pinfFile records. Most functions report through basComm.eRetCode
' as ok or failed and catch their own exceptions, some of them showing a message box. The folder
' helpers name their folders after pGetApp2RouteExecuteName, which is pGetFileName2NoExtend
' applied to pGetAppExeName, and create the folders through pCreatePath on every call. The
' scanners follow one pattern: split a comma-separated extension list into search patterns, list
' the top folder, then the subfolders, and call pGetFileInfo for each file when records are
' wanted. The module keeps shared state in two fields: pStopFileSerch, a stop flag checked by the
' recursive scans, and miniFileName, which caches the ini path on first use.
Option Explicit On
'----------------------------------------------------------------------------------
'
'ファイル取り扱い関連クラス
'
'----------------------------------------------------------------------------------
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Module basFile

  ''' <summary>
  ''' Object-type codes for SHObjectProperties; pOpenFileProperties passes 2, which tells the shell
  ''' that the name is a file path.
  ''' </summary>
  Private Const SHOP_PRINTERNAME As Integer = 1
  Private Const SHOP_FILEPATH As Integer = 2
  Private Const SHOP_VOLUMEGUID As Integer = 4

  ''' <summary>
  ''' Mirrors the Win32 NETRESOURCE layout and is passed by reference to WNetAddConnection2A; as a
  ''' Declare without a charset, its strings are marshalled as ANSI. pConnectShare sets only the
  ''' type and the remote name, and every other member stays zero or Nothing.
  ''' </summary>
  Private Structure NETRESOURCE
    Public dwScope As Integer
    Public dwType As Integer
    Public dwDisplayType As Integer
    Public dwUsage As Integer
    Public lpLocalName As String
    Public lpRemoteName As String
    Public lpComment As String
    Public lpProvider As String
  End Structure

  ''' <summary>
  ''' RESOURCETYPE_ANY leaves the resource kind to the network provider; CONNECT_INTERACTIVE (8)
  ''' lets the system prompt for credentials when the ones given are refused.
  ''' </summary>
  Private Const RESOURCETYPE_ANY As Integer = 0
  Private Const CONNECT_INTERACTIVE As Integer = 8

  '[Shp : 別ウィンドウのプロパティ設定]
  '以下をdeclare文にて追加.
  Public Declare Function SHObjectProperties Lib "shell32.dll" (ByVal hwnd As UInt32, ByVal shopObjectType As UInt32, <MarshalAs(UnmanagedType.LPWStr)> ByVal pszObjectName As String, <MarshalAs(UnmanagedType.LPWStr)> ByVal pszPropertyPage As String) As Boolean

  ''' <summary>
  ''' ANSI profile-file APIs used by pAPISaveIni and pAPIGetIni. The write returns 0 on failure, and
  ''' the read fills the caller's buffer and returns the number of characters it copied.
  ''' </summary>
  Public Declare Function WritePrivateProfileString Lib "KERNEL32.DLL" Alias "WritePrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
  Public Declare Function GetPrivateProfileString Lib "KERNEL32.DLL" Alias "GetPrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As IntPtr
  ''' <summary>
  ''' Connects to a remote share without assigning a drive letter; it returns 0 on success or a
  ''' Win32 error code, which pConnectShare reduces to ok or failed.
  ''' </summary>
  Private Declare Function WNetAddConnection2 Lib "mpr.dll" Alias "WNetAddConnection2A" (ByRef lpNetResource As NETRESOURCE, ByVal lpPassword As String, ByVal lpUserName As String, ByVal dwFlags As IntPtr) As Integer

  ''' <summary>
  ''' Receives the eRetCode of nested calls, mainly the recursive scans, where the array bound or
  ''' list count afterwards carries the result that matters.
  ''' </summary>
  Private mRetVal As basComm.eRetCode = basComm.eRetCode.failed 'API関数 戻り値
  ''' <summary>
  ''' Stop flag shared by both forms of pGetPath2FileList and by pGetPath2MatchFileList. Code
  ''' outside sets it True to stop a scan; each file loop checks it after every file and each folder
  ''' loop after every subfolder.
  ''' </summary>
  Public pStopFileSerch As Boolean = False

  ''' <summary>
  ''' Full ini path, filled from pGetIniFileNameFull by the first pAPIGetIni or pAPISaveIni call and
  ''' reused afterwards, so the ini location stays fixed for the rest of the process.
  ''' </summary>
  Private miniFileName As String = ""

  ''' <summary>
  ''' Returns ok when strFile contains none of the characters that Path.GetInvalidFileNameChars
  ''' reports, and failed when it contains at least one; with bolPutMessage the failure is also
  ''' shown in a message box that lists the forbidden characters. A null strFile throws from
  ''' IndexOfAny.
  ''' </summary>
  Public Function pChkFileName2InvalidChar(ByVal strFile As String, Optional ByVal bolPutMessage As Boolean = False) As basComm.eRetCode
    '全てのパスを結合する場合にEXCEPTION
    Dim invalidChars As Char() = System.IO.Path.GetInvalidFileNameChars
    Dim strMsg As String = ""

    pChkFileName2InvalidChar = eRetCode.ok
    ' IndexOfAny gives the position of the first invalid character, or -1, so a single hit
    ' anywhere fails the check.
    If strFile.IndexOfAny(invalidChars) >= 0 Then
      If bolPutMessage = True Then
        strMsg = "設定名に使えない文字が含まれています."
        strMsg = strMsg & vbCrLf & "\ / : * ? "" < > | "
        strMsg = strMsg & vbCrLf & "は使えません"
        MsgBox(strMsg, vbCritical, "確認")
      End If
      pChkFileName2InvalidChar = eRetCode.failed
      Exit Function
    End If
  End Function

  '**************************************************************************************
  '機能      : 引数で渡された文字のInvalidCharをReplaceする.
  '            Replaceする時は、
  '             strInに"ｘ"が無ければ、strIn&"ｘ" に変換してCHECKする
  'パラメータ: 
  '戻り値    : String   - Replace後の文字列
  '**************************************************************************************
  Public Function pReplaceInvalidChar(ByVal strIn As String, Optional ByVal bolReplaceEN As Boolean = True) As String
    ' Instead of dropping characters, the function swaps each invalid file-name character for its
    ' full-width form through StrConv Wide, so "a:b" becomes "a：b" and the name stays readable.
    Dim stfileOnly As String = strIn
    Dim c As Char()
    c = System.IO.Path.GetInvalidFileNameChars()
    Dim SaveExtend As String = pGetFileName2ExtendNameNet(strIn)

    ' One Replace pass runs per invalid character, and each pass converts every occurrence of that
    ' character.
    For i As Integer = 0 To c.Length - 1
      stfileOnly = Replace(stfileOnly, c(i).ToString(), StrConv(c(i).ToString(), VbStrConv.Wide))
    Next
    ' With bolReplaceEN (default True), any backslash that is still left is turned into "￥", so a
    ' path typed as a name cannot keep a separator.
    If bolReplaceEN = True Then
      stfileOnly = Replace(stfileOnly, "\", "￥") 'ファイル名の時
    End If
    ' Square brackets are legal in file names but are widened as well, so the result never
    ' contains ASCII "[" or "]".
    stfileOnly = Replace(stfileOnly, "[", StrConv("[", VbStrConv.Wide))
    stfileOnly = Replace(stfileOnly, "]", StrConv("]", VbStrConv.Wide))
    Return stfileOnly
  End Function

  '**************************************************************************************
  '機能      : Stringの値をInputし使用できない文字を削除したStringを返す
  'パラメータ: strName:  String, ByRef strSet()
  '          :        strName              : chk add char
  '戻り値    :        Nome
  '**************************************************************************************
  Public Function pReplaceInvalidCharA(strName As String) As String
    ' Unlike pReplaceInvalidChar, this variant deletes the common path and wildcard characters
    ' outright and widens only the invalid characters that remain.
    Dim strWork As String = ""
    Dim invalidRountine As Char() = System.IO.Path.GetInvalidFileNameChars()
    Dim sbResult As String = strName
    Dim i As Integer = 0
    Dim strFileInvalidRoutine As String = ""

    ' A name without any invalid file-name character is returned unchanged, brackets included; the
    ' deletions below run only once at least one invalid character is present.
    If strName.IndexOfAny(invalidRountine) < 0 Then
      Return strName
    Else
      Try
        '基本的に、"["変換はしない.
        sbResult = Replace(sbResult, ControlChars.Quote, "") 'ダブルコーテーション
        sbResult = Replace(sbResult, "[", "") 'ﾃｷｽﾄ上の定型処理を想定
        sbResult = Replace(sbResult, "]", "") 'ﾃｷｽﾄ上の定型処理を想定
        sbResult = Replace(sbResult, ":", "") 'ファイル名で入力されている時
        sbResult = Replace(sbResult, "\", "") 'ファイル名で入力されている時
        sbResult = Replace(sbResult, "?", "") 'ファイル名で入力されている時
        sbResult = Replace(sbResult, "/", "") 'ファイル名で入力されている時
        sbResult = Replace(sbResult, "*", "") 'ファイル名で入力されている時
        ' The presence test reads the original strName, while the replacement works on sbResult;
        ' characters deleted above are no longer found there, so only leftovers such as "<", ">",
        ' "|" or control characters get widened.
        For i = 0 To invalidRountine.Length - 1
          strFileInvalidRoutine = invalidRountine(i).ToString()
          If strName.IndexOf(strFileInvalidRoutine) > -1 Then
            sbResult = Replace(sbResult, strFileInvalidRoutine, StrConv(strFileInvalidRoutine, VbStrConv.Wide))
          End If
        Next
      Catch ex As Exception
      End Try
      ' If an exception occurs, the partly processed text is still returned.
      pReplaceInvalidCharA = sbResult
    End If
  End Function
  '**************************************************************************************
  '機能      : Read Only Setting
  'パラメータ: 
  '戻り値    : eRetCode
  '**************************************************************************************
  Public Function pChkFile2ReadOnly(ByVal strfile As String) As basComm.eRetCode
    ' ok means the file exists and carries the ReadOnly attribute. A missing file and a writable
    ' file both give failed, so callers cannot tell these two cases apart from the result.
    Dim retCode As basComm.eRetCode = eRetCode.failed

    If System.IO.File.Exists(strfile) = True Then
      'ファイルの属性を取得
      Dim fAttr As System.IO.FileAttributes = IO.File.GetAttributes(strfile)
      '読み取り専用属性が設定されているか調べる
      Dim bROnly As Boolean = ((fAttr And FileAttributes.ReadOnly) = FileAttributes.ReadOnly)
      If bROnly = True Then
        'ファイルは読み取り専用
        retCode = eRetCode.ok
      End If
    End If
    Return retCode
  End Function
  ''' <summary>
  ''' 指定の基本パスを繋ぐ.
  '''  ネットワークパスにも対応 1/24 
  ''' </summary> 
  ''' <param name="strShare "></param>
  ''' <param name="strUser"></param>
  ''' <param name="strPass"></param> 
  Public Function pConnectShare(ByVal strShare As String, ByVal strUser As String, ByVal strPass As String) As basComm.eRetCode
    ' Connects the UNC share in strShare for the session without mapping a drive letter. A nonzero
    ' API code becomes failed without any message; only a managed exception, such as a marshalling
    ' error, is shown in a message box.
    Dim retCode As basComm.eRetCode = basComm.eRetCode.failed
    Dim stErrMsg As String = "" 'エラーメッセージ設定用
    Dim nr As NETRESOURCE
    Dim num As Integer = 0


    nr = New NETRESOURCE()
    Try
      nr.dwType = RESOURCETYPE_ANY
      nr.lpLocalName = Nothing
      nr.lpRemoteName = strShare
      nr.lpProvider = Nothing

      ' The password is passed before the user name, which matches the API's parameter order;
      ' CONNECT_INTERACTIVE is widened to IntPtr to fit the declared flags parameter.
      num = WNetAddConnection2(nr, strPass,
                               strUser,
                               CType(CONNECT_INTERACTIVE, IntPtr))

      If num <> 0 Then
      Else
        retCode = eRetCode.ok
      End If
    Catch ex As Exception
      stErrMsg = "pConnectShare.でエラーがありました"
      stErrMsg = stErrMsg & vbCrLf & " " & ex.Message
      stErrMsg = stErrMsg & vbCrLf & "のエラーがありました."
      MsgBox(stErrMsg, vbCritical, "確認")
    End Try
    Return retCode
  End Function
  Public Function pFile2SetNotReadOnly(ByVal strFile As String) As basComm.eRetCode
    ' Clears only the ReadOnly bit and keeps all other attributes. The result is ok only when the
    ' bit was set and then cleared, so an already writable file or a missing file gives failed.
    Dim retCode As basComm.eRetCode = eRetCode.failed

    If System.IO.File.Exists(strFile) = True Then
      'ファイルの属性を取得
      Dim fAttr As System.IO.FileAttributes = IO.File.GetAttributes(strFile)
      '読み取り専用属性が設定されているか調べる
      Dim bROnly As Boolean = ((fAttr And FileAttributes.ReadOnly) = FileAttributes.ReadOnly)
      If bROnly = True Then
        'ファイルは読み取り専用
        Try
          '読み取り専用ビットを0にする.
          fAttr = fAttr And Not System.IO.FileAttributes.ReadOnly
          System.IO.File.SetAttributes(strFile, fAttr)
          retCode = eRetCode.ok
        Catch ex As Exception
        End Try
      End If
    End If
    Return retCode
  End Function
  ''' <summary>
  ''' Set to read only Data.
  ''' </summary>
  ''' <param name="strFile"></param>
  ''' <param name="bolHidden"></param>
  ''' <returns></returns>
  Public Function pFile2SetReadOnly(ByVal strFile As String, Optional ByVal bolHidden As Boolean = False) As basComm.eRetCode
    ' Sets ReadOnly, and also Hidden when bolHidden is True. The result is ok only when the file
    ' exists and was not read-only before; a file that is already read-only gives failed and is
    ' left untouched, so Hidden is not added to it either.
    Dim retCode As basComm.eRetCode = eRetCode.failed

    If System.IO.File.Exists(strFile) = True Then
      'ファイルの属性を取得
      Dim fAttr As System.IO.FileAttributes = IO.File.GetAttributes(strFile)
      '読み取り専用属性が設定されているか調べる
      Dim bROnly As Boolean = ((fAttr And FileAttributes.ReadOnly) = FileAttributes.ReadOnly)
      If bROnly = False Then
        Try
          '読み取り専用ビットを 1にする.
          fAttr = fAttr Or System.IO.FileAttributes.ReadOnly
          If bolHidden = False Then
          Else
            fAttr = fAttr Or System.IO.FileAttributes.Hidden
          End If
          System.IO.File.SetAttributes(strFile, fAttr)
          retCode = eRetCode.ok
        Catch ex As Exception
        End Try
      End If
    End If
    Return retCode
  End Function

  ''' <summary>
  ''' pGetPath2GalratecAppSettingExeRoute()と脳内リンク
  ''' </summary>
  ''' <returns></returns>
  Public Function pGetPath2AppDataRoamingGalratecAppExeRoute() As String
    ' Both of these names resolve to the same per-user, per-program settings folder, which is
    ' created when missing on every call.
    pGetPath2AppDataRoamingGalratecAppExeRoute = pGetPath2GalratecAppSettingExeRoute()
  End Function

  ''' <summary>
  ''' 脳内リンク
  ''' </summary>
  ''' <returns></returns>
  Public Function pGetPath2GalratecAppExeRoute() As String
    pGetPath2GalratecAppExeRoute = pGetPath2GalratecAppSettingExeRoute()
  End Function

  ''' <summary>
  ''' 脳内リンク
  ''' </summary>
  ''' <returns></returns>
  Public Function pGetApp2RouteName() As String
    ' Returns the running assembly's file name without its extension.
    Return pGetApp2RouteExecuteName()
  End Function

  '2008/09/18 Add S-
  Public Class NativeMethods
    ''' <summary>
    ''' Unicode entry point of SHFileOperation. The structure below must match the native layout
    ''' field for field, and SetLastError lets Marshal.GetLastWin32Error read the error code after a
    ''' call.
    ''' </summary>
    <DllImport("shell32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Public Shared Function SHFileOperation(<MarshalAs(UnmanagedType.Struct)> ByRef lpFileOp As SHFILEOPSTRUCT) As Integer
    End Function

    ''' <summary>
    ''' Sequential Unicode layout of the shell file-operation structure. pFrom and pTo hold lists of
    ''' paths, each ending in a null character, with one extra null after the last path; callers
    ''' therefore append Chr(0), and the marshaller adds the final null.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Public Structure SHFILEOPSTRUCT
      Public hwnd As IntPtr
      ''' <summary>
      ''' wFunc is passed as a 32-bit value and fFlags as a 16-bit value, matching the widths of the
      ''' two enums.
      ''' </summary>
      <MarshalAs(UnmanagedType.U4)>
      Public wFunc As FileFuncFlags
      <MarshalAs(UnmanagedType.LPWStr)>
      Public pFrom As String
      <MarshalAs(UnmanagedType.LPWStr)>
      Public pTo As String
      <MarshalAs(UnmanagedType.U2)>
      Public fFlags As FILEOP_FLAGS
      <MarshalAs(UnmanagedType.Bool)>
      Public ffAnyOperationsAborted As Boolean
      Public hNameMappings As IntPtr
      <MarshalAs(UnmanagedType.LPWStr)>
      Public lplpszProgressTitle As String
    End Structure

    ''' <summary>
    ''' Operation codes for wFunc; pFileDelete uses only FO_DELETE.
    ''' </summary>
    Public Enum FileFuncFlags As Integer
      FO_MOVE = 1
      FO_COPY = 2
      FO_DELETE = 3
      FO_RENAME = 4
    End Enum

    ''' <summary>
    ''' Bit flags that are combined with Or into fFlags.
    ''' </summary>
    <Flags()>
    Public Enum FILEOP_FLAGS As Short
      FOF_MULTIDESTFILES = &H1
      FOF_CONFIRMMOUSE = &H2
      FOF_SILENT = &H4 ' don't create progress/report
      FOF_RENAMEONCOLLISION = &H8
      FOF_NOCONFIRMATION = &H10 ' Don't prompt the user.
      FOF_WANTMAPPINGHANDLE = &H20
      FOF_ALLOWUNDO = &H40
      FOF_FILESONLY = &H80
      FOF_SIMPLEPROGRESS = &H100
      FOF_NOCONFIRMMKDIR = &H200
      FOF_NOERRORUI = &H400
      FOF_NOCOPYSECURITYATTRIBS = &H800
      FOF_NORECURSION = &H1000
      FOF_NO_CONNECTED_ELEMENTS = &H2000
      FOF_WANTNUKEWARNING = &H4000

      ''' <summary>
      ''' FOF_NO_UI is 0x4 or 0x10 or 0x400 or 0x200, which is 0x614: no progress display, no
      ''' confirmation, no error dialog and no prompt before creating folders.
      ''' </summary>
      FOF_NO_UI = (FOF_SILENT Or FOF_NOCONFIRMATION Or FOF_NOERRORUI _
                  Or FOF_NOCONFIRMMKDIR)
    End Enum
  End Class
  '2008/09/18 Add E-

  '**************************************************************************************
  '機能      : 実行中のアプリケーションのフォルダを返す
  'パラメータ: なし
  '戻り値    :        String                              : Path
  '**************************************************************************************
  Public Function pAppPath() As String
    Dim strPath As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().GetName().CodeBase)
    ' After the six-character "file:\" prefix is cut, a remainder that ends in ":" is a bare drive
    ' and gets its backslash back, so "C:" becomes "C:\". A remainder with no colon at all is
    ' treated as a network path and prefixed with "\\".
    If InStr(LCase(strPath), "file:\") = 1 Then
      strPath = Mid(strPath, 7)
      If Right(strPath, 1) = ":" Then strPath = strPath & "\"
      If strPath.IndexOf(":") > -1 Then
      Else
        strPath = "\\" & strPath
      End If
    ElseIf InStr(LCase(strPath), "file:/") = 1 Then
      ' Under Mono on Linux the prefix is "file:" before the absolute path "/app/bin".
      strPath = Mid(strPath, 6)
    End If
    Return strPath
  End Function

  ''' <summary>
  ''' Both of these are synonyms for pAppPath.
  ''' </summary>
  Public Function pGetAppPath() As String
    Return pAppPath()
  End Function

  Public Function pGetPath2Exe() As String
    Return pAppPath()
  End Function

  Public Function pGetPathAppLogErr() As String
    ' Delegates to basCommForm.
    Return basCommForm.pGetFolderAppLogErr()
  End Function

  Public Function pGetFolderAppSetting() As String
    ' Subfolder of the application folder, such as "C:\app\Setting", created when missing.
    ' Creating it needs write access to the application folder, and pCreateFolder ignores a
    ' failure, so callers still get the path.
    Dim strPath As String = pAdd_PathFileNet(pGetAppPath(), "Setting")
    pCreateFolder(strPath)
    Return strPath
  End Function

  Public Function pGetFolderAppLog() As String
    Dim strPath As String = pAdd_PathFileNet(pGetAppPath(), "Log")
    pCreateFolder(strPath)
    Return strPath
  End Function

  Public Function pGetPathAppSetting() As String
    Return pGetFolderAppSetting()
  End Function

  Public Function pGetPathAppLog() As String
    Return pGetFolderAppLog()
  End Function

  '**************************************************************************************
  '機能      : PathとFile名を結合する
  'パラメータ: strPath As String, strFile As String
  '戻り値    : String
  '**************************************************************************************
  Public Function pAdd_PathFile(ByVal strPath As String, ByVal strFile As String) As String
    Dim strWork As String = ""
    strWork = Right(strPath, 1)
    ' "C:\app" and "C:\app\" with "x" both give "C:\app\x". An empty strPath gives "\x".
    ' The separator is the system's own, "\" on Windows, so the path also works under Mono.
    If strWork = IO.Path.DirectorySeparatorChar Then
      Return strPath & strFile
    Else
      Return strPath & IO.Path.DirectorySeparatorChar & strFile
    End If
  End Function

  ''' <summary>
  ''' Path.Combine variant. When strFile is itself rooted, Combine returns strFile alone, so
  ''' ("C:\app", "D:\x") gives "D:\x". Any exception from Combine yields an empty string instead of
  ''' an error.
  ''' </summary>
  Public Function pAdd_PathFileNet(ByVal strPath As String, ByVal strFile As String) As String
    Dim strFull As String = ""
    Try
      strFull = System.IO.Path.Combine(strPath, strFile)
    Catch ex As Exception
    End Try
    Return strFull
  End Function

  '**************************************************************************************
  '機能      : ファイルの存在チェック
  'パラメータ: strFile As String
  '戻り値    : eRetCode   : ok:存在する failed:存在しない
  '**************************************************************************************
  Public Function pChk_File(ByVal strFile As String) As basComm.eRetCode
    ' Blanks around the path are trimmed before the check. A null argument throws in Trim and
    ' comes back as failed through the catch. File.Exists is False for folders, so a folder path
    ' also gives failed.
    Dim retCode As basComm.eRetCode = eRetCode.failed
    Try
      strFile = strFile.Trim()
      If System.IO.File.Exists(strFile) = True Then
        retCode = eRetCode.ok
      Else
        retCode = eRetCode.failed
      End If
    Catch ex As Exception
      Debug.WriteLine("pChk_File error: " & ex.Message)
      retCode = eRetCode.failed
    End Try
    Return retCode
  End Function

  ''' <summary>
  ''' Stricter check: CR, LF and tab are removed anywhere in the text, then blank text, text with
  ''' invalid path characters and relative paths are rejected before File.Exists is asked. For
  ''' example, "a.txt" fails even when it exists in the current folder.
  ''' </summary>
  Public Function pChk_FileA(ByVal strFile As String) As basComm.eRetCode
    Dim retCode As basComm.eRetCode = eRetCode.failed
    Try
      Dim strWork As String = strFile.Trim().Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, "")
      If String.IsNullOrWhiteSpace(strWork) OrElse strWork.IndexOfAny(System.IO.Path.GetInvalidPathChars()) >= 0 Then
        retCode = eRetCode.failed
      ElseIf System.IO.Path.IsPathRooted(strWork) = False Then
        retCode = eRetCode.failed
      Else
        Try
          retCode = If(System.IO.File.Exists(strWork), eRetCode.ok, eRetCode.failed)
        Catch ex1 As Exception
          Debug.WriteLine("File.Exists error: " & ex1.Message)
          retCode = eRetCode.failed
        End Try
      End If
    Catch ex As Exception
      Debug.WriteLine("pChk_File error: " & ex.Message)
      retCode = eRetCode.failed
    End Try
    Return retCode
  End Function

  ''' <summary>
  ''' ファイルが使用中かどうか調べる.
  ''' </summary>
  ''' <param name="strFileFull"></param>
  ''' <returns>ok:使用中</returns>
  Public Function pChk_FileUsing(ByVal strFileFull As String) As basComm.eRetCode
    ' Tests whether another process holds the file by renaming it to "<name>_BK_<timestamp>" and
    ' back again. ok means the file is in use, because the rename threw; failed means the file is
    ' free or missing. This is the reverse of most checks in the module.
    Dim retCode As basComm.eRetCode
    Dim fi As New System.IO.FileInfo(strFileFull)
    Dim strFileOrg As String = strFileFull
    If fi.Exists = False Then
      retCode = eRetCode.failed
    Else
      Try
        ' The first MoveTo also points fi at the new name, and fi.DirectoryName stays the file's
        ' folder. Combine with a rooted original path returns that path, so the second move
        ' restores the name. The "hh" in the timestamp is a 12-hour clock.
        fi.MoveTo(System.IO.Path.Combine(fi.DirectoryName, fi.Name & "_BK_" & Format(Now, "yyyyMMddhhmmss")))
        fi.MoveTo(System.IO.Path.Combine(fi.DirectoryName, strFileOrg))
        retCode = eRetCode.failed
      Catch ex As Exception
        retCode = eRetCode.ok
      End Try
    End If
    Return retCode
  End Function

  ''' <summary>
  ''' Directory.Exists is False for files and for invalid or empty paths, so each of these gives
  ''' failed.
  ''' </summary>
  Public Function pChk_Folder(ByVal strFoloder As String) As basComm.eRetCode
    If System.IO.Directory.Exists(strFoloder) = True Then
      Return eRetCode.ok
    Else
      Return eRetCode.failed
    End If
  End Function

  ''' <summary>
  ''' Looks for "&lt;Desktop&gt;\&lt;name&gt;.lnk"; the link's target is not examined, so any link
  ''' with that name counts as present.
  ''' </summary>
  Public Function pChk_ShortcutMyApp(ByVal strShotCutNameJPN As String) As basComm.eRetCode
    Dim retCode As basComm.eRetCode = eRetCode.failed
    Dim strLink As String = System.IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), strShotCutNameJPN & ".lnk")
    retCode = pChk_File(strLink)
    Return retCode
  End Function

  Public Function pCreatorShortcut(ByVal strShotCutNameJPN As String) As basComm.eRetCode
    ' Creates "<Desktop>\<name>.lnk" to this exe, the link that pChk_ShortcutMyApp looks for.
    Dim strLink As String = System.IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), strShotCutNameJPN & ".lnk")
    Try
      ' Late-bound COM call into the Windows Script Host shell object; Save writes the .lnk file
      ' at strLink.
      Dim objWSH = CreateObject("WScript.Shell")
      Dim objSC = objWSH.CreateShortcut(strLink)
      objSC.Description = strShotCutNameJPN
      objSC.TargetPath = System.Windows.Forms.Application.ExecutablePath
      objSC.Save()
      Return eRetCode.ok
    Catch ex As Exception
      MsgBox("ショートカットの作成に失敗しました." & vbCrLf & " " & ex.Message, MsgBoxStyle.Critical, "確認")
      Return eRetCode.failed
    End Try
  End Function

  ''' <summary>
  ''' Alias of pCreatePath, so errors are ignored here too.
  ''' </summary>
  Public Sub pCreateFolder(ByVal strFolder As String)
    pCreatePath(strFolder)
  End Sub

  '**************************************************************************************
  '機能      : 実行形式の拡張子かどうか調べる
  'パラメータ: strExtend As String, [bolBatNo As Boolean] : true:batは対象外
  '戻り値    : eRetCode   : ok:実行形式
  '**************************************************************************************
  Public Function pChkExecuteExtend(ByVal strExtend As String, Optional ByVal bolBatNo As Boolean = False) As basComm.eRetCode
    ' Compares the extension, given without a dot, case-insensitively against program, script and
    ' library types. ok means executable and failed means not; for example, "EXE" gives ok and
    ' "txt" gives failed.
    Dim retCode As basComm.eRetCode = eRetCode.ok
    Dim strBatNo As String = ""
    If bolBatNo = False Then
      strBatNo = ""
    Else
      ' With bolBatNo, the "bat" case label becomes "bat@@no@@", which no real extension matches,
      ' so "bat" falls through to Case Else and is reported as not executable.
      strBatNo = "@@no@@"
    End If
    Select Case pIn2String(strExtend).ToLower
      Case "exe", "com", "bat" & strBatNo, "cmd", "vbs", "vbe", "js", "jse", "wsf", "wsh", "msc", "jar", "hta", "ps1", "dll"
      Case Else
        retCode = eRetCode.failed
    End Select
    Return retCode
  End Function

  ''' <summary>
  ''' Creates the folder and any missing parent folders. Failures, such as missing rights or an
  ''' invalid path, are swallowed, so a caller that needs the folder must check for it with
  ''' pChk_Folder.
  ''' </summary>
  Public Sub pCreatePath(ByVal strPath As String)
    If System.IO.Directory.Exists(strPath) = True Then
    Else
      Try
        System.IO.Directory.CreateDirectory(strPath)
      Catch ex As Exception
      End Try
    End If
  End Sub

  ''' <summary>
  ''' When basSystemInfo reports the winXP version, per-user data goes to "&lt;application
  ''' folder&gt;\&lt;user name&gt;"; on every other version the roaming ApplicationData folder is
  ''' used.
  ''' </summary>
  Public Function pGetPath2AppData() As String
    Dim pinfO As New basSystemInfo.pinfOs
    mRetVal = basSystemInfo.pGetOSVersionInfo(pinfO)
    If pinfO.OSver = basSystemInfo.eOsVersion.winXP Then
      Return pAdd_PathFile(pAppPath(), basComm.pGetUserName())
    Else
      Return System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    End If
  End Function

  Public Function pGetPath2DeskTop() As String
    Return System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
  End Function

  Public Function pGetPath2MyDocuments() As String
    Return System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
  End Function

  Public Function pGetPath2MyPictures() As String
    Return System.Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
  End Function

  ''' <summary>
  ''' Path.GetTempPath ends with a separator, and pGetPath2AppTemp relies on that when it appends to
  ''' the result.
  ''' </summary>
  Public Function pGetPath2Temp() As String
    Return System.IO.Path.GetTempPath()
  End Function

  Public Function pGetFileName2ExtendName(ByVal FileName As String) As String
    ' Mid from position 2 drops the leading dot, so "a.tar.gz" gives "gz" and a name without an
    ' extension gives "".
    Return Mid(System.IO.Path.GetExtension(FileName), 2)
  End Function

  ''' <summary>
  ''' The "Net" helpers wrap System.IO.Path and return the input unchanged when the call throws, for
  ''' example on invalid characters, so a failure looks like a normal result.
  ''' </summary>
  Public Function pGetFilePathName2FileNameNet(ByVal strFileFull As String) As String
    Dim strRet As String
    Try
      strRet = System.IO.Path.GetFileName(strFileFull)
    Catch ex As Exception
      strRet = strFileFull
    End Try
    Return strRet
  End Function

  Public Function pGetFilePathName2PathNameNet(ByVal strFileFull As String) As String
    Dim strRet As String
    Try
      strRet = System.IO.Path.GetDirectoryName(strFileFull)
    Catch ex As Exception
      strRet = strFileFull
    End Try
    Return strRet
  End Function

  Public Function pGetFileName2NoExtendNet(ByVal strFileFull As String) As String
    Dim strRet As String
    Try
      strRet = System.IO.Path.GetFileNameWithoutExtension(strFileFull)
    Catch ex As Exception
      strRet = strFileFull
    End Try
    Return strRet
  End Function

  Public Function pGetFileName2ExtendNameNet(ByVal strFileFull As String) As String
    Dim strRet As String
    Try
      ' GetExtension includes the dot, so "x.TXT" gives ".TXT"; the dot is cut below, leaving
      ' "TXT" with its case unchanged.
      strRet = System.IO.Path.GetExtension(strFileFull)
      '先頭の"."を削除.
      If InStr(strRet, ".") = 1 Then strRet = Mid(strRet, 2, Len(strRet))
    Catch ex As Exception
      strRet = strFileFull
    End Try
    Return strRet
  End Function

  Public Function pGetFilePathName2LastPathNameNet(ByVal strFileFull As String) As String
    Dim strRet As String
    Try
      ' Takes the directory first and then its last segment, so "C:\a\b\c.txt" gives "C:\a\b" and
      ' then "b".
      strRet = System.IO.Path.GetDirectoryName(strFileFull)
      strRet = System.IO.Path.GetFileName(strRet)
    Catch ex As Exception
      strRet = strFileFull
    End Try
    Return strRet
  End Function

  Public Function pGetFilePathName2FileName(ByVal filePathName As String) As String
    ' A path that ends in a separator gives "".
    Return System.IO.Path.GetFileName(filePathName)
  End Function

  Public Function pGetPath2Galratec() As String
    ' Builds "<AppData>\<fixed subfolder>" and creates it when missing. If creation fails, a
    ' message box shows the error, but the path is returned anyway.
    Dim strPath As String = ""
    Dim strErrMsg As String = ""
    strPath = pAdd_PathFile(pGetPath2AppData(), "Galratec")
    If System.IO.Directory.Exists(strPath) = False Then
      Try
        System.IO.Directory.CreateDirectory(strPath)
      Catch ex As Exception
        strErrMsg = "pGetPath2Nasubyで処理エラーがありました."
        strErrMsg = strErrMsg & vbCrLf & " " & ex.Message
        strErrMsg = strErrMsg & vbCrLf & "のエラーがありました."
        MsgBox(strErrMsg, vbCritical, "確認")
      End Try
    End If
    Return strPath
  End Function

  Public Function pGetPath2GalratecAppSettingExeRoute() As String
    ' Per-user path "<AppData>\Galratec\<exe name without extension>". It is created on every
    ' call, and creation errors are ignored.
    Dim strPath As String = pAdd_PathFile(pAdd_PathFile(pGetPath2AppData(), "Galratec"), pGetApp2RouteExecuteName())
    pCreatePath(strPath)
    Return strPath
  End Function

  ''' <summary>
  ''' User温度設定フォルダを返す.
  ''' </summary>
  ''' <returns></returns>
  Public Function pGetPath2AppTemp() As String
    ''' //C:\Documents and Settings\"USER"\Local Settings\Temp\Galratec\galratecRouteName
    Dim strPath As String = pGetPath2Temp() & "Galratec\" & pGetApp2RouteExecuteName()
    ' Plain concatenation works here because the temp path already ends with a separator; the
    ' folder is created, and any error is ignored.
    pCreatePath(strPath)
    Return strPath
  End Function

  Public Function pGetPath2SendTo() As String
    Return System.Environment.GetFolderPath(Environment.SpecialFolder.SendTo)
  End Function
  Public Function pGetPath2InternetCache() As String
    Return System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache)
  End Function
  '**************************************************************************************
  '機能      : Path LastPathNameを返す
  'パラメータ: 
  '戻り値    :        String                              : PathFile
  '**************************************************************************************
  Public Function pGetFilePathName2LastPathName(ByVal filePathName As String) As String
    '*** 引数 ***
    'filePathName: ファイル名を含むファイルパス名
    'pGetFilePathName2LastPahName = FilePath之Lastnode Name
    On Error Resume Next
    'フォルダーかどうか調べる
    Dim attribute As System.IO.FileAttributes = System.IO.File.GetAttributes(filePathName)
    ' On Error Resume Next lets a missing path through: GetAttributes fails, attribute stays 0,
    ' and the path is treated as a file. A folder path returns its own last segment and a file
    ' path the last segment of its parent, so "C:\a\b\c.txt" gives "b".
    If (attribute And (FileAttributes.Directory)) = FileAttributes.Directory Then
      Dim strFileOnly As String
      strFileOnly = pGetFilePathName2FileName(filePathName)
      pGetFilePathName2LastPathName = strFileOnly
    Else
      Dim strPath As String = ""
      strPath = pGetFilePathName2PathName(filePathName)
      Dim strFileOnly As String
      strFileOnly = pGetFilePathName2FileName(strPath)
      pGetFilePathName2LastPathName = strFileOnly
    End If
  End Function
  Public Function pGetFilePathName2PathName(ByVal filePathName As String) As String
    '*** 引数 ***
    'filePathName: ファイル名を含むファイルパス名
    Dim strfolder As String
    Dim strDameStr As String '(E)
    ' Finds the last backslash by calling InStr repeatedly, starting one character past the
    ' previous hit; a start beyond the end, caused by a trailing backslash, stops the loop.
    Dim flen, ptmp, cnt As Integer

    strDameStr = filePathName
    strfolder = strDameStr
    ptmp = 1
    cnt = -1
    Do
      flen = InStr(ptmp, strDameStr, "\")
      If flen <> 0 Then
        cnt = flen
        ptmp = flen + 1
        If ptmp > Len(strDameStr) Then
          Exit Do
        End If
      Else
        Exit Do
      End If
    Loop
    ' Keeps everything before the last backslash: "C:\a\b.txt" gives "C:\a", and "C:\b.txt" gives
    ' "C:", which has no backslash and so becomes "C:\". Text without any backslash is returned
    ' unchanged, and "C:\a\" gives "C:\a".
    If cnt <> -1 Then
      strfolder = Mid(strDameStr, 1, cnt - 1)
      If InStr(strfolder, "\") = 0 Then
        strfolder = strfolder & "\"
      End If
    End If
    Return strfolder
  End Function

  ''' <summary>
  ''' 引数として渡されたフォルダー、ファイル名の一番浅い(Top)フォルダ名を返す
  ''' </summary>
  ''' <param name="strFileFull"></param>
  ''' <returns></returns>
  ''' <remarks>
  ''' フォルダ、ファイルが存在するかどうかは関知しない.
  ''' </remarks>
  Public Function pGetFilePathName2PathNameTop(ByVal strFileFull As String) As String
    ' For "\\host\share\x", the search for "\" starts at index 3, past the two leading
    ' backslashes, and the result is "\\host"; "\\host" alone is returned whole. Any other input
    ' returns its first three characters, such as "C:\", and input shorter than three characters
    ' throws from Substring.
    Dim strTop As String = strFileFull
    Dim intChkLcn As Integer = 0
    If strFileFull.IndexOf("\\") = 0 Then
      '先頭が"\\"だった場合、"\\hostname\"対応
      intChkLcn = strFileFull.IndexOf("\", 3)
      If intChkLcn = -1 Then
        strTop = strFileFull
      Else
        strTop = strFileFull.Substring(0, intChkLcn)
      End If
    Else
      strTop = strFileFull.Substring(0, 3)
    End If
    Return strTop
  End Function

  '**************************************************************************************
  '機能      : 実行中のアプリケーション名を返す
  'パラメータ: なし
  '戻り値    :        String                              : exeなとの名前
  '**************************************************************************************
  Public Function pGetAppExeName() As String  'ok
    Dim strAppName As String
    strAppName = ""
    Try
      ' Location is the path of the assembly that contains this module; if reading it throws, the
      ' result stays "".
      strAppName = IO.Path.GetFileName(System.Reflection.Assembly.GetExecutingAssembly().Location)
    Catch ex As Exception
    End Try
    Return strAppName
  End Function

  '**************************************************************************************
  '機能      : 実行中のアプリケーション FullPath名を返す
  'パラメータ: なし
  '戻り値    :        String                              : exeなとの名前
  '**************************************************************************************
  Public Function pGetAppExeNameFull() As String  'ok
    Dim strAppNameFull As String
    strAppNameFull = ""
    Try
      strAppNameFull = System.Reflection.Assembly.GetExecutingAssembly().Location
    Catch ex As Exception
    End Try
    Return strAppNameFull
  End Function


  '**************************************************************************************
  '機能      : Extendを削除して返す.
  'パラメータ: 
  '戻り値    : 
  '**************************************************************************************
  Public Function pGetFileName2NoExtend(ByVal FileName As String) As String
    'mid(string,number*,length)  文字列の途中を取り出す
    'Right/Left  文字列を右または左から切り出す
    Dim fname As String
    ' Returns the text before the last dot. For "a.b.c", the first cut at position 2 gives "a",
    ' the next dot at 4 gives "a.b", and then no further dot is found and the loop stops. A name
    ' without a dot is returned whole, and "abc." gives "abc".
    Dim pos1 As Integer
    Dim bolEndFlg As Boolean = False
    Dim ZeroistCount As Integer = 0

    fname = FileName
    pos1 = InStr(FileName, ".")
    If pos1 = 0 Then
    Else
      Do While bolEndFlg = False
        '"."の前の文字列が欲しい
        fname = Mid(FileName, 1, pos1 - 1)

        ' The loop ends when the dot is the last character or when no later dot exists; otherwise
        ' pos1 moves to the next dot and the cut is repeated.
        If Len(FileName) < pos1 + 1 Then
          bolEndFlg = True
        ElseIf InStr(pos1 + 1, FileName, ".") = 0 Then
          'ハジに"."がある場合.(2008/09/16 02:10) 
          bolEndFlg = True
        Else
          pos1 = InStr(pos1 + 1, FileName, ".")
        End If
        ZeroistCount = ZeroistCount + 1
        ' Caps the loop at ten million rounds as a hard stop.
        If ZeroistCount > 10000000 Then '1千万回
          Exit Do
        End If
      Loop
    End If
    Return fname
  End Function
  ''' <summary>
  ''' ExeのままのFileName
  ''' </summary> 
  Public Function pGetApp2RouteExecuteName() As String
    ' The executable's name without its extension, so "tool.exe" gives "tool"; this value names
    ' the per-program folders and the ini file.
    pGetApp2RouteExecuteName = pGetFileName2NoExtend(pGetAppExeName)
  End Function
  '**************************************************************************************
  '機能      : ファイル実行
  'パラメータ: 
  '戻り値    : 
  '**************************************************************************************
  Public Sub pExecuteFile(ByVal stFrile As String)
    Dim strDbg As String = ""

    ' An empty name is ignored. Any other name is handed to Process.Start, and a failure is shown
    ' in a message box.
    If stFrile = "" Then
    Else
      Try
        System.Diagnostics.Process.Start(stFrile)
      Catch ex As Exception
        strDbg = "pExecuteFile.でエラーがありました."
        strDbg = strDbg & vbCrLf & " " & ex.Message
        strDbg = strDbg & vbCrLf & "のエラーがありました."
        MsgBox(strDbg, vbOKOnly Or vbCritical)
      End Try
    End If
    Exit Sub
  End Sub
  Public Sub pExecuteFileBatHidden(ByVal strFile As String, Optional ByVal bolPutMsg As Boolean = True)

    Dim strDbg As String = ""
    ' A missing file is reported in a message box, with its folder and name shown separately, and
    ' nothing is started.
    pRetVal = pChk_File(strFile)
    If pRetVal = eRetCode.failed Then
      strDbg = "pExecuteFileBatHidden.でエラーがありました."
      strDbg = strDbg & vbCrLf & " 指定のファイルが存在しません."
      strDbg = strDbg & vbCrLf & " フォルダ:" & pGetFilePathName2PathNameNet(strFile)
      strDbg = strDbg & vbCrLf & " ファイル:" & pGetFilePathName2FileNameNet(strFile)
      strDbg = strDbg & vbCrLf & "のエラーがありました."
      MsgBox(strDbg, vbOKOnly Or vbCritical)
      Exit Sub
    End If
    Try
      Dim psi As New System.Diagnostics.ProcessStartInfo()
      Dim p As System.Diagnostics.Process

      psi.FileName = strFile
      ' CreateNoWindow takes effect only with UseShellExecute set to False, so a console program
      ' or batch file runs without a window. WaitForExit then blocks the calling thread, including
      ' the UI thread, until the process ends.
      psi.CreateNoWindow = True
      psi.UseShellExecute = False
      p = System.Diagnostics.Process.Start(psi)
      p.WaitForExit()
      p.Dispose()
    Catch ex As Exception
      strDbg = "pExecuteFileBatHidden.でエラーがありました."
      strDbg = strDbg & vbCrLf & " " & ex.Message
      strDbg = strDbg & vbCrLf & "のエラーがありました."
      MsgBox(strDbg, vbOKOnly Or vbCritical)
    End Try
    Exit Sub
  End Sub
  '**************************************************************************************
  '機能      : ファイラー実行
  'パラメータ: 
  '戻り値    : 
  '**************************************************************************************
  Public Sub pOpenExplorer(ByVal strPath As String)
    ' Opens a folder or file through Process.Start; if that throws, the root of drive C is opened
    ' instead.
    If strPath = "" Then
    Else
      Try
        System.Diagnostics.Process.Start(strPath)
      Catch ex As Exception
        System.Diagnostics.Process.Start("C:\")
      End Try
    End If
    Exit Sub
  End Sub
  Public Sub pOpenFileProperties(ByVal strFile As String)
    Dim strDbg As String = ""
    ' Same value as the module-level constant; it tells SHObjectProperties that strFile is a path.
    ' A null window handle and an empty page name open the dialog on its default page.
    Const SHOP_FILEPATH As Integer = 2
    Dim bolRet As Integer
    Try
      bolRet = SHObjectProperties(CType(IntPtr.Zero, System.UInt32), SHOP_FILEPATH,
                                strFile, String.Empty)
      ' The Boolean result is stored in an Integer, so True arrives as -1 and False as 0, and the
      ' If treats the value as nonzero or zero.
      If bolRet Then
      Else
        strDbg = "pOpenFileProperties.でエラーがありました."
        MsgBox(strDbg, vbOKOnly Or vbCritical)
      End If
    Catch ex As Exception
      strDbg = "pExecuteFile.でエラーがありました."
      strDbg = strDbg & vbCrLf & " " & ex.Message
      strDbg = strDbg & vbCrLf & "のエラーがありました."
      MsgBox(strDbg, vbOKOnly Or vbCritical)
    End Try
    Exit Sub

  End Sub
  Public Function pGetFileInfo(ByVal strFile As String, Optional ByVal bolWait As Boolean = False, Optional ByVal bolFileVer As Boolean = True) As pinfFile
    ' Builds one pinfFile for strFile. retCode starts as failed and becomes ok only when all the
    ' FileInfo fields were read; for a missing file, only FullName is filled and failed is
    ' returned.
    Dim pinfF As New pinfFile
    Dim strExtend As String
    Dim strFileExtend As String = ""
    Dim strRemine As String = ""
    Dim strDriveName As String = ""
    Dim intChkLcn As Integer = 0

    strExtend = UCase(pGetFileName2ExtendName(strFile))
    '属性Default設定
    pinfF.retCode = eRetCode.failed
    pinfF.FullName = strFile
    If System.IO.File.Exists(strFile) = True Then
      Try
        Dim fi As IO.FileInfo = New IO.FileInfo(strFile)

        pinfF.Size = fi.Length
        pinfF.Name = fi.Name
        pinfF.DateAccess = fi.LastAccessTime
        pinfF.DateCreate = fi.CreationTime
        pinfF.DateWrite = fi.LastWriteTime
        ' The three times are also stored as 14-digit numbers in yyyyMMddHHmmss form, so a later
        ' time is always a larger number and can be compared or sorted numerically.
        pinfF.DateAccessNum = pIn2Number(fi.LastAccessTime.ToString("yyyyMMddHHmmss"))
        pinfF.DateCreateNum = pIn2Number(fi.CreationTime.ToString("yyyyMMddHHmmss"))
        pinfF.DateWriteNum = pIn2Number(fi.LastWriteTime.ToString("yyyyMMddHHmmss"))
        pinfF.IsReadOnly = fi.IsReadOnly
        ' intReadOnlyFlg mirrors IsReadOnly as 1 or 0.
        If pinfF.IsReadOnly = True Then
          pinfF.intReadOnlyFlg = 1
        Else
          pinfF.intReadOnlyFlg = 0
        End If
        pinfF.Attributes = CInt(fi.Attributes)
        '先頭の"."を削除.
        If IsNull(fi.Extension, True) = False Then
          pinfF.Extend = LCase(fi.Extension)
          If Left(pinfF.Extend, 1) = "." Then
            pinfF.Extend = Mid(pinfF.Extend, 2)
          End If
        Else
          pinfF.Extend = ""
        End If
        'ファイル ディレクトリ名
        pinfF.Folder = pGetFilePathName2PathNameNet(pinfF.FullName)
        'ファイル 拡張子
        pinfF.Extend = LCase(pGetFileName2ExtendNameNet(pinfF.FullName))

        '1/24
        strDriveName = System.IO.Path.GetPathRoot(pinfF.FullName)
        ' FolderTop is the root plus the first folder. For "C:\a\b\x.txt" the root is "C:\", the
        ' rest is "a\b\x.txt", the first backslash is at index 1, and the result is "C:\a"; a file
        ' directly in the root gives just "C:\".
        strRemine = pinfF.FullName.Replace(strDriveName, "")
        '
        '次の"\"を探して隙間にいるFull Folder名を取得する
        intChkLcn = strRemine.IndexOf("\")
        If intChkLcn = -1 Then
          pinfF.FolderTop = strDriveName
        Else
          pinfF.FolderTop = strDriveName & strRemine.Substring(0, intChkLcn)
        End If
        pinfF.retCode = eRetCode.ok

      Catch ex As Exception
      End Try
      ' Version data is read whenever the file exists and bolFileVer is True, even when the
      ' FileInfo block failed; an error here only leaves the version fields empty.
      If bolFileVer = False Then

      Else
        '------------------------------------------
        'Version情報を取得する
        '------------------------------------------
        Try
          Dim vi As System.Diagnostics.FileVersionInfo
          vi = System.Diagnostics.FileVersionInfo.GetVersionInfo(strFile)
          pinfF.FileVersion = pIn2String(vi.FileVersion)
          pinfF.FileMajorPart = pIn2String(vi.FileMajorPart)
          pinfF.FileMinorPart = pIn2String(vi.FileMinorPart)
          pinfF.FilePrivatePart = pIn2String(vi.FilePrivatePart)
          pinfF.FileBuildPart = pIn2String(vi.FileBuildPart)
          If pinfF.FileVersion.Length = 0 Then
            pinfF.FileVersionStr = ""
          Else
            ' The short form is major.minor.build without the private part, so parts 1, 2, 3 and 4
            ' give "1.2.3"; an empty version string gives "".
            pinfF.FileVersionStr = pIn2Number(pinfF.FileMajorPart).ToString("0") &
                                     "." & pIn2Number(pinfF.FileMinorPart).ToString("0") &
                                     "." & pIn2Number(pinfF.FileBuildPart).ToString("0")
          End If
          pinfF.bolGetFileVerInfo = True
          pinfF.PrivateBuild = pIn2String(vi.PrivateBuild)
          pinfF.SpecialBuild = pIn2String(vi.SpecialBuild)
          pinfF.FileDescription = pIn2String(vi.FileDescription)
          pinfF.LegalCopyright = pIn2String(vi.LegalCopyright)
          pinfF.CompanyName = pIn2String(vi.CompanyName)
          pinfF.Comments = pIn2String(vi.Comments)
          pinfF.InternalName = pIn2String(vi.InternalName)
          pinfF.Language = pIn2String(vi.Language)
          pinfF.LegalTrademarks = pIn2String(vi.LegalTrademarks)
          pinfF.OriginalFilename = pIn2String(vi.OriginalFilename)

          '製品情報
          pinfF.ProductName = pIn2String(vi.ProductName)
          pinfF.ProductVersion = pIn2String(vi.ProductVersion)
          pinfF.ProductMajorPart = pIn2String(vi.ProductMajorPart)
          pinfF.ProductMinorPart = pIn2String(vi.ProductMinorPart)
          pinfF.ProductPrivatePart = pIn2String(vi.ProductPrivatePart)
          pinfF.ProductBuildPart = pIn2String(vi.ProductBuildPart)
          If pinfF.ProductVersion.Length = 0 Then
            pinfF.ProductVersionStr = ""
          Else
            pinfF.ProductVersionStr = pIn2Number(pinfF.ProductMajorPart).ToString("0") &
                                     "." & pIn2Number(pinfF.ProductMinorPart).ToString("0") &
                                     "." & pIn2Number(pinfF.ProductBuildPart).ToString("0")
          End If
          pinfF.bolGetProductInfo = True
        Catch ex As Exception
          'Version情報取得に失敗 
        End Try
        '------------------------------------------
      End If
    End If

    ' bolWait adds a 20 ms pause after each file; pGetPath2FileList and pGetPath2MatchFileList
    ' pass their bolWaitMode here to slow the scan.
    If bolWait = True Then System.Threading.Thread.Sleep(20)
    Return pinfF
  End Function

  '**************************************************************************************
  '機能      : ファイルの数を返す
  'パラメータ: 
  '戻り値    : Long
  '**************************************************************************************
  Public Function pGetPath2FileCount(ByVal strPath As String,
                                     ByVal strExtend As String, ByVal bolSubFolder As Boolean) As Long
    ' Counts the files that match "*.<ext>" in the folder, and optionally in all its subfolders.
    ' Any exception, such as a missing folder or a denied subfolder, makes the result 0.
    Dim lngcount As Long = 0
    Dim FileList() As String = Nothing
    Dim strWork As String = ""


    Try
      If bolSubFolder = True Then
        ' Directory.GetFiles treats a pattern with a three-letter extension, such as "*.htm", as
        ' also matching longer extensions such as ".html".
        FileList = IO.Directory.GetFiles(strPath, "*." + strExtend, SearchOption.AllDirectories)
      Else
        FileList = IO.Directory.GetFiles(strPath, "*." + strExtend, SearchOption.TopDirectoryOnly)
      End If
      'フォルダやファイルが見つからない場合には例外が発生し, 
      'FileList には何も値が入らない. 

      lngcount = UBound(FileList) + 1

    Catch ex As Exception
    End Try
    Return lngcount
  End Function
  '****************************************************************************
  '機能      : ファイル情報を取得
  'パラメータ: RefPath As String        : Path
  '          : ByRef rInfFiles As pinfFile : 戻り先
  'パラメータ:         rInfFiles             : Files info
  '          :         rTimeSecond           : 時間
  '          : Optional[bolSubFolder         : True:Sub Folder serch.]
  '          : Optional[FileExtend.....]     
  '          : Optional[lblMessage]          : display serching path.
  '戻り値    : eRetCode               : ok　：正常終了
  '                                    : failed：失敗
  '****************************************************************************
  Public Function pGetPath2FileListNet(ByVal strPath As String, _
                                       ByRef rInfFiles() As pinfFile, _
                                       ByRef rTimeSecond As Double, _
                          Optional ByVal bolSubFolder As Boolean = False, _
                          Optional ByVal strExtend As String = "", _
                          Optional ByVal bolSaiki As Boolean = False, _
                          Optional ByVal bolWaitMode As Boolean = True, _
                          Optional ByVal lblMessage As Object = Nothing, _
                          Optional ByVal datWhere As DateTime = Nothing, Optional ByRef rMsg As String = "") As eRetCode
    ' Fills rInfFiles with one pinfFile per matching file, writing from index 0 onward, so earlier
    ' contents of the array are overwritten rather than appended to.
    Dim pRetVal As eRetCode = eRetCode.failed
    Dim i As Integer = 0
    Dim a As Integer = 0
    Dim n As Integer = 0
    Dim strExtends() As String = Nothing
    Dim strTmp() As String = Nothing
    Dim strFileS() As String = Nothing 'file list : 1/14 Net 変更

    ' An empty list means all files. Otherwise "txt,log" becomes "*.txt" and "*.log", which are
    ' searched one after the other. Parts are not trimmed, so "txt, log" searches "*. log", and an
    ' empty part gives "*.", which the loop skips.
    If strExtend = "" Then
      ReDim strExtends(0)
      strExtends(0) = "*.*"
    Else
      If Mid(strExtend, LenB(strExtend), 1) = "," Then
        strExtend = Mid(strExtend, 1, LenB(strExtend) - 1)
      End If
      strTmp = Split(strExtend, ",") '一つづつarrayへ
      ReDim strExtends(UBound(strTmp))
      For i = 0 To UBound(strTmp)
        strExtends(i) = "*." & strTmp(i)
      Next
    End If

    For i = 0 To UBound(strExtends)
      If strExtends(i) = "*." Then Continue For
      Try
        If bolSubFolder = True Then
          strFileS = IO.Directory.GetFiles(strPath, strExtends(i), SearchOption.AllDirectories)
        Else
          strFileS = IO.Directory.GetFiles(strPath, strExtends(i), SearchOption.TopDirectoryOnly)
        End If

        If strFileS.Length = 0 Then

        Else
          ' a is the number of entries already filled; for example, 3 files for the first pattern
          ' and 2 for the second fill indexes 0-2 and then 3-4.
          ReDim Preserve rInfFiles(a + UBound(strFileS))
          For n = 0 To UBound(strFileS)
            rInfFiles(a + n) = pGetFileInfo(strFileS(n), False, True)
          Next n
          '値を更新
          a = a + UBound(strFileS) + 1
          ' The result is ok when at least one pattern found a file. An error on one pattern is
          ' shown in a message box, and the remaining patterns are still searched.
          pRetVal = eRetCode.ok
        End If
      Catch ex As Exception
        rMsg = "pGetPath2FileListNet.でエラーがありました."
        rMsg = rMsg & vbCrLf & " " & ex.Message
        rMsg = rMsg & vbCrLf & "のエラーがありました."
        MessageBox.Show(rMsg, "確認",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      End Try
    Next i
    Return pRetVal
  End Function
  '****************************************************************************
  '機能      : ファイル情報を一覧取得 List 
  'パラメータ: RefPath As String        : Path
  '          : ByRef rFileNms() As String : 戻り先
  '          : Optional[bolSubFolder         : True:Sub Folder serch.]
  '          : Optional[FileExtend.....]     
  '          : Optional[lblMessage]          : display serching path.
  '戻り値    : eRetCode               : ok　：正常終了
  '                                    : failed：失敗
  '****************************************************************************
  Public Function pGetPath2FileListNetA(ByVal strPath As String, ByRef rFileNms() As String,
                          Optional ByRef rTimeSecond As Double = 0,
                          Optional ByVal bolSubFolder As Boolean = False,
                          Optional ByVal strExtend As String = "", Optional ByVal bolSaiki As Boolean = False, Optional ByVal bolWaitMode As Boolean = True,
                          Optional ByVal lblMessage As Object = Nothing, Optional ByVal datWhere As DateTime = Nothing,
                          Optional ByRef rMsg As String = "") As eRetCode
    ' Returns full names instead of records. rFileNms is reset to a single "" element, so an empty
    ' result still has one element and failed is returned.
    Dim pRetVal As eRetCode = eRetCode.failed
    Dim i As Integer = 0
    Dim a As Integer = 0
    Dim n As Integer = 0
    Dim c As Integer = 0
    Dim strExtends() As String = Nothing
    Dim strTmp() As String = Nothing
    'サブフォルダーのためのフォルダーリスト 1/14 
    Dim strSubFolders() As String = Nothing
    Dim strFileS_B() As String = Nothing 'file list : 1/14 Net 変更


    If strExtend = "" Then
      ReDim strExtends(0)
      strExtends(0) = "*.*"
    Else
      If Mid(strExtend, LenB(strExtend), 1) = "," Then
        strExtend = Mid(strExtend, 1, LenB(strExtend) - 1)
      End If
      strTmp = Split(strExtend, ",") '一つづつarrayへ
      ReDim strExtends(UBound(strTmp))
      For i = 0 To UBound(strTmp)
        strExtends(i) = "*." & strTmp(i)
      Next
    End If
    ReDim rFileNms(0)
    rFileNms(0) = ""
    For i = 0 To UBound(strExtends)
      If strExtends(i) = "*." Then Continue For
      Try
        ' With bolSubFolder, every top-level folder is searched together with all its descendants.
        ' Without it, only folders whose own names match the file pattern, such as "x.txt" for
        ' "*.txt", are looked into, and only one level deep.
        strSubFolders = IO.Directory.GetDirectories(strPath, If(bolSubFolder, "*", strExtends(i)), SearchOption.TopDirectoryOnly)
        ' The top folder's files come first, then each subfolder's.
        strFileS_B = IO.Directory.GetFiles(strPath, strExtends(i), SearchOption.TopDirectoryOnly)
        For c = 0 To strSubFolders.Length - 1
          If bolSubFolder = True Then
            strFileS_B = strFileS_B.Concat(IO.Directory.GetFiles(strSubFolders(c), strExtends(i), SearchOption.AllDirectories)).ToArray
          Else
            strFileS_B = strFileS_B.Concat(IO.Directory.GetFiles(strSubFolders(c), strExtends(i), SearchOption.TopDirectoryOnly)).ToArray
          End If
        Next

        If strFileS_B.Length = 0 Then

        Else
          ' n counts the names kept so far, and each pattern's hits are appended after the
          ' previous ones.
          ReDim Preserve rFileNms(n + UBound(strFileS_B))
          For a = 0 To UBound(strFileS_B)
            rFileNms(n + a) = strFileS_B(a)
          Next a
          '値を更新
          n = n + UBound(strFileS_B) + 1
        End If
      Catch ex As Exception
        rMsg = "pGetPath2FileListNetA.でエラーがありました."
        rMsg = rMsg & vbCrLf & " " & ex.Message
        rMsg = rMsg & vbCrLf & "のエラーがありました."
        MessageBox.Show(rMsg, "確認",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      End Try
    Next i
    If n = 0 Then
      pRetVal = eRetCode.failed
    Else
      pRetVal = eRetCode.ok
    End If
    Return pRetVal
  End Function

  ''' <summary>
  ''' ファイル数の多いFolderの時の処理　1/16 new File
  ''' </summary>
  ''' <param name="strPath"></param>
  ''' <param name="rFileNms"></param>
  ''' <param name="rTimeSecond"></param>
  ''' <param name="bolSubFolder"></param>
  ''' <param name="strExtend"></param>
  ''' <param name="bolSaiki"></param>
  ''' <param name="bolWaitMode"></param>
  ''' <param name="lblMessage"></param>
  ''' <param name="datWhere"></param>
  ''' <param name="rMsg"></param>
  ''' <returns></returns>
  Public Function pGetPath2FileListNetA(ByVal strPath As String, ByRef rFileNms As List(Of String), ByVal strFileHader As String,
                          Optional ByRef rTimeSecond As Double = 0,
                          Optional ByVal bolSubFolder As Boolean = False,
                          Optional ByVal strExtend As String = "", Optional ByVal bolSaiki As Boolean = False, Optional ByVal bolWaitMode As Boolean = True,
                          Optional ByVal lblMessage As Object = Nothing, Optional ByVal datWhere As DateTime = Nothing,
                          Optional ByRef rMsg As String = "") As eRetCode
    ' List overload: each pattern is built as <strFileHader>.<ext>, so the header "log*" with
    ' "txt" gives "log*.txt", and an empty header means "*". The list is cleared first, and the
    ' result is ok when it ends up non-empty.
    Dim pRetVal As eRetCode = eRetCode.failed
    Dim i As Integer = 0
    Dim a As Integer = 0
    Dim n As Integer = 0
    Dim strExtends() As String = Nothing
    Dim strTmp() As String = Nothing
    'サブフォルダーのためのフォルダーリスト 1/14 
    Dim strSubFolders() As String = Nothing
    Dim strFileS_B() As String = Nothing 'file list : 1/14 Net 変更

    ' The header is used as given, so it may itself contain wildcards.
    If strFileHader.Length = 0 Then strFileHader = "*"
    If strExtend = "" Then
      ReDim strExtends(0)
      strExtends(0) = strFileHader & ".*"  'From Dictionaly
    Else
      If Mid(strExtend, LenB(strExtend), 1) = "," Then
        strExtend = Mid(strExtend, 1, LenB(strExtend) - 1)
      End If
      strTmp = Split(strExtend, ",") '一つづつarrayへ
      ReDim strExtends(UBound(strTmp))
      For i = 0 To UBound(strTmp)
        strExtends(i) = strFileHader & "." & strTmp(i)
      Next
    End If
    rFileNms.Clear()
    For i = 0 To UBound(strExtends)
      ' This skip only catches "*.", that is, an empty part with the default header; with another
      ' header, an empty part such as "log*." is still searched.
      If strExtends(i) = "*." Then Continue For
      Try
        ' "*.*" matches every subfolder name, with or without a dot, so every first-level folder
        ' is visited; bolSubFolder decides whether each one is searched to full depth or only at
        ' its own level.
        strSubFolders = IO.Directory.GetDirectories(strPath, "*.*", SearchOption.TopDirectoryOnly)
        If strSubFolders.Length = 0 Then
          ' The two branches differ only in whether subfolder results follow the top-level files.
          strFileS_B = System.IO.Directory.GetFiles(strPath, strExtends(i), IO.SearchOption.TopDirectoryOnly)
          If strFileS_B.Length = 0 Then
          Else
            For a = 0 To UBound(strFileS_B)
              rFileNms.Add(strFileS_B(a))
            Next
          End If
        Else
          strFileS_B = System.IO.Directory.GetFiles(strPath, strExtends(i), IO.SearchOption.TopDirectoryOnly)
          If strFileS_B.Length = 0 Then
          Else
            '値を更新(Topに有る物) 1/16 
            For a = 0 To UBound(strFileS_B)
              rFileNms.Add(strFileS_B(a))
            Next
          End If

          For n = 0 To strSubFolders.Length - 1
            If bolSubFolder = True Then
              strFileS_B = System.IO.Directory.GetFiles(strSubFolders(n), strExtends(i), IO.SearchOption.AllDirectories)
            Else
              strFileS_B = System.IO.Directory.GetFiles(strSubFolders(n), strExtends(i), IO.SearchOption.TopDirectoryOnly)
            End If
            If strFileS_B.Length = 0 Then Continue For
            '値を更新(下の階層にあるもの)
            For a = 0 To UBound(strFileS_B)
              rFileNms.Add(strFileS_B(a))
            Next
          Next

        End If
      Catch ex As Exception
        rMsg = "pGetPath2FileListNetA.でエラーがありました."
        rMsg = rMsg & vbCrLf & " " & ex.Message
        rMsg = rMsg & vbCrLf & "のエラーがありました."
        MessageBox.Show(rMsg, "確認",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      End Try
    Next i
    If rFileNms.Count = 0 Then
      pRetVal = eRetCode.failed
    Else
      pRetVal = eRetCode.ok
    End If
    Return pRetVal
  End Function

  '****************************************************************************
  '機能      : ファイル情報を一覧取得 pinfFile 1/15
  'パラメータ: 
  '戻り値    : eRetCode               : ok　：正常終了
  '                                    : failed：失敗
  '****************************************************************************
  Public Function pGetPath2FileListNetAInfo(ByVal strPath As String, ByRef rFileinf() As pinfFile,
                          Optional ByRef rTimeSecond As Double = 0,
                          Optional ByVal bolSubFolder As Boolean = False,
                          Optional ByVal strExtend As String = "", Optional ByVal bolSaiki As Boolean = False, Optional ByVal bolWaitMode As Boolean = True,
                          Optional ByVal lblMessage As Object = Nothing, Optional ByVal datWhere As DateTime = Nothing,
                          Optional ByRef rMsg As String = "") As eRetCode
    ' pinfFile form of the listing: top-level files come first, then files from the subfolders
    ' chosen as in the array name overload, each read by pGetFileInfo with its version data.
    ' rFileinf is written from index 0 and is not reset, so when nothing is found it keeps its
    ' previous contents while failed is returned.
    Dim pRetVal As eRetCode = eRetCode.failed
    Dim i As Integer = 0
    Dim a As Integer = 0
    Dim n As Integer = 0
    Dim c As Integer = 0
    Dim strExtends() As String = Nothing
    Dim strTmp() As String = Nothing
    'サブフォルダーのためのフォルダーリスト 1/14 
    Dim strSubFolders() As String = Nothing
    Dim strFileS_B() As String = Nothing 'file list : 1/14 Net 変更

    If strExtend = "" Then
      ReDim strExtends(0)
      strExtends(0) = "*.*"
    Else
      If Mid(strExtend, LenB(strExtend), 1) = "," Then
        strExtend = Mid(strExtend, 1, LenB(strExtend) - 1)
      End If
      strTmp = Split(strExtend, ",") '一つづつarrayへ
      ReDim strExtends(UBound(strTmp))
      For i = 0 To UBound(strTmp)
        strExtends(i) = "*." & strTmp(i)
      Next
    End If

    For i = 0 To UBound(strExtends)
      If strExtends(i) = "*." Then Continue For
      Try
        strFileS_B = IO.Directory.GetFiles(strPath, strExtends(i), SearchOption.TopDirectoryOnly)
        If strFileS_B.Length = 0 Then
        Else
          ' A bound of Length - 1 here and UBound below are the same value; n tracks how many
          ' records have been filled.
          ReDim Preserve rFileinf(n + strFileS_B.Length - 1)
          For a = 0 To strFileS_B.Length - 1
            rFileinf(n + a) = pGetFileInfo(strFileS_B(a), False, True)
          Next
          n = n + strFileS_B.Length
        End If

        strSubFolders = IO.Directory.GetDirectories(strPath, If(bolSubFolder, "*", strExtends(i)), SearchOption.TopDirectoryOnly)
        If strSubFolders.Length = 0 Then
        Else
          For c = 0 To strSubFolders.Length - 1
            If bolSubFolder = True Then
              strFileS_B = IO.Directory.GetFiles(strSubFolders(c), strExtends(i), SearchOption.AllDirectories)
            Else
              strFileS_B = IO.Directory.GetFiles(strSubFolders(c), strExtends(i), SearchOption.TopDirectoryOnly)
            End If
            If strFileS_B.Length = 0 Then Continue For

            ReDim Preserve rFileinf(n + UBound(strFileS_B))
            For a = 0 To UBound(strFileS_B)
              rFileinf(n + a) = pGetFileInfo(strFileS_B(a), False, True)
            Next a
            n = n + UBound(strFileS_B) + 1
          Next
        End If

      Catch ex As Exception
        rMsg = "pGetPath2FileListNetA.でエラーがありました."
        rMsg = rMsg & vbCrLf & " " & ex.Message
        rMsg = rMsg & vbCrLf & "のエラーがありました."
        MessageBox.Show(rMsg, "確認",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      End Try
    Next i
    If n = 0 Then
      pRetVal = eRetCode.failed
    Else
      pRetVal = eRetCode.ok
    End If
    Return pRetVal
  End Function

  ''' <summary>
  ''' Appends to rFileinf without clearing it. n counts only the items this call adds, so a list
  ''' that already holds items still gives failed when nothing new is found. A null list throws at
  ''' the first Add, inside the per-pattern Try, and is reported in a message box.
  ''' </summary>
  Public Function pGetPath2FileListNetAInfo(ByVal strPath As String, ByRef rFileinf As List(Of pinfFile),
                        Optional ByRef rTimeSecond As Double = 0,
                        Optional ByVal bolSubFolder As Boolean = False,
                        Optional ByVal strExtend As String = "", Optional ByVal bolSaiki As Boolean = False, Optional ByVal bolWaitMode As Boolean = True,
                        Optional ByVal lblMessage As Object = Nothing, Optional ByVal datWhere As DateTime = Nothing,
                        Optional ByRef rMsg As String = "") As eRetCode
    Dim pRetVal As eRetCode = eRetCode.failed
    Dim i As Integer = 0
    Dim a As Integer = 0
    Dim n As Integer = 0
    Dim c As Integer = 0
    Dim strExtends() As String = Nothing
    Dim strTmp() As String = Nothing
    'サブフォルダーのためのフォルダーリスト 1/14 
    Dim strSubFolders() As String = Nothing
    Dim strFileS_B() As String = Nothing 'file list : 1/14 Net 変更
    Dim pinfF As pinfFile = Nothing

    If strExtend = "" Then
      ReDim strExtends(0)
      strExtends(0) = "*.*"
    Else
      If Mid(strExtend, LenB(strExtend), 1) = "," Then
        strExtend = Mid(strExtend, 1, LenB(strExtend) - 1)
      End If
      strTmp = Split(strExtend, ",") '一つづつarrayへ
      ReDim strExtends(UBound(strTmp))
      For i = 0 To UBound(strTmp)
        strExtends(i) = "*." & strTmp(i)
      Next
    End If

    For i = 0 To UBound(strExtends)
      If strExtends(i) = "*." Then Continue For
      Try
        strFileS_B = IO.Directory.GetFiles(strPath, strExtends(i), SearchOption.TopDirectoryOnly)
        If strFileS_B.Length = 0 Then
        Else
          For a = 0 To strFileS_B.Length - 1
            pinfF = pGetFileInfo(strFileS_B(a), False, True)
            rFileinf.Add(pinfF)
          Next
          n = n + strFileS_B.Length
        End If

        strSubFolders = IO.Directory.GetDirectories(strPath, If(bolSubFolder, "*", strExtends(i)), SearchOption.TopDirectoryOnly)
        If strSubFolders.Length = 0 Then
        Else
          For c = 0 To strSubFolders.Length - 1
            If bolSubFolder = True Then
              strFileS_B = IO.Directory.GetFiles(strSubFolders(c), strExtends(i), SearchOption.AllDirectories)
            Else
              strFileS_B = IO.Directory.GetFiles(strSubFolders(c), strExtends(i), SearchOption.TopDirectoryOnly)
            End If
            If strFileS_B.Length = 0 Then Continue For
            For a = 0 To UBound(strFileS_B)
              pinfF = pGetFileInfo(strFileS_B(a), False, True)
              rFileinf.Add(pinfF)
            Next a
            n = n + UBound(strFileS_B) + 1
          Next
        End If

      Catch ex As Exception
        rMsg = "pGetPath2FileListNetA.でエラーがありました."
        rMsg = rMsg & vbCrLf & " " & ex.Message
        rMsg = rMsg & vbCrLf & "のエラーがありました."
        MessageBox.Show(rMsg, "確認",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      End Try
    Next i
    If n = 0 Then
      pRetVal = eRetCode.failed
    Else
      pRetVal = eRetCode.ok
    End If
    Return pRetVal
  End Function
  ''' <summary>
  ''' フォルダー内のすべてのファイル名をフルパスで一覧取得 3/12 (Enumerate => GetFiles )
  ''' </summary>
  ''' <param name="strPath"></param>
  ''' <param name="rfileFull"></param>
  ''' <param name="rTimeSecond"></param>
  ''' <param name="strExtend">拡張子 Comma separated;Nothing=all</param>
  ''' <param name="bolSaiki"></param>
  ''' <param name="bolWaitMode"></param>
  ''' <param name="lblMessage"></param>
  ''' <param name="datWhere"></param>
  ''' <returns></returns>
  Public Function pGetPath2FileFullNameListNet(ByVal strPath As String, _
                                               ByRef rfileFull() As String, _
                                               ByRef rTimeSecond As Double,
                                  Optional ByVal bolSubFolder As Boolean = False, _
                                  Optional ByVal strExtend As String = "",
                                  Optional ByVal bolSaiki As Boolean = False,
                                  Optional ByVal bolWaitMode As Boolean = True,
                                  Optional ByVal lblMessage As Object = Nothing,
                                  Optional ByVal datWhere As DateTime = Nothing) As eRetCode
    ' Full names of the matching files. Each pattern searches either the top folder only or all
    ' subfolders in a single GetFiles call, so one unreadable subfolder makes that whole pattern
    ' fail with a message box. rfileFull is not reset, and hits are copied in from index 0.
    Dim pRetVal As eRetCode = eRetCode.failed
    Dim i As Integer = 0
    Dim a As Integer = 0
    Dim n As Integer = 0
    Dim strExtends() As String = Nothing
    Dim strTmp() As String = Nothing

    If strExtend = "" Then
      ReDim strExtends(0)
      strExtends(0) = "*.*"
    Else
      If Mid(strExtend, LenB(strExtend), 1) = "," Then
        strExtend = Mid(strExtend, 1, LenB(strExtend) - 1)
      End If
      strTmp = Split(strExtend, ",") '一つづつarrayへ
      ReDim strExtends(UBound(strTmp))
      For i = 0 To UBound(strTmp)
        strExtends(i) = "*." & strTmp(i)
      Next
    End If

    For i = 0 To UBound(strExtends)
      If strExtends(i) = "*." Then Continue For
      Try
        If bolSubFolder = True Then
          strTmp = IO.Directory.GetFiles(strPath, strExtends(i), SearchOption.AllDirectories)
        Else
          strTmp = IO.Directory.GetFiles(strPath, strExtends(i), SearchOption.TopDirectoryOnly)
        End If
        If strTmp.Length = 0 Then

        Else
          ' Each extension's files follow those of the extensions before it.
          ReDim Preserve rfileFull(n + UBound(strTmp))
          ' CopyTo writes the batch at offset n into the enlarged array, so 4 earlier names and 3
          ' new ones take indexes 4-6.
          strTmp.CopyTo(rfileFull, n)
          n = n + strTmp.Length
          pRetVal = eRetCode.ok
        End If
      Catch ex As Exception
        Dim strDbg As String = ""
        strDbg = "pGetPath2FileFullNameListNet.でエラーがありました."
        strDbg = strDbg & vbCrLf & " " & ex.Message
        strDbg = strDbg & vbCrLf & "のエラーがありました."
        MessageBox.Show(strDbg, "確認",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      End Try
    Next i
    Return pRetVal
  End Function
  '****************************************************************************
  '機能      : フォルダー内のすべてのファイル名をフルパスで一覧取得 2/14 UP
  'パラメータ: RefPath As String        : Path
  '          : ByRef rfileFull() As String : Filenames(full)
  'パラメータ:         rTimeSecond           : 時間
  '          : Optional[bolSubFolder         : True:Sub Folder serch.]
  '          : Optional[FileExtend.....]     
  '          : Optional[lblMessage]          : display serching path.
  '戻り値    : eRetCode               : ok　：正常終了
  '                                    : failed：失敗
  '****************************************************************************
  Public Function pGetPath2FileFullNameListNetEnum(ByVal strPath As String, _
                                               ByRef rfileFull() As String, _
                                               ByRef rTimeSecond As Double,
                                  Optional ByVal bolSubFolder As Boolean = False, _
                                  Optional ByVal strExtend As String = "",
                                  Optional ByVal bolSaiki As Boolean = False,
                                  Optional ByVal bolWaitMode As Boolean = True,
                                  Optional ByVal lblMessage As Object = Nothing,
                                  Optional ByVal datWhere As DateTime = Nothing) As eRetCode
    ' Lists every file in the top folder once and keeps those whose lowercased extension, without
    ' the dot, is in the list; with bolSubFolder, each first-level folder is then walked to full
    ' depth. Extensions are matched exactly, so "htm" does not catch ".html".
    Dim pRetVal As eRetCode = eRetCode.failed
    Dim strExtends() As String = Nothing
    Dim intSplit As Integer = -1
    Dim strTmp() As String = Nothing
    Dim intS1 As Integer = 0
    Dim intS2 As Integer = 0
    Dim dblCnt As Double = -1
    Dim iEnum As System.Collections.Generic.IEnumerable(Of String) = Nothing
    Dim strSubPath As String = ""
    Dim strFileS() As String = Nothing 'file list : 1/14 Net 変更
    Dim strWork As String = ""
    Dim bolUp As Boolean = False

    If strExtend = "" Then
      ReDim strExtends(0)
      strExtends(0) = "*.*"
      intSplit = -1
    Else
      If Mid(strExtend, LenB(strExtend), 1) = "," Then
        strExtend = Mid(strExtend, 1, LenB(strExtend) - 1)
      End If
      strTmp = Split(strExtend, ",") '一つづつarrayへ
      intSplit = strTmp.Length - 1
      ReDim strExtends(intSplit)
      For intS1 = 0 To intSplit
        strExtends(intS1) = strTmp(intS1).ToLower
      Next
    End If
    '
    ReDim rfileFull(0)
    ' This GetFiles call sits outside the Try, so a missing or unreadable top folder throws to the
    ' caller after rfileFull has already been reset to one empty element.
    strFileS = System.IO.Directory.GetFiles(strPath, "*", SearchOption.TopDirectoryOnly)
    Try
      For intS1 = 0 To strFileS.Length - 1
        If intSplit = -1 Then
          bolUp = True
        Else
          bolUp = False
          strWork = pGetFileName2ExtendNameNet(strFileS(intS1)).ToLower
          For intS2 = 0 To intSplit
            If strWork = strExtends(intS2) Then
              bolUp = True
              Exit For
            End If
          Next
        End If
        If bolUp = True Then
          ' dblCnt starts at -1 and holds the last filled index; it is a Double, and ReDim
          ' converts it to an integer bound.
          dblCnt = dblCnt + 1
          ReDim Preserve rfileFull(dblCnt)
          rfileFull(dblCnt) = strFileS(intS1)
        End If
      Next
    Catch ex As Exception
    End Try
    If bolSubFolder = True Then
      ' EnumerateDirectories also sits outside any Try. EnumerateFiles yields its results lazily,
      ' so the walk through each folder's tree advances as the files are consumed.
      iEnum = IO.Directory.EnumerateDirectories(strPath, "*", SearchOption.TopDirectoryOnly)
      For Each strSubPath In iEnum
       Try
        Dim dirInfo As New System.IO.DirectoryInfo(strSubPath)
        Dim files1 As System.Collections.Generic.IEnumerable(Of System.IO.FileInfo) _
        = dirInfo.EnumerateFiles("*", SearchOption.AllDirectories)
        For Each ofile As System.IO.FileInfo In files1
          bolUp = False
          strWork = ofile.Extension.TrimStart("."c).ToLower
          If intSplit = -1 Then
            bolUp = True
          Else
            For intS2 = 0 To intSplit
              If strWork = strExtends(intS2) Then
                bolUp = True
                Exit For
              End If
            Next
          End If
          If bolUp = True Then
            dblCnt = dblCnt + 1
            ReDim Preserve rfileFull(dblCnt)
            rfileFull(dblCnt) = ofile.FullName
          End If
        Next
       Catch ex As Exception
        ' A folder that cannot be read is skipped; the files found so far stay listed.
       End Try
      Next
    End If
    ' The result is ok when at least one file was kept; otherwise it is failed, and rfileFull
    ' holds one Nothing element.
    If dblCnt >= 0 Then pRetVal = eRetCode.ok
    Return pRetVal
  End Function
  '****************************************************************************
  '機能      : フォルダー内のすべてのファイル名をフルパスで一覧取得 2.5/14 
  '          Enumerate => EnumerateFile (http://www.atmarkit.co.jp/fdotnet/dotnettips/1150dirsize/dirsize.html )
  'パラメータ: RefPath As String        : Path
  '          : ByRef rfileFull() As String : Filenames(full)
  'パラメータ:         rTimeSecond           : 時間
  '          : Optional[bolSubFolder         : True:Sub Folder serch.]
  '          : Optional[FileExtend.....]     
  '          : Optional[lblMessage]          : display serching path.
  '戻り値    : eRetCode               : ok　：正常終了
  '                                    : failed：失敗
  '****************************************************************************
  Public Function pGetPath2FileFullNameListNetEnumerateFiles(ByVal strPath As String, _
                                               ByRef rfileFull As List(Of String), _
                                               ByRef rTimeSecond As Double,
                                  Optional ByVal bolSubFolder As Boolean = False, _
                                  Optional ByVal strExtend As String = "",
                                  Optional ByVal bolSaiki As Boolean = False,
                                  Optional ByVal bolWaitMode As Boolean = True,
                                  Optional ByVal lblMessage As Object = Nothing,
                                  Optional ByVal datWhere As DateTime = Nothing) As eRetCode
    ' Appends matching full paths to rfileFull without clearing it: files of the top folder first,
    ' then, with bolSubFolder, the whole tree under every first-level folder. An optional label
    ' object shows progress through late binding and is restored to its previous text and
    ' visibility at the end.
    Dim pRetVal As eRetCode = eRetCode.failed
    Dim i As Integer = 0
    Dim a As Integer = 0
    Dim n As Long = 0
    Dim c As Integer = 0
    Dim strExtends() As String = Nothing
    Dim strTmp() As String = Nothing
    'サブフォルダーのためのフォルダーリスト
    Dim iEnum As System.Collections.Generic.IEnumerable(Of String) = Nothing
    Dim strFileS_B() As String = Nothing 'file list : 

    Dim pinfF As pinfFile = Nothing
    Dim dblS As Double = 0
    Dim dblE As Double = 0
    Dim bolGK As Boolean = False
    Dim bolGK2 As Boolean = False
    Dim strExclusionFolder As String = ""
    Dim strWork1 As String = ""
    Dim bolExtend As Boolean = False
    Dim bolEndCmnd As Boolean = False
    Dim strErrMsg As String = ""

    '拡張子
    If strExtend = "" Then
      ReDim strExtends(0)
      strExtends(0) = "*"
    Else
      bolExtend = True
      If Mid(strExtend, LenB(strExtend), 1) = "," Then strExtend = Mid(strExtend, 1, LenB(strExtend) - 1)
      strTmp = Split(strExtend, ",") '一つづつarrayへ
      ReDim strExtends(UBound(strTmp))
      For i = 0 To UBound(strTmp)
        strExtends(i) = strTmp(i).ToLower
      Next
    End If

    If IsNothing(lblMessage) = False Then
      bolGK = True
      ' lblMessage is typed Object, so visible and text are resolved at run time; any control with
      ' those properties works, and an object without them throws here.
      bolGK2 = lblMessage.visible
      lblMessage.visible = True
      ' strExclusionFolder keeps the label's current text so that the end of the method can put it
      ' back.
      strExclusionFolder = lblMessage.text
      ' DoEvents repaints the label, but it also runs other pending UI events, so user actions can
      ' reach the program while the scan is running.
      Application.DoEvents()
    End If

    Try
      For i = 0 To strExtends.Length - 1
        ' Both branches search only the top folder; subfolders are walked in the second stage
        ' below.
        If bolSubFolder = False Then
          strFileS_B = IO.Directory.GetFiles(strPath, "*." & strExtends(i), SearchOption.TopDirectoryOnly)
        Else
          strFileS_B = IO.Directory.GetFiles(strPath, "*." & strExtends(i), SearchOption.TopDirectoryOnly)
        End If
        If strFileS_B.Length = 0 Then Continue For
        For a = 0 To strFileS_B.Length - 1
          rfileFull.Add(strFileS_B(a))
        Next a
      Next
      ' ok is set once the top folder has been listed, even when no file matched.
      pRetVal = eRetCode.ok
    Catch ex As Exception
      strErrMsg = "pGetPath2FileFullNameListNetEnumerateFiles.TopFolder.でエラーがありました."
      strErrMsg = strErrMsg & vbCrLf & " " & ex.Message
      strErrMsg = strErrMsg & vbCrLf & "のエラーがありました."
      MessageBox.Show(strErrMsg, "確認",
                      MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Try
    If bolSubFolder = False Then
    Else
      Try
        iEnum = IO.Directory.EnumerateDirectories(strPath, "*", SearchOption.TopDirectoryOnly)
        For Each strFolderS As String In iEnum
          Try
            If bolGK = True Then
              lblMessage.text = "[..\" & pGetFilePathName2FileNameNet(strFolderS) & "]処理中..."
              lblMessage.visible = True
              Application.DoEvents()
            End If
            ' One GetFiles call per first-level folder covers that folder's whole tree. If any
            ' folder inside it cannot be read, the call throws, the inner catch skips that folder
            ' entirely, and the walk continues with the next one.
            strFileS_B = System.IO.Directory.GetFiles(strFolderS, "*", SearchOption.AllDirectories)
            If strFileS_B.Length = 0 Then
              'Nothingな時. continue for
              Continue For
            Else
              If bolGK = True Then
                lblMessage.text = "[..\" & pGetFilePathName2FileNameNet(strFolderS) & "]" & "-(" & strFileS_B.Length.ToString("#,##0") & ")"
                lblMessage.visible = True
                Application.DoEvents()
              End If
              ' In this stage extensions are compared exactly after lowercasing, so "txt" does not
              ' match ".txt2", unlike the wildcard search in the top folder.
              For n = 0 To strFileS_B.Length - 1
                bolEndCmnd = False
                If bolExtend = False Then
                  bolEndCmnd = True
                Else
                  strWork1 = pGetFileName2ExtendNameNet(strFileS_B(n)).ToLower
                  For i = 0 To strExtends.Length - 1
                    If strExtends(i) = strWork1 Then
                      bolEndCmnd = True
                      Exit For
                    End If
                  Next
                End If
                If bolEndCmnd = False Then Continue For
                rfileFull.Add(strFileS_B(n))
              Next n
            End If
          Catch ex As Exception
          End Try
        Next

        pRetVal = eRetCode.ok
      Catch ex As Exception
        strErrMsg = "pGetPath2FileFullNameListNetEnumerateFiles.SubFolder.でエラーがありました."
        strErrMsg = strErrMsg & vbCrLf & " " & ex.Message
        strErrMsg = strErrMsg & vbCrLf & "のエラーがありました."
        MessageBox.Show(strErrMsg, "確認",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

      End Try
    End If
    ' Restores the label's saved visibility and text.
    If bolGK = True Then
      lblMessage.visible = bolGK2
      lblMessage.text = strExclusionFolder
      Application.DoEvents()
    End If
    Return pRetVal
  End Function
  ''' <summary>
  ''' Folderによって除外処理を行う 4/27 
  ''' </summary>
  ''' <param name="strPath"></param>
  ''' <param name="rfileFull"></param>
  ''' <param name="rTimeSecond"></param>
  ''' <param name="strFolderExclusons">Comma separate</param>
  ''' <param name="bolSubFolder"></param>
  ''' <param name="strExtend"></param>
  ''' <param name="bolSaiki"></param>
  ''' <param name="bolWaitMode"></param>
  ''' <param name="lblMessage"></param>
  ''' <param name="datWhere"></param>
  ''' <returns></returns>
  Public Function pGetPath2FileFullNameListNetEnumerateFilesFolderExclusion(ByVal strPath As String, _
                                               ByRef rfileFull As List(Of String), _
                                               ByRef rTimeSecond As Double,
                                               ByVal strFolderExclusons As List(Of String),
                                  Optional ByVal bolSubFolder As Boolean = False, _
                                  Optional ByVal strExtend As String = "",
                                  Optional ByVal bolSaiki As Boolean = False,
                                  Optional ByVal bolWaitMode As Boolean = True,
                                  Optional ByVal lblMessage As Object = Nothing,
                                  Optional ByVal datWhere As DateTime = Nothing) As eRetCode
    ' Works like pGetPath2FileFullNameListNetEnumerateFiles, plus an exclusion list: subfolders
    ' whose full path contains any entry of strFolderExclusons are skipped, and every file path
    ' found deeper is tested again. The list must not be Nothing, because Count is read without a
    ' check.
    Dim pRetVal As eRetCode = eRetCode.failed
    Dim i As Integer = 0
    Dim a As Integer = 0
    Dim n As Long = 0
    Dim c As Integer = 0
    Dim strExtends As New List(Of String)
    Dim strExtend_ As String = ""
    Dim strExtend_s() As String = Nothing
    'サブフォルダーのためのフォルダーリスト
    Dim iEnum As System.Collections.Generic.IEnumerable(Of String) = Nothing
    Dim strFileS_B() As String = Nothing 'file list : 
    Dim pinfF As pinfFile = Nothing
    Dim dblS As Double = 0
    Dim dblE As Double = 0
    Dim bolGK As Boolean = False
    Dim bolGK2 As Boolean = False
    Dim strExclusionFolder As String = ""
    Dim strWork1 As String = ""
    Dim bolExtend As Boolean = False
    Dim bolEndCmnd As Boolean = False
    Dim bolSubFolderWork As Boolean = False
    Dim bolFolderExclusion As Boolean = False
    Dim bolExFolderExclusion As Boolean = False
    Dim strErrMsg As String = ""

    '拡張子
    If strExtend = "" Then
      strExtends.Add("*")
    Else
      bolExtend = True
      ' Parts are trimmed and empty parts are dropped, so "txt, ,log" yields "txt" and "log".
      strExtend_s = strExtend.Split(","c)
      For i = 0 To strExtend_s.Length - 1
        strExtend_ = strExtend_s(i).Trim
        If strExtend_.Length = 0 Then Continue For
        strExtends.Add(strExtend_.ToLower)
      Next
    End If
    If strFolderExclusons.Count = 0 Then
      bolFolderExclusion = False
    Else
      bolFolderExclusion = True
    End If
    If IsNothing(lblMessage) = False Then
      bolGK = True
      bolGK2 = lblMessage.visible
      lblMessage.visible = True
      strExclusionFolder = lblMessage.text
      Application.DoEvents()
    End If

    Try
      For i = 0 To strExtends.Count - 1
        If bolSubFolder = False Then
          strFileS_B = IO.Directory.GetFiles(strPath, "*." & strExtends(i), SearchOption.TopDirectoryOnly)
        Else
          strFileS_B = IO.Directory.GetFiles(strPath, "*." & strExtends(i), SearchOption.TopDirectoryOnly)
        End If
        If strFileS_B.Length = 0 Then Continue For
        For a = 0 To strFileS_B.Length - 1
          rfileFull.Add(strFileS_B(a))
        Next a
      Next
      pRetVal = eRetCode.ok
    Catch ex As Exception
      strErrMsg = "pGetPath2FileFullNameListNetEnumerateFilesFolderExclusion.TopFolder.でエラーがありました."
      strErrMsg = strErrMsg & vbCrLf & " " & ex.Message
      strErrMsg = strErrMsg & vbCrLf & "のエラーがありました."
      MessageBox.Show(strErrMsg, "確認",
                      MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Try

    If bolSubFolder = False Then
    Else
      Try
        iEnum = IO.Directory.EnumerateDirectories(strPath, "*", SearchOption.TopDirectoryOnly)
        For Each strFolderS As String In iEnum
          '
          If bolFolderExclusion = False Then
            bolSubFolderWork = True
          Else
            bolSubFolderWork = True
            For i = 0 To strFolderExclusons.Count - 1
              ' The path is uppercased but the entries are used as given, so only uppercase
              ' entries can match. The test is a substring search on the whole path, so "BIN"
              ' skips "C:\Data\BIN" but also "C:\Data\CABINET", and an entry that appears in
              ' strPath itself excludes every subfolder. Files in the top folder are never tested
              ' against the list.
              If strFolderS.ToUpper.IndexOf(strFolderExclusons(i)) > -1 Then
                bolSubFolderWork = False
                Exit For
              End If
            Next
          End If
          If bolSubFolderWork = False Then
            Continue For
          End If
          '
          Try
            If bolGK = True Then
              lblMessage.text = " [..\" & pGetFilePathName2FileNameNet(strFolderS) & "] 取得中..."
              lblMessage.visible = True
              Application.DoEvents()
            End If
            strFileS_B = System.IO.Directory.GetFiles(strFolderS, "*", SearchOption.AllDirectories)
            If strFileS_B.Length = 0 Then
              'Nothingな時. continue for
              Continue For
            Else
              If bolGK = True Then
                lblMessage.text = " [..\" & pGetFilePathName2FileNameNet(strFolderS) & "] - (" & strFileS_B.Length.ToString("#,##0") & ")"
                lblMessage.visible = True
                Application.DoEvents()
              End If

              '全検索して対象の物を取得するため.
              For n = 0 To strFileS_B.Length - 1
                bolEndCmnd = True
                '
                '拡張子
                '2013/01/27 S-
                If bolExtend = False Then
                  bolEndCmnd = True
                Else
                  bolEndCmnd = False
                  strWork1 = pGetFileName2ExtendNameNet(strFileS_B(n)).ToLower
                  For i = 0 To strExtends.Count - 1
                    If strExtends(i) = strWork1 Then
                      bolEndCmnd = True
                      Exit For
                    End If
                  Next
                End If
                If bolEndCmnd = False Then Continue For

                'Folder除外
                '2013/01/27 E-
                If bolFolderExclusion = False Then
                Else
                  For i = 0 To strFolderExclusons.Count - 1
                    ' Testing each file's own path catches excluded names deeper in the tree; for
                    ' example, "OBJ" drops "C:\src\a\obj\x.cs", whose uppercased form contains
                    ' "OBJ".
                    If strFileS_B(n).ToString.ToUpper.IndexOf(strFolderExclusons(i)) > -1 Then
                      bolEndCmnd = False
                      Exit For
                    End If
                  Next
                End If
                If bolEndCmnd = False Then Continue For
                rfileFull.Add(strFileS_B(n))
              Next n
            End If
          Catch ex As Exception
          End Try
        Next
        '
        pRetVal = eRetCode.ok
      Catch ex As Exception
        strErrMsg = "pGetPath2FileFullNameListNetEnumerateFilesFolderExclusion.SubFolder.でエラーがありました."
        strErrMsg = strErrMsg & vbCrLf & " " & ex.Message
        strErrMsg = strErrMsg & vbCrLf & "のエラーがありました."
        MessageBox.Show(strErrMsg, "確認",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      End Try
    End If

    '
    If bolGK = True Then
      lblMessage.visible = bolGK2
      lblMessage.text = strExclusionFolder
      Application.DoEvents()
    End If
    Return pRetVal
  End Function

  '****************************************************************************
  '機能      : ファイル情報を取得
  'パラメータ: RefPath As String        : Path
  '          : ByRef rInfFiles As pinfFile : 戻り先
  'パラメータ:         rInfFiles             : Files info
  '          :         rTimeSecond           : 時間
  '          : Optional[bolSubFolder         : True:Sub Folder serch.]
  '          : Optional[FileExtend.....]     
  '          : Optional[lblMessage]          : display serching path.
  '戻り値    : eRetCode               : ok　：正常終了
  '                                    : failed：失敗
  '****************************************************************************
  Public Function pGetPath2FileList(ByVal strPath As String, _
                            ByRef rInfFiles() As pinfFile, _
                            ByRef rTimeSecond As Double,
                            Optional ByVal bolSubFolder As Boolean = False, _
                            Optional ByVal strExtend As String = "",
                            Optional ByVal bolSaiki As Boolean = False,
                            Optional ByVal bolWaitMode As Boolean = True,
                            Optional ByVal lblMessage As Object = Nothing,
                            Optional ByVal datWhere As DateTime = Nothing) As eRetCode
    ' Recursive record scan: the files of strPath come first, then each subfolder is handled by a
    ' nested call with bolSaiki True, which appends into this call's work array; at the end the
    ' work array is copied into rInfFiles. Only a top-level call (bolSaiki False) resets
    ' rInfFiles, times the run and clears the stop flag.
    Dim strFile As String = ""
    Dim i As Integer = 0
    Dim a As Integer = 0
    Dim pinfF() As pinfFile
    Dim pinfF2 As New pinfFile
    Dim lastIndex As Integer = -1
    Dim intSaikiAddLastIndexOld As Integer = 0
    Dim strExtends() As String
    Dim bolExtend As Boolean = False
    Dim bolSerch As Boolean = False
    Dim datDateStart As DateTime = Nothing
    Dim datDateEnd As DateTime = Nothing
    Dim dblTimeSecond As Double = 0
    Dim bolWhere As Boolean = False
    Dim datNow As DateTime = Now
    Dim datChk As DateTime = CDate("00:00:00")
    Dim bolLblMessage As Boolean = False

    ' Because this check comes before the reset below, a stop request left at True makes every
    ' later call return failed at once, until code outside sets pStopFileSerch back to False.
    If pStopFileSerch = True Then Return eRetCode.failed

    ' The label shows the folder being searched and, further down, every tenth matching file;
    ' refresh repaints it without processing other events.
    If IsNothing(lblMessage) = False Then
      bolLblMessage = True
      lblMessage.Text = "Serch : " & strPath
      lblMessage.refresh()
    End If

    '書き込み日指定
    If IsNothing(datWhere) = False Then
      ' datWhere keeps only files last written on or before its date. A DateTime is never Nothing,
      ' so this branch always runs; an unspecified datWhere holds the default value, which equals
      ' CDate("00:00:00"), and that switches the filter off.
      bolWhere = True
      '差が発生しているため
      datNow = datWhere.Date
      If datChk = datNow Then bolWhere = False
    End If
    '
    ReDim pinfF(0)
    ReDim strExtends(0)
    rTimeSecond = 0
    '
    If strExtend <> "" Then
      ' Extensions are compared with pinfFile.Extend, which is lowercase without a dot, so the
      ' list is lowercased and split on commas: "TXT,log" matches .txt and .log files. Entries
      ' that contain a dot or a space never match.
      strExtend = LCase(strExtend)
      bolExtend = True
      strExtends = Split(strExtend, ",")
    End If
    lastIndex = -1
    '
    If bolSaiki = False Then
      ' Only the outermost call empties rInfFiles and starts the clock; nested calls add to what
      ' their caller already holds.
      ReDim rInfFiles(0)
      datDateStart = Now
      pStopFileSerch = False
      Application.DoEvents()
    End If
    Try
      For Each strFile In System.IO.Directory.GetFiles(strPath)
        pinfF2 = pGetFileInfo(strFile, bolWaitMode)
        ' Files whose record could not be read (retCode failed) are skipped.
        If pinfF2.retCode = eRetCode.failed Then
        Else
          bolSerch = False

          If bolExtend = False Then
            bolSerch = True
          Else
            For i = 0 To UBound(strExtends)
              If pinfF2.Extend = strExtends(i) Then
                bolSerch = True
                Exit For
              End If
            Next i
          End If
          If bolSerch = True And bolWhere = True Then
            If pinfF2.DateWrite.Date > datNow.Date Then bolSerch = False
          End If
          If bolSerch = True Then
            '一致したファイル情報.
            lastIndex = lastIndex + 1
            ReDim Preserve pinfF(lastIndex)
            pinfF(lastIndex) = pinfF2
            ' The label is updated when lastIndex is 0, 10, 20 and so on, so the first match and
            ' every tenth match are shown.
            If (lastIndex Mod 10) = 0 Then
              If bolLblMessage = True Then lblMessage.Text = "Files : " & strFile
            End If
          End If
        End If
        If pStopFileSerch = True Then
          Exit For
        End If
      Next
    Catch ex As Exception
    End Try
    If bolSubFolder = True Then
      Try
        Dim strDir As String
        For Each strDir In System.IO.Directory.GetDirectories(strPath)
          ' Each subfolder is passed to a nested call with pinfF as its target, so the nested call
          ' appends its matches after the ones found in this folder.
          If (IO.File.GetAttributes(strDir) And _
          IO.FileAttributes.Directory) = IO.FileAttributes.Directory Then
            mRetVal = pGetPath2FileList(strDir, pinfF, dblTimeSecond,
                                        bolSubFolder, strExtend, True, bolWaitMode, lblMessage, datWhere)
            ' After a successful nested call, the work array's upper bound is the new last index;
            ' for example, 2 local files (0-1) plus 3 nested ones give a bound of 4.
            If mRetVal = eRetCode.ok Then
              lastIndex = UBound(pinfF)
            End If
          Else
            For Each strFile In System.IO.Directory.GetFiles(strDir)
              pinfF2 = pGetFileInfo(strFile, bolWaitMode)
              If pinfF2.retCode = eRetCode.ok Then
                bolSerch = False
                If bolExtend = False Then
                  bolSerch = True
                Else
                  For i = 0 To UBound(strExtends)
                    If pinfF2.Extend = strExtends(i) Then
                      bolSerch = True
                      Exit For
                    End If
                  Next i
                End If
                If bolSerch = True And bolWhere = True Then
                  If pinfF2.DateWrite.Date > datNow Then bolSerch = False
                End If
                If bolSerch = True Then
                  '一致したファイル情報.
                  lastIndex = lastIndex + 1
                  ReDim Preserve pinfF(lastIndex)
                  pinfF(lastIndex) = pinfF2
                End If
              End If
              If pStopFileSerch = True Then
                Exit For
              End If
            Next
          End If
          If pStopFileSerch = True Then
            Exit For
          End If
        Next
      Catch ex As Exception
      End Try

    End If
    '

    If lastIndex < 0 Then

    Else
      ' Merging: a top-level call writes from index 0, and a nested call appends after the
      ' caller's entries. The caller's single placeholder element from ReDim has Name set to
      ' Nothing, which VB treats as equal to "", so that element is overwritten rather than kept.
      If bolSaiki = False Then
        intSaikiAddLastIndexOld = -1
      Else
        Try
          If rInfFiles(0).Name = "" Then
            intSaikiAddLastIndexOld = -1
          Else
            intSaikiAddLastIndexOld = UBound(rInfFiles)
          End If
        Catch ex As Exception
          '
        End Try
      End If
      For i = 0 To lastIndex
        intSaikiAddLastIndexOld = intSaikiAddLastIndexOld + 1
        ReDim Preserve rInfFiles(intSaikiAddLastIndexOld)
        rInfFiles(intSaikiAddLastIndexOld) = pinfF(i)
      Next
    End If
    If bolSaiki = False Then
      datDateEnd = Now
      ' Elapsed time is reported in whole seconds, so a short scan gives 0.
      rTimeSecond = DateDiff(DateInterval.Second, datDateStart, datDateEnd)
    End If


    ' A nested call reports only whether it found anything. The outermost call also reports failed
    ' when it was stopped, although the results gathered so far are left in rInfFiles.
    If bolSaiki = True Then
      If lastIndex < 0 Then
        pGetPath2FileList = eRetCode.failed
      Else
        pGetPath2FileList = eRetCode.ok
      End If
    Else
      If pStopFileSerch = True Then
        pGetPath2FileList = eRetCode.failed
      Else
        If lastIndex < 0 Then
          pGetPath2FileList = eRetCode.failed

        Else
          pGetPath2FileList = eRetCode.ok
        End If
      End If
    End If
  End Function
  ''' <summary>
  ''' ファイル情報取得処理 (List utl)
  ''' </summary>
  ''' <param name="strPath"></param>
  ''' <param name="rInfFiles"></param>
  ''' <param name="rTimeSecond"></param>
  ''' <param name="bolSubFolder"></param>
  ''' <param name="strExtend"></param>
  ''' <param name="bolSaiki"></param>
  ''' <param name="bolWaitMode"></param>
  ''' <param name="lblMessage"></param>
  ''' <param name="datWhere"></param>
  ''' <returns></returns>
  Public Function pGetPath2FileList(ByVal strPath As String, _
                            ByRef rInfFiles As List(Of pinfFile), _
                            ByRef rTimeSecond As Double,
                            Optional ByVal bolSubFolder As Boolean = False, _
                            Optional ByVal strExtend As String = "",
                            Optional ByVal bolSaiki As Boolean = False,
                            Optional ByVal bolWaitMode As Boolean = True,
                            Optional ByVal lblMessage As Object = Nothing,
                            Optional ByVal datWhere As DateTime = Nothing) As eRetCode
    ' List form of the same scan: matches are added straight to rInfFiles, and nested calls share
    ' that list, so no merging step is needed. The list is never cleared here, so earlier items
    ' stay and count toward the ok result.
    Dim pRetVal As eRetCode = eRetCode.failed
    Dim strFile As String = ""
    Dim i As Integer = 0
    Dim a As Integer = 0
    Dim pinfF2 As New pinfFile
    Dim strExtends() As String
    Dim bolExtend As Boolean = False
    Dim bolSerch As Boolean = False
    Dim datDateStart As DateTime = Nothing
    Dim datDateEnd As DateTime = Nothing
    Dim dblTimeSecond As Double = 0
    Dim bolWhere As Boolean = False
    Dim datNow As DateTime = Now
    Dim datChk As DateTime = CDate("00:00:00")
    Dim bolLblMessage As Boolean = False

    If pStopFileSerch = True Then Return eRetCode.failed
    If IsNothing(lblMessage) = False Then
      bolLblMessage = True
      lblMessage.Text = "Serch : " & strPath
      lblMessage.refresh()
    End If

    '書き込み日指定
    If IsNothing(datWhere) = False Then
      bolWhere = True
      '差が発生しているため
      datNow = datWhere.Date
      If datChk = datNow Then bolWhere = False
    End If
    ReDim strExtends(0)
    rTimeSecond = 0
    '
    If strExtend <> "" Then
      strExtend = LCase(strExtend)
      bolExtend = True
      strExtends = Split(strExtend, ",")
    End If
    '
    If bolSaiki = False Then
      datDateStart = Now
      pStopFileSerch = False
      Application.DoEvents()
    End If
    Try
      For Each strFile In System.IO.Directory.GetFiles(strPath)
        pinfF2 = pGetFileInfo(strFile, bolWaitMode)
        If pinfF2.retCode = eRetCode.failed Then
        Else
          bolSerch = False
          If bolExtend = False Then
            bolSerch = True
          Else
            For i = 0 To UBound(strExtends)
              If pinfF2.Extend = strExtends(i) Then
                bolSerch = True
                Exit For
              End If
            Next i
          End If
          If bolSerch = True And bolWhere = True Then
            If pinfF2.DateWrite.Date > datNow.Date Then bolSerch = False
          End If
          If bolSerch = True Then
            '一致したファイル情報.
            rInfFiles.Add(pinfF2)
            ' Progress is shown whenever the list's count reaches a multiple of 10, and that count
            ' includes items that were in the list before the call.
            If rInfFiles.Count Mod 10 = 0 Then
              If bolLblMessage = True Then lblMessage.Text = "Files : " & strFile
            End If
          End If
        End If
        If pStopFileSerch = True Then
          Exit For
        End If
      Next
    Catch ex As Exception
    End Try
    If bolSubFolder = True Then
      Try
        Dim strDir As String
        For Each strDir In System.IO.Directory.GetDirectories(strPath)
          If (IO.File.GetAttributes(strDir) And _
          IO.FileAttributes.Directory) = IO.FileAttributes.Directory Then
            ' The nested call adds to the same list, so its results are already in place when it
            ' returns.
            mRetVal = pGetPath2FileList(strDir, rInfFiles, dblTimeSecond, _
                                        bolSubFolder, strExtend, True, bolWaitMode, lblMessage, datWhere)
          Else
            For Each strFile In System.IO.Directory.GetFiles(strDir)
              pinfF2 = pGetFileInfo(strFile, bolWaitMode)
              If pinfF2.retCode = eRetCode.ok Then
                bolSerch = False
                If bolExtend = False Then
                  bolSerch = True
                Else
                  For i = 0 To UBound(strExtends)
                    If pinfF2.Extend = strExtends(i) Then
                      bolSerch = True
                      Exit For
                    End If
                  Next i
                End If
                If bolSerch = True And bolWhere = True Then
                  If pinfF2.DateWrite.Date > datNow Then bolSerch = False
                End If
                If bolSerch = True Then
                  '一致したファイル情報.
                  rInfFiles.Add(pinfF2)
                End If
              End If
              If pStopFileSerch = True Then
                Exit For
              End If
            Next
          End If
          If pStopFileSerch = True Then
            Exit For
          End If
        Next
      Catch ex As Exception
      End Try

    End If
    '


    If bolSaiki = False Then
      datDateEnd = Now
      rTimeSecond = DateDiff(DateInterval.Second, datDateStart, datDateEnd)
    End If


    If bolSaiki = True Then
      If rInfFiles.Count > 0 Then
        pRetVal = eRetCode.ok
      Else
        pRetVal = eRetCode.failed
      End If
    Else
      If pStopFileSerch = True Then
        pRetVal = eRetCode.failed
      Else
        If rInfFiles.Count = 0 Then
          pRetVal = eRetCode.failed
        Else
          pRetVal = eRetCode.ok
        End If
      End If
    End If
    Return pRetVal
  End Function

  ''' <summary>
  ''' 特定の名前要因ファイル情報取得
  ''' </summary>
  ''' <param name="strPath"></param>
  ''' <param name="rInfFiles"></param>
  ''' <param name="rTimeSecond"></param>
  ''' <param name="bolSubFolder"></param>
  ''' <param name="strMatchFile"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function pGetPath2MatchFileList(ByVal strPath As String, _
                            ByRef rInfFiles() As pinfFile, _
                            ByRef rTimeSecond As Double,
                            Optional ByVal bolSubFolder As Boolean = False, _
                            Optional ByVal strMatchFile As String = "",
                            Optional ByVal bolSaiki As Boolean = False, Optional ByVal bolWaitMode As Boolean = True,
                            Optional ByVal lblMessage As Object = Nothing, Optional ByVal datWhere As DateTime = Nothing) As eRetCode
    ' Uses the same recursive scheme as the array form of pGetPath2FileList, but files are chosen
    ' by strMatchFile as a Directory.GetFiles pattern, such as "report*.csv", instead of by
    ' extension; the date filter, the stop flag and the merge step work the same way.
    Dim strFile As String = ""
    Dim i As Integer = 0
    Dim a As Integer = 0
    Dim pinfF() As pinfFile
    Dim pinfF2 As New pinfFile
    Dim lastIndex As Integer = -1
    Dim intSaikiAddLastIndexOld As Integer = 0
    Dim bolSerch As Boolean = False
    Dim datDateStart As DateTime = Nothing
    Dim datDateEnd As DateTime = Nothing
    Dim dblTimeSecond As Double = 0
    Dim bolWhere As Boolean = False
    Dim datNow As DateTime = Now
    Dim datChk As DateTime = CDate("00:00:00")
    '
    If pStopFileSerch = True Then Return eRetCode.failed
    If IsNothing(lblMessage) = False Then
      lblMessage.Text = "Serch : " & strPath
      lblMessage.refresh()
      Application.DoEvents()
    End If
    '書き込み日指定
    If IsNothing(datWhere) = False Then
      bolWhere = True
      '差が発生しているため
      datNow = datWhere.Date
      If datChk = datNow Then bolWhere = False
    End If
    '
    ReDim pinfF(0)
    rTimeSecond = 0
    lastIndex = -1
    '
    If bolSaiki = False Then
      ReDim rInfFiles(0)
      datDateStart = Now
      pStopFileSerch = False
      Application.DoEvents()
    End If
    Try
      ' The pattern is applied by the file system, with its usual wildcard rules, in the top
      ' folder and again in every subfolder.
      For Each strFile In System.IO.Directory.GetFiles(strPath, strMatchFile)
        pinfF2 = pGetFileInfo(strFile, bolWaitMode)
        bolSerch = False
        ' Only records that pGetFileInfo read successfully are kept.
        If pinfF2.retCode = eRetCode.ok Then
          bolSerch = True
        End If
        If bolSerch = True And bolWhere = True Then
          If pinfF2.DateWrite.Date > datNow.Date Then bolSerch = False
        End If
        If bolSerch = True Then
          '一致したファイル情報.
          lastIndex = lastIndex + 1
          ReDim Preserve pinfF(lastIndex)
          pinfF(lastIndex) = pinfF2
        End If
        If pStopFileSerch = True Then
          Exit For
        End If
      Next
    Catch ex As Exception
    End Try
    If bolSubFolder = True Then
      Try
        Dim strDir As String
        For Each strDir In System.IO.Directory.GetDirectories(strPath)
          If (IO.File.GetAttributes(strDir) And _
          IO.FileAttributes.Directory) = IO.FileAttributes.Directory Then
            mRetVal = pGetPath2MatchFileList(strDir, pinfF, dblTimeSecond, _
                                        bolSubFolder, strMatchFile, True, bolWaitMode, lblMessage, datWhere)
            If mRetVal = eRetCode.ok Then
              lastIndex = UBound(pinfF)
            End If
          Else
            For Each strFile In System.IO.Directory.GetFiles(strDir, strMatchFile)
              pinfF2 = pGetFileInfo(strFile, bolWaitMode)
              If pinfF2.retCode = eRetCode.ok Then
                bolSerch = True
                If bolSerch = True And bolWhere = True Then
                  If pinfF2.DateWrite.Date > datNow Then bolSerch = False
                End If
                If bolSerch = True Then
                  '一致したファイル情報.
                  lastIndex = lastIndex + 1
                  ReDim Preserve pinfF(lastIndex)
                  pinfF(lastIndex) = pinfF2
                End If
              End If
              If pStopFileSerch = True Then
                Exit For
              End If
            Next
          End If
          If pStopFileSerch = True Then
            Exit For
          End If
        Next
      Catch ex As Exception
      End Try
    End If
    '
    If lastIndex < 0 Then

    Else
      ' Same merge as in pGetPath2FileList: a top-level call starts at index 0, and a nested call
      ' appends after the caller's entries.
      If bolSaiki = False Then
        intSaikiAddLastIndexOld = -1
      Else
        Try
          If rInfFiles(0).Name = "" Then
            intSaikiAddLastIndexOld = -1
          Else
            intSaikiAddLastIndexOld = UBound(rInfFiles)
          End If
        Catch ex As Exception
          '
        End Try
      End If
      For i = 0 To lastIndex
        intSaikiAddLastIndexOld = intSaikiAddLastIndexOld + 1
        ReDim Preserve rInfFiles(intSaikiAddLastIndexOld)
        rInfFiles(intSaikiAddLastIndexOld) = pinfF(i)
      Next
    End If
    If bolSaiki = False Then
      datDateEnd = Now
      rTimeSecond = DateDiff(DateInterval.Second, datDateStart, datDateEnd)
    End If

    If bolSaiki = True Then
      If lastIndex < 0 Then
        pGetPath2MatchFileList = eRetCode.failed
      Else
        pGetPath2MatchFileList = eRetCode.ok
      End If
    Else
      If pStopFileSerch = True Then
        pGetPath2MatchFileList = eRetCode.failed
      Else
        If lastIndex < 0 Then
          pGetPath2MatchFileList = eRetCode.failed

        Else
          pGetPath2MatchFileList = eRetCode.ok
        End If
      End If
    End If
  End Function
  '**************************************************************************************
  '機能      : Path
  'パラメータ: String     : 
  '戻り値    : eRetCode   : ok　：正常終了failed：失敗
  '          : pStrFile() : File list(full)
  '**************************************************************************************
  Public Function pGetPath2PathList(ByVal strPathRoot As String, ByRef rPath() As String,
                               ByVal bolMoto As Boolean,
                               Optional ByVal bolGetSubPath As Boolean = False) As eRetCode
    ' Lists the folder paths under strPathRoot, depth first when bolGetSubPath is set, so each
    ' folder is followed by its own descendants: a root with A (which contains A1) and B gives A,
    ' A\A1, B, in the order GetDirectories returns them. bolMoto False starts a fresh list; True
    ' appends after the existing entries, which is how the recursion adds to the same array.
    Dim retCode As eRetCode = eRetCode.ok
    Dim n As Integer = -1
    Dim i As Integer = 0
    '
    If bolMoto = False Then
      ReDim rPath(0)
      rPath(0) = ""
      n = -1
    Else
      ' Appending requires rPath to hold an array already, because UBound of Nothing throws, and
      ' this step lies outside the Try.
      n = UBound(rPath)
    End If
    '

    Try
      ' A folder that cannot be read ends the listing at that level without an error, and the
      ' entries added so far stay in the array.
      Dim folders As String() = _
      System.IO.Directory.GetDirectories(strPathRoot)
      For i = 0 To UBound(folders)
        n = n + 1
        ReDim Preserve rPath(n)
        rPath(n) = folders(i)
        If bolGetSubPath = True Then
          pGetPath2PathList(folders(i), rPath, True, True)
          ' The nested call may have added many entries, so n is reset from the array's bound.
          n = UBound(rPath)
        End If
      Next
    Catch ex As Exception
    End Try
    ' Only a fresh top-level list that found nothing returns failed; appending calls always return
    ' ok.
    If bolMoto = False Then
      If n = -1 Then retCode = eRetCode.failed
    End If
    pGetPath2PathList = retCode
  End Function

  '**************************************************************************************
  '機能      : iniフアイル名作成
  'パラメータ: なし
  '戻り値    :        String                              : eRetCode
  '**************************************************************************************
  Public Function pGetIniFileNameFull() As String
    Dim strfile As String
    Dim strPath As String = ""
    ' The ini path is "<folder from basComm>\<exe name without extension>.ini", and the folder is
    ' created when missing.
    strPath = basComm.pPath2NasubyAppSettingDataRoute
    strfile = pGetApp2RouteExecuteName() & ".ini"
    pCreatePath(strPath)
    pGetIniFileNameFull = pAdd_PathFile(strPath, strfile)
    Exit Function
  End Function
  '**************************************************************************************
  '機能      : iniフアイル読み取り(API)
  'パラメータ: 
  '戻り値    : Stirng - 読み取り内容
  '**************************************************************************************
  Public Function pAPIGetIni(ByVal strSectionName As String, ByVal strKeyName As String) As String
    ' 255-character buffer: the API copies at most 254 characters plus a terminating null, so
    ' longer values are cut. A missing key yields the default "", which leaves the null at the
    ' start and gives an empty result.
    Dim area As String = Space(255)
    Dim strDefault As String = ""
    Dim l As Integer = 0
    ' The ini path is resolved only once and cached in miniFileName.
    If miniFileName = "" Then
      miniFileName = pGetIniFileNameFull()
    End If
    l = GetPrivateProfileString(strSectionName, strKeyName, strDefault, area, Len(area), miniFileName)
    If area = "" Then
    Else
      ' Everything from the first null character on is dropped; the API always writes a
      ' terminator, so InStr finds one.
      area = Left(area, InStr(area, vbNullChar) - 1)
    End If
    pAPIGetIni = area
  End Function
  '**************************************************************************************
  '機能      : iniフアイル書き込み(API)
  'パラメータ: 
  '戻り値    : eRetCode
  '**************************************************************************************
  Public Function pAPISaveIni(ByVal strSectionName As String, ByVal strKeyName As String, _
                           ByVal strData As String) As eRetCode
    Dim l As Integer = 0
    If miniFileName = "" Then
      miniFileName = pGetIniFileNameFull()
    End If
    l = WritePrivateProfileString(strSectionName, strKeyName, strData, miniFileName)
    ' The API returns 0 when the file could not be written.
    If l = 0 Then
      pAPISaveIni = eRetCode.failed
    Else
      pAPISaveIni = eRetCode.ok
    End If
  End Function
  '**************************************************************************************
  '機能      : ファイル・コピー
  'パラメータ: strfileFrom As String, _
  '          : strFileTo As String, _
  '          : [bolReplace As Boolean = True] 
  '戻り値    : eRetCode
  '**************************************************************************************
  Public Function pFileCopy(ByVal strfileFrom As String, ByVal strFileTo As String, Optional ByVal bolReplace As Boolean = True) As eRetCode

    ' Copies with overwrite unless bolReplace is False and the target exists, in which case failed
    ' is returned and nothing is copied. Any exception, such as a missing source or a read-only
    ' target, also gives failed.
    Dim retValue As eRetCode = eRetCode.failed
    Dim retCode As eRetCode = eRetCode.failed
    Dim bolContinue As Boolean = True

    Try
      pRetVal = pChk_File(strFileTo)
      If pRetVal = eRetCode.ok Then '存在する時.
        If bolReplace = False Then
          bolContinue = False
          retValue = eRetCode.failed
        Else
          bolContinue = True
        End If
      Else '存在しない時はOveride Copy
      End If
      If bolContinue = False Then
      Else
        IO.File.Copy(strfileFrom, strFileTo, True)
        retValue = eRetCode.ok
      End If
    Catch ex As Exception
      retCode = eRetCode.failed
    End Try
    ' retValue carries the result and stays failed whenever the copy did not finish.
    retCode = retValue
    Return retCode
  End Function
  '**************************************************************************************
  '機能      : ファイルを削除し、コピーする
  'パラメータ: ByVal strfileFrom: String, 
  '            ByVal strTo: String
  'パラメータ:      strFileTo                         : Pluginのファイル
  '            strFileFrom                       : 対象Copyのファイル
  '戻り値    :        eRetCode                            : 
  '**************************************************************************************
  Public Function pFileDeleteCopy(ByVal strfileFrom As String, ByVal strFileTo As String) As eRetCode
    ' Deletes an existing target first and then copies without overwrite. If the delete failed,
    ' the copy throws because the target still exists, and failed is returned.
    Dim retcode As eRetCode = eRetCode.failed
    '対象ファイル削除
    pRetVal = pChk_File(strFileTo)
    If pRetVal = eRetCode.ok Then
      pRetVal = pFileDelete(strFileTo)
    End If

    Try
      '最新ファイルをコピーする
      IO.File.Copy(strfileFrom, strFileTo)
      retcode = eRetCode.ok
    Catch ex As Exception
      '
      retcode = eRetCode.failed
    End Try
    Return retcode
  End Function

  ''' <summary>
  ''' A missing file gives failed without any message; otherwise the result and the error text come
  ''' from pFileDelete.
  ''' </summary>
  Public Function pFileChkDelete(ByVal strFile As String, Optional ByRef rErrMsg As String = "") As eRetCode
    Dim retcode As eRetCode = eRetCode.failed
    retcode = pChk_File(strFile)
    If retcode = eRetCode.failed Then
      '無いから削除しない
    Else
      retcode = pFileDelete(strFile, rErrMsg)
    End If
    Return retcode
  End Function
  '**************************************************************************************
  '機能      : ファイル・削除
  'パラメータ: strfile As String, _
  '          : [Optional rErrMsg As String = ""] : ErrMessage   
  '戻り値    : eRetCode
  '**************************************************************************************
  Public Function pFileDelete(ByVal strfile As String, Optional ByRef rErrMsg As String = "") As eRetCode
    ' A path without "*" goes to File.Delete, which does not throw for a missing file, so that
    ' case returns ok. A path with "*" is passed to the shell, which expands the wildcard and
    ' deletes every match without dialogs; a nonzero return code is written to rErrMsg as a
    ' number.
    Dim eCode As eRetCode = eRetCode.failed
    Dim objShell As NativeMethods.SHFILEOPSTRUCT

    '
    If strfile.IndexOf("*") = -1 Then
      Try
        IO.File.Delete(strfile)
        eCode = eRetCode.ok
      Catch ex As Exception
        rErrMsg = ex.Message
        eCode = eRetCode.failed
      End Try
    Else
      objShell = New NativeMethods.SHFILEOPSTRUCT()
      objShell.wFunc = NativeMethods.FileFuncFlags.FO_DELETE
      ' The three flags add up to 0x414: no error dialog, no progress display and no confirmation.
      objShell.fFlags = NativeMethods.FILEOP_FLAGS.FOF_NOERRORUI
      objShell.fFlags = objShell.fFlags Or NativeMethods.FILEOP_FLAGS.FOF_SILENT
      objShell.fFlags = objShell.fFlags Or NativeMethods.FILEOP_FLAGS.FOF_NOCONFIRMATION
      ' The appended Chr(0), together with the marshaller's terminator, forms the double null that
      ' ends the pFrom list.
      objShell.pFrom = strfile & Chr(0)
      '戻り値を取得.
      Dim lngRet As Integer = NativeMethods.SHFileOperation(objShell)
      If lngRet = 0 Then
        eCode = eRetCode.ok
      Else
        rErrMsg = lngRet.ToString
        eCode = eRetCode.failed
      End If
    End If
    pFileDelete = eCode
  End Function
  '**************************************************************************************
  '機能      : File・削除Dustbox(失敗)
  'パラメータ: 
  '戻り値    : 
  '**************************************************************************************
  Public Function pFileDeleteDustBox(ByVal strfile As String) As eRetCode
    Dim eCode As eRetCode = eRetCode.failed
    '
    Try
      ' Sends the file to the recycle bin with the standard shell dialogs; if the user cancels,
      ' DeleteFile throws and failed is returned.
      My.Computer.FileSystem.DeleteFile(
          strfile,
          Microsoft.VisualBasic.FileIO.UIOption.AllDialogs,
          Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
      eCode = eRetCode.ok
    Catch ex As Exception
      eCode = eRetCode.failed
    End Try
    pFileDeleteDustBox = eCode
  End Function
  '**************************************************************************************
  '機能      : フォルダー内のファイルを削除する
  'パラメータ: 
  '戻り値    : String     
  '**************************************************************************************
  Public Function pFolderFileDelete(ByVal strPath As String) As eRetCode
    ' Deletes only the files directly in strPath, not its subfolders. Each file is tried even
    ' after one fails, and any failure makes the result failed; GetFiles is outside the Try, so a
    ' missing folder throws to the caller.
    Dim retCode As eRetCode = eRetCode.ok
    Dim fileS() As String
    fileS = System.IO.Directory.GetFiles(strPath)
    For Each file1 As String In fileS
      Try
        Call IO.File.Delete(file1)
      Catch ex As Exception
        retCode = eRetCode.failed
      End Try
    Next
    Return retCode
  End Function

  '**************************************************************************************
  '機能      : ファイル移動
  'パラメータ: 
  '戻り値    : 
  '**************************************************************************************
  Public Function pFileMove(ByVal strfileFrom As String, ByVal strFileTo As String) As eRetCode
    'file check

    Try
      ' Refuses to overwrite: an existing target gives failed, and the source stays where it is.
      pRetVal = pChk_File(strFileTo)
      If pRetVal = eRetCode.ok Then
        '同じ名前が存在
        pFileMove = eRetCode.failed

      Else
        System.IO.File.Move(strfileFrom, strFileTo)
        pFileMove = eRetCode.ok
      End If
    Catch ex As Exception
      pFileMove = eRetCode.failed
    End Try
  End Function
  '**************************************************************************************
  '機能      : ファイル・Rename
  'パラメータ: 
  '戻り値    : 
  '**************************************************************************************
  Public Function pFileRename(ByVal strfileFrom As String, ByVal strFileTo As String, Optional ByVal bolMsg As Boolean = False) As eRetCode
    Dim eRtn As eRetCode = eRetCode.failed
    Dim strDbg As String = ""
    'file check
    Try
      ' The VB Rename statement renames or moves a file or folder. Both catch branches return
      ' failed and differ only in the message text they show when bolMsg is True.
      Rename(strfileFrom, strFileTo)
      eRtn = eRetCode.ok
    Catch ex As System.IO.IOException
      If bolMsg = True Then
        strDbg = "pFileRename.でエラーがありました."
        strDbg = strDbg & vbCrLf & "System.IO.IOException."
        strDbg = strDbg & vbCrLf & " " & ex.Message
        strDbg = strDbg & vbCrLf & "のエラーがありました."
        MsgBox(strDbg)
      End If
    Catch ex As Exception
      If bolMsg = True Then
        strDbg = "pFileRename.でエラーがありました."
        strDbg = strDbg & vbCrLf & " " & ex.Message
        strDbg = strDbg & vbCrLf & "のエラーがありました."
        MsgBox(strDbg)
      End If
    End Try
    Return eRtn
  End Function
  '**************************************************************************************
  '機能      : フォルダ:等削除
  'パラメータ: 
  '戻り値    : 
  '**************************************************************************************
  Public Function pFolderDelete(ByVal strFolder As String) As eRetCode
    Try
      ' True deletes the folder with all its contents; a missing folder throws, which gives
      ' failed.
      IO.Directory.Delete(strFolder, True)
      pFolderDelete = eRetCode.ok
    Catch ex As Exception
      pFolderDelete = eRetCode.failed
    End Try
  End Function
  '**************************************************************************************
  '機能      : フォルダの属性を見えないようにする.
  'パラメータ: strFolder As String  : 
  '          : bolHidden As Boolean : true:hidden false:re show
  '戻り値    : eRetCode             : ok:正常終了failed:失敗.
  '**************************************************************************************
  Public Function pFolderHidden(ByVal strFolder As String, ByVal bolHidden As Boolean) As eRetCode
    ' ok when the folder exists and its Hidden bit now matches bolHidden, whether it was changed
    ' or already matched; a missing folder gives failed. Only Hidden is toggled, and all other
    ' attributes are kept.
    Dim retCode As eRetCode = eRetCode.failed
    Dim bolRetAtr As Boolean = False
    Try
      pRetVal = pChk_Folder(strFolder)
      If pRetVal = eRetCode.failed Then
      Else
        Dim dir As New IO.DirectoryInfo(strFolder)
        '指定したディレクトリが存在する場合
        'Hidden属性が有るか調べる
        If (dir.Attributes And IO.FileAttributes.Hidden) = _
                                IO.FileAttributes.Hidden Then
          bolRetAtr = True
        Else
          bolRetAtr = False
        End If
        If bolHidden = True Then
          If bolRetAtr = True Then
            'もう既にHidden属性が有る
          Else
            'Hidden属性になっていない
            'Hidden属性にする
            dir.Attributes = dir.Attributes Or _
                             IO.FileAttributes.Hidden
          End If
        Else
          If bolRetAtr = False Then
          Else
            'Hidden属性を取り消す
            dir.Attributes = dir.Attributes And Not IO.FileAttributes.Hidden
          End If
        End If
        retCode = eRetCode.ok
      End If
    Catch ex As Exception
    End Try

    pFolderHidden = retCode
  End Function

  '**************************************************************************************
  '機能      : Set File Date time info(CreationTime,LastWriteTime,IO.File.SetLastAccessTime
  '          : (.net版)
  'パラメータ: strFileFull As String, _
  '          : pinfF As pinfFile 
  '戻り値    : eRetCode
  '**************************************************************************************
  Public Function pSetFile2FileDateTimeInfo(ByVal strFileFull As String, ByVal pinfF As pinfFile) As eRetCode
    ' Copies the three times from a pinfFile onto a file. A time equal to the default DateTime is
    ' treated as not set and skipped, so a record filled by pGetFileInfo restores all three times.
    ' An error at any step stops the remaining steps and returns failed.
    Dim retCode As eRetCode = eRetCode.failed
    Dim datYear As System.DateTime = Nothing

    'IO.File.SetCreationTime　A ファイルを作成した時刻を設定します。
    'IO.File.SetLastAccessTime A ファイルにアクセスした時刻を設定します。
    'IO.File.SetLastWriteTime B.ファイルを更新した時刻を設定します。
    Try
      If pinfF.DateCreate = datYear Then
      Else
        IO.File.SetCreationTime(strFileFull, pinfF.DateCreate)
      End If
      If pinfF.DateWrite = datYear Then
      Else
        IO.File.SetLastWriteTime(strFileFull, pinfF.DateWrite)
      End If
      If pinfF.DateAccess = datYear Then
      Else
        IO.File.SetLastAccessTime(strFileFull, pinfF.DateAccess)
      End If
      retCode = eRetCode.ok
    Catch ex As Exception
      retCode = eRetCode.failed
    End Try
    pSetFile2FileDateTimeInfo = retCode
  End Function

  '**************************************************************************************
  '機能      : HDD Drive列
  'パラメータ: 
  '戻り値    : 
  '**************************************************************************************
  Public Function pGetHDDDriveList() As String()
    ' Lists the fixed drives by their root names, such as "C:\" and "D:\". The array starts with a
    ' "C" placeholder and lngCnt at -1, so the first fixed drive overwrites the placeholder; when
    ' no fixed drive is found, the result is just {"C"}.
    Dim drives As System.IO.DriveInfo() = System.IO.DriveInfo.GetDrives()
    Dim strDrive As String = ""
    Dim lngSize As Long = 0
    Dim strDriveS() As String = Nothing
    Dim lngCnt As Integer = -1
    '
    ReDim strDriveS(0)
    strDriveS(0) = "C"
    Try
      For Each drive As System.IO.DriveInfo In drives
        strDrive = Mid(drive.Name, 1, 1)
        pRetVal = pDriveExists(strDrive)
        If pRetVal = eRetCode.failed Then
          '失敗.Continue For
        Else
          Select Case drive.DriveType
            Case DriveType.CDRom
              '
            Case DriveType.Fixed
              Try
                ' Reading TotalSize throws on a drive that is not ready, which skips that drive
                ' before it is counted.
                lngSize = drive.TotalSize
                lngCnt = lngCnt + 1
                ReDim Preserve strDriveS(lngCnt)
                strDriveS(lngCnt) = drive.Name
              Catch ex As Exception
              End Try
            Case DriveType.Network
              '
            Case DriveType.NoRootDirectory
              '
            Case DriveType.Ram
              '
            Case DriveType.Removable
              '
            Case DriveType.Unknown
              '
          End Select
        End If
      Next
    Catch ex As Exception
    End Try
    pGetHDDDriveList = strDriveS
  End Function
  '**************************************************************************************
  '機能      : 存在するDrive chk
  'パラメータ: 
  '戻り値    : 
  '**************************************************************************************
  Public Function pDriveExists(ByVal strDrive As String) As eRetCode
    ' Matches the first letter case-insensitively against the root of each logical drive, so "d"
    ' matches "D:\".
    Dim strDrives() As String = System.IO.Directory.GetLogicalDrives()
    Dim i As Integer = 0
    Dim retCode As eRetCode = eRetCode.failed

    strDrive = UCase(strDrive)
    For i = 0 To UBound(strDrives)
      If strDrive = UCase(Mid(strDrives(i), 1, 1)) Then
        retCode = eRetCode.ok
        Exit For
      End If
    Next
    pDriveExists = retCode
  End Function

  '**************************************************************************************
  '機能      : Set File Date time Info(Creation/Write/Access)
  'パラメータ: strFileFull As String, _
  '          : datDate　As DateTime
  'パラメータ:           datYear As System.DateTime  : set datetime
  '戻り値    : eRetCode
  '**************************************************************************************
  Public Function pSetFileDateTime(ByVal strFileFull As String, ByVal datDate As DateTime) As eRetCode
    ' Sets the creation, last-write and last-access times to the same moment; a failure at any
    ' step stops the remaining steps.
    Try
      IO.File.SetCreationTime(strFileFull, datDate)
      IO.File.SetLastWriteTime(strFileFull, datDate)
      IO.File.SetLastAccessTime(strFileFull, datDate)
      pSetFileDateTime = eRetCode.ok
    Catch ex As Exception
      pSetFileDateTime = eRetCode.failed
    End Try
  End Function
  '**************************************************************************************
  '機能      : Text file save(.net)
  '          : debug用
  'パラメータ: 
  'パラメータ:  bolAppend As Boolean   : true→追加
  '戻り値    : eRetCode
  '**************************************************************************************
  Public Function pSaveFileText(ByVal strFileFull As String, ByVal strText As String, ByVal bolAppend As Boolean) As basComm.eRetCode
    Dim strErrMsg As String = ""
    Dim strLine As String = ""
    Dim strData As String = ""
    Dim i As Integer = 0
    Dim dblSaveFP As Double = 0
    Dim strFolder As String = ""

    ' The folder is the text before the last backslash of the path, and it is created before the
    ' file is opened.
    strFolder = pGetFilePathName2PathName(strFileFull)
    pCreatePath(strFolder)
    '
    If bolAppend = True Then
    Else
      '新規Mode
      If System.IO.File.Exists(strFileFull) = True Then
        ' In overwrite mode the old file is deleted first; if it still exists afterwards, failed
        ' is returned and nothing is written.
        System.IO.File.Delete(strFileFull)
        If System.IO.File.Exists(strFileFull) = True Then
          Return eRetCode.failed
        End If
      End If
    End If
    '
    Dim sw As New System.IO.StreamWriter(strFileFull, bolAppend, System.Text.Encoding.GetEncoding("Shift-JIS"))
    ' The writer opens in append mode when bolAppend is True and encodes the text as Shift-JIS.
    ' Opening happens outside the Try, so a locked file or a bad path throws to the caller;
    ' WriteLine adds a line break after strText.
    Try
      '書き込み
      sw.WriteLine(strText)
      '閉じる
      sw.Close()
    Catch ex As MissingMethodException
      strErrMsg = ex.Message
    Catch ex As Exception
      strErrMsg = ex.Message
    End Try
    If strErrMsg = "" Then
    Else
      strErrMsg = "保存に失敗しました." & vbCrLf & strErrMsg
      MsgBox(strErrMsg, vbCritical, "確認")
      Return eRetCode.failed
    End If
    Return eRetCode.ok
  End Function

  Public Function pGetExePath() As String
    Dim strPath As String = ""
    Try
      ' Folder of the running assembly, found by the last-backslash rule, so "C:\app\x.exe" gives
      ' "C:\app".
      strPath = pGetFilePathName2PathName(System.Reflection.Assembly.GetExecutingAssembly().Location)
    Catch ex As Exception
    End Try
    Return strPath
  End Function

  ''' <summary>
  ''' ファイル情報
  ''' </summary>
  Public Structure pinfFile
    ''' <summary>
    ''' ok only when pGetFileInfo read all the FileInfo fields.
    ''' </summary>
    Public retCode As basComm.eRetCode
    ''' <summary>
    ''' The file attribute flags as an Integer; for example, ReadOnly plus Archive gives 1 + 32 =
    ''' 33.
    ''' </summary>
    Public Attributes As Integer
    Public FullName As String
    Public Name As String
    ''' <summary>
    ''' Lowercase extension without the dot, or "" when the file has none.
    ''' </summary>
    Public Extend As String
    ''' <summary>
    ''' File length in bytes, held as a Double.
    ''' </summary>
    Public Size As Double
    Public [Type] As Integer
    Public IsReadOnly As Boolean
    Public intReadOnlyFlg As Integer
    Public DateAccess As System.DateTime
    Public DateCreate As System.DateTime
    Public DateWrite As System.DateTime
    ''' <summary>
    ''' Folder is the parent directory; FolderTop is the root plus the first folder, as built in
    ''' pGetFileInfo.
    ''' </summary>
    Public Folder As String
    Public FolderTop As String
    ''' <summary>
    ''' The three Num fields hold the times as yyyyMMddHHmmss numbers for numeric comparison.
    ''' </summary>
    Public DateAccessNum As Long
    Public DateCreateNum As Long
    Public DateWriteNum As Long
    ''' <summary>
    ''' Set when the version block of pGetFileInfo finished. The version and product part fields
    ''' hold numbers stored as text.
    ''' </summary>
    Public bolGetFileVerInfo As Boolean
    Public FileVersion As String
    Public FileMajorPart As String
    Public FileMinorPart As String
    Public FilePrivatePart As String
    Public FileBuildPart As String
    ''' <summary>
    ''' "major.minor.build", or "" when the file carries no version string.
    ''' </summary>
    Public FileVersionStr As String
    Public PrivateBuild As String
    Public SpecialBuild As String
    Public FileDescription As String
    Public LegalCopyright As String
    Public CompanyName As String
    Public Comments As String
    Public InternalName As String
    Public Language As String
    Public LegalTrademarks As String
    Public OriginalFilename As String
    Public bolGetProductInfo As Boolean
    Public ProductName As String
    Public ProductVersion As String
    Public ProductMajorPart As String
    Public ProductMinorPart As String
    Public ProductPrivatePart As String
    Public ProductBuildPart As String
    Public ProductVersionStr As String
  End Structure

End Module
