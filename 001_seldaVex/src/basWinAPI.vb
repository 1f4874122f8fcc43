''' <summary>
''' Declares native Win32 and OLE functions and wraps them in small helpers. The helpers change a
''' window's z-order or parent, remove a window's close menu item, bring another running copy of
''' this program to the front, empty the recycle bin, and list running process names from a Toolhelp
''' snapshot. pAppPrevInstance uses that process list to detect a second copy by counting matching
''' executable names. Two capture helpers draw a control or a WebBrowser's ActiveX content into a
''' new Bitmap through the bitmap's device context. Most wrappers catch and discard exceptions, so a
''' native failure usually goes unreported.
''' </summary>
Module basWinAPI
    ''' <summary>
    ''' pCaptureWebBrowser uses this to render an OLE object's content aspect into a device context,
    ''' within the given bounds.
    ''' </summary>
    Private Declare Function OleDraw Lib "ole32" ( _
        ByVal pUnk As IntPtr, _
                           ByVal dwAspect As Integer, _
                           ByVal hdcDraw As IntPtr, _
                           ByRef lprcBounds As Rectangle) As Integer

    Private Const DVASPECT_CONTENT As Integer = 1


    ''' <summary>
    ''' pCaptureControlAPI uses this with nFlags 0 to have a window paint itself into the bitmap's
    ''' device context.
    ''' </summary>
    Private Declare Function PrintWindow Lib "user32" ( _
    ByVal hwnd As IntPtr, _
    ByVal hDC As IntPtr, _
    ByVal nFlags As Integer) As Boolean

    ''' <summary>
    ''' These are the insert-after handles for SetWindowPos. The wrappers below use BOTTOM, TOPMOST
    ''' and TOP.
    ''' </summary>
    Private Const mHWND_BOTTOM As Integer = 1
    Private Const mHWND_BROADCAST As Long = 65535
    Private Const mHWND_DESKTOP As Integer = 0
    Private Const mHWND_NOTOPMOST As Integer = -2
    Private Const mHWND_TOP As Integer = 0
    Private Const mHWND_TOPMOST As Integer = -1

    ''' <summary>
    ''' The wrappers pass NOMOVE Or NOSIZE, so the zero position and size arguments are ignored and
    ''' only the z-order changes.
    ''' </summary>
    Private Const mSWP_FRAMECHANGED As Integer = &H20
    Private Const mSWP_DRAWFRAME As Integer = &H20
    Private Const mSWP_HIDEWINDOW As Integer = &H80
    Private Const mSWP_NOACTIVATE As Integer = &H10
    Private Const mSWP_NOCOPYBITS As Integer = &H100
    Private Const mSWP_NOMOVE As Integer = &H2
    Private Const mSWP_NOOWNERZORDER As Integer = &H200
    Private Const mSWP_NOREDRAW As Integer = &H8
    Private Const mSWP_NOREPOSITION As Integer = &H200
    Private Const mSWP_NOSIZE As Integer = &H1
    Private Const mSWP_NOZORDER As Integer = &H4
    Private Const mSWP_SHOWWINDOW As Integer = &H40

    Private Const mSW_NORMAL = 1

    ''' <summary>
    ''' Every parameter is IntPtr, so the integer constants and Long handles from the callers are
    ''' widened or narrowed to IntPtr when the call is made.
    ''' </summary>
    Private Declare Function SetWindowPos _
         Lib "user32" (ByVal hWnd As IntPtr, _
                       ByVal hWndInsertAfter As IntPtr, _
                       ByVal x As IntPtr, _
                       ByVal y As IntPtr, _
                       ByVal cx As IntPtr, _
                       ByVal cy As IntPtr, _
                       ByVal wFlags As IntPtr) As IntPtr

    Private Declare Function SetParent _
         Lib "user32" (ByVal hWnd As IntPtr, _
                       ByVal hProgramManagerHandle As IntPtr) As IntPtr

    Private Declare Auto Function FindWindow Lib "user32" _
       (ByVal lpClassName As String, _
        ByVal lpWindowName As String) As IntPtr
    Private Declare Auto Function ShowWindow Lib "user32" _
        (ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Integer
    Private Declare Auto Function SetForegroundWindow Lib "user32" _
        (ByVal hWnd As IntPtr) As Boolean

    ''' <summary>
    ''' The ANSI entry point is aliased. pDelDustBox passes an empty root path and a flags value of
    ''' 1.
    ''' </summary>
    Private Declare Function SHEmptyRecycleBin Lib "shell32" Alias "SHEmptyRecycleBinA" (ByVal hwnd As IntPtr, ByVal pszRootPath As String, ByVal dwFlags As IntPtr) As IntPtr

    'プロセス終了に必要なAPI関数の宣言
    'OpenProcessという関数を使えるようにする
    Private Declare Function OpenProcess Lib "kernel32" ( _
    ByVal dwDesiredAccess As Integer, _
    ByVal bInheritHandle As Integer, _
    ByVal dwProcessId As Integer) As Integer
    'CloseHandleという関数を使えるようにする
    Private Declare Function CloseHandle Lib "kernel32" ( _
    ByVal hObject As IntPtr) As Integer
    'TerminateProcessという関数を使えるようにする
    Private Declare Function TerminateProcess Lib "kernel32" ( _
    ByVal hProcess As Integer, _
    ByVal uExitCode As Integer) As Integer

    'プロセス一覧取得に必要なAPI関数の宣言
    Private Declare Function CreateToolhelp32Snapshot Lib "kernel32" (ByVal Flags As Integer, ByVal ProcessID As Integer) As IntPtr
    ''' <summary>
    ''' Both functions fill the PROCESSENTRY32 passed by reference and return nonzero while an entry
    ''' is available. Size must already be set before the first call.
    ''' </summary>
    Private Declare Function Process32First Lib "kernel32" (ByVal lngHandleshot As IntPtr, ByRef ProcessEntry As PROCESSENTRY32) As Integer
    Private Declare Function Process32Next Lib "kernel32" (ByVal lngHandle As IntPtr, ByRef ProcessEntry As PROCESSENTRY32) As Integer

    'プロセス一覧取得に必要な構造体の宣言
    Private Structure PROCESSENTRY32
        ''' <summary>
        ''' This must hold the marshalled size of the structure before Process32First is called, or
        ''' the native call rejects the buffer.
        ''' </summary>
        Public Size As Integer
        Public RefCount As Integer
        Public ProcessID As Integer
        ''' <summary>
        ''' HeapID is pointer-sized, so the managed layout matches the native one in both 32-bit and
        ''' 64-bit processes.
        ''' </summary>
        Public HeapID As IntPtr
        Public ModuleID As Integer
        Public ThreadCount As Integer
        Public ParentProcessID As Integer
        Public BasePriority As Integer
        Public Flags As Integer
        ''' <summary>
        ''' The name is marshalled as a fixed 260-character inline buffer, so shorter names arrive
        ''' padded with NUL characters that pGetProcess trims.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=260)> Public FileName As String
    End Structure
    Private Const SYNCHRONIZE = &H100000
    Private Const PROCESS_TERMINATE As Integer = 1
    Private Const TH32CS_SNAPHEAPLIST As Integer = &H1
    Private Const TH32CS_SNAPPROCESS As Integer = &H2
    Private Const TH32CS_SNAPTHREAD As Integer = &H4
    Private Const TH32CS_SNAPMODULE As Integer = &H8
    ''' <summary>
    ''' SNAPALL combines the four snapshot kinds. pGetProcess asks only for SNAPPROCESS.
    ''' </summary>
    Private Const TH32CS_SNAPALL As Integer = (TH32CS_SNAPHEAPLIST Or TH32CS_SNAPPROCESS Or TH32CS_SNAPTHREAD Or TH32CS_SNAPMODULE)

    'close button remove
    'ウィンドウメニューのハンドルを取得するDLLをインポート
    Private Declare Function GetSystemMenu Lib "user32.dll" ( _
        ByVal hwnd As IntPtr, ByVal bRevert As IntPtr _
        ) As IntPtr

    'ウィンドウメニューから項目を削除するためのDLLをインポート
    Private Declare Function RemoveMenu Lib "user32.dll" ( _
        ByVal hMenu As IntPtr, _
        ByVal nPosition As IntPtr, _
        ByVal wFlags As IntPtr _
        ) As Long

    Private mSC_CLOSE As IntPtr = 61536
    ''' <summary>
    ''' With the by-command flag set to zero, RemoveMenu treats its position argument as a menu
    ''' command identifier, mSC_CLOSE, rather than as an item index.
    ''' </summary>
    Private mMF_BYCOMMAND As IntPtr = &H0

    ''' <summary>
    ''' Passing IntPtr.Zero as bRevert makes GetSystemMenu return the window's current menu rather
    ''' than reset it. The close item is then removed from that menu. Any exception is discarded.
    ''' </summary>
    Public Sub pRemoveTitleBarCloseButtom(ByRef objF As Form)
        Try

            Dim hMenu As IntPtr

            hMenu = GetSystemMenu(objF.Handle, IntPtr.Zero)

            RemoveMenu(hMenu, mSC_CLOSE, mMF_BYCOMMAND)

        Catch ex As Exception

        End Try
        Exit Sub
    End Sub

    ''' <summary>
    ''' FindWindow looks for the window titled "Program Manager" before branching. With
    ''' bolSetWinPosXY True, the window is sent to the bottom of the z-order without moving or
    ''' resizing. With False, it is reparented under that window instead.
    ''' </summary>
    Public Sub pSetWindowPos2Low(ByVal hWnd As Long, _
                                   Optional ByVal bolSetWinPosXY As Boolean = True)
        Dim Res As IntPtr = IntPtr.Zero
        Dim HWND_BOTTOM As IntPtr = mHWND_BOTTOM
        Dim X As IntPtr = 0
        Dim Y As IntPtr = 0
        Dim Width As IntPtr = 0
        Dim Height As IntPtr = 0
        Dim flags As IntPtr = mSWP_NOMOVE Or mSWP_NOSIZE
        Try
            Dim hProgramManagerHandle As IntPtr
            hProgramManagerHandle = FindWindow(Nothing, "Program Manager")
            If bolSetWinPosXY Then
                Res = SetWindowPos(hWnd, HWND_BOTTOM, X, Y, Width, Height, flags)
            Else
                Res = SetParent(hWnd, hProgramManagerHandle)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same steps as pSetWindowPos2Low: a bottom z-order move when bolSetWinPosXY is True,
    ''' otherwise reparenting under the "Program Manager" window.
    ''' </summary>
    Public Sub pSetWindowPos2BackMost(ByVal hWnd As Long, _
                                 Optional ByVal bolSetWinPosXY As Boolean = True)
        Dim Res As IntPtr = IntPtr.Zero
        Dim HWND_BOTTOM As IntPtr = mHWND_BOTTOM
        Dim X As IntPtr = 0
        Dim Y As IntPtr = 0
        Dim Width As IntPtr = 0
        Dim Height As IntPtr = 0
        Dim flags As IntPtr = mSWP_NOMOVE Or mSWP_NOSIZE
        Try
            Dim hProgramManagerHandle As IntPtr
            hProgramManagerHandle = FindWindow(Nothing, "Program Manager")
            If bolSetWinPosXY Then
                Res = SetWindowPos(hWnd, HWND_BOTTOM, X, Y, Width, Height, flags)
            Else
                Res = SetParent(hWnd, hProgramManagerHandle)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Looks for processes with the same name as this one. The first one whose Id differs has its
    ''' main window restored to normal and brought to the foreground, and the function returns True
    ''' at once. It returns False when this is the only copy.
    ''' </summary>
    Public Function pShowPrevProcess(ByVal hWnd As Long) As Boolean
        Dim ThisProc As Process = Process.GetCurrentProcess()
        Dim AllProc() As Process = Process.GetProcessesByName(ThisProc.ProcessName)

        Dim thisProcId As Integer = ThisProc.Id
        For Each proc As Process In AllProc
            If proc.Id <> thisProcId Then
                ShowWindow(proc.MainWindowHandle, mSW_NORMAL)
                SetForegroundWindow(proc.MainWindowHandle)

                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' HWND_TOPMOST keeps the window above all non-topmost windows, while NOMOVE and NOSIZE keep
    ''' its position and size.
    ''' </summary>
    Public Sub pSetWindowPos2TopMost(ByVal hWnd As Long)
        Dim Res As IntPtr = 0
        Dim HWND_TOPMOST As IntPtr = mHWND_TOPMOST
        Dim X As IntPtr = 0
        Dim Y As IntPtr = 0
        Dim Width As IntPtr = 0
        Dim Height As IntPtr = 0
        Dim flags As IntPtr = mSWP_NOMOVE Or mSWP_NOSIZE
        Try
            Res = SetWindowPos(hWnd, HWND_TOPMOST, X, Y, Width, Height, flags)
        Catch ex As Exception

        End Try
        Exit Sub

    End Sub

    ''' <summary>
    ''' HWND_TOP places the window at the top of its z-order group without changing its position or
    ''' size.
    ''' </summary>
    Public Sub pSetWindowPos2TopFocus(ByVal hWnd As Long)
        Dim Res As IntPtr = 0
        Dim HWND_TOP As IntPtr = mHWND_TOP
        Dim X As IntPtr = 0
        Dim Y As IntPtr = 0
        Dim Width As IntPtr = 0
        Dim Height As IntPtr = 0
        Dim flags As IntPtr = mSWP_NOMOVE Or mSWP_NOSIZE
        Try
            Res = SetWindowPos(hWnd, HWND_TOP, X, Y, Width, Height, flags)
        Catch ex As Exception

        End Try
        Exit Sub


    End Sub

    ''' <summary>
    ''' The native return value is converted to Integer and cast straight to eRetCode without any
    ''' mapping. An exception from the call gives failed.
    ''' </summary>
    Public Function pDelDustBox(ByVal Handle As IntPtr) As eRetCode
        Try
            pDelDustBox = CType(CInt(SHEmptyRecycleBin(Handle, "", 1)), eRetCode)

        Catch ex As Exception
            pDelDustBox = eRetCode.failed
        End Try

    End Function

    ''' <summary>
    ''' Fills rName with the executable file name of every process in a Toolhelp snapshot, in
    ''' snapshot order. It returns ok when at least one name was collected.
    ''' </summary>
    Public Function pGetProcess(ByRef rName() As String) As eRetCode
        'プロセス一覧を取得する

        '関数の戻り値
        pGetProcess = eRetCode.failed
        'スナップショットのハンドル
        Dim SnapshotHandle As IntPtr = IntPtr.Zero
        'DLLの戻り値
        Dim DLLReturnValue As Integer = 0
        'プロセス情報 （最後の引数に渡す）
        Dim procEntry As PROCESSENTRY32
        'プロセス名
        Dim ProcessName As String = ""
        'プロセスID
        Dim ProcessID As Integer = 0
        'プロセス一覧終了フラグ
        Dim EndFlag As Boolean = False
        'ループ回数
        Dim LoopCount As Integer = 0
        '要素数
        Dim iLng As Integer = -1
        ' iCnt limits the loop to 10000 entries, so the enumeration always ends.
        Dim iCnt As Integer = 0

        ' rName starts as one empty element. The first process then takes index 0 (iLng goes from
        ' -1 to 0), so three processes give indices 0 to 2.
        ReDim rName(0)

        'スナップショットを作る
        SnapshotHandle = CreateToolhelp32Snapshot(TH32CS_SNAPPROCESS, 0)
        ' 296 bytes in a 32-bit process, 304 in a 64-bit one.
        procEntry.Size = System.Runtime.InteropServices.Marshal.SizeOf(procEntry)

        '最初のプロセス情報を取得する
        DLLReturnValue = Process32First(SnapshotHandle, procEntry)
        While (DLLReturnValue <> 0)
            iCnt = iCnt + 1
            If iCnt > 10000 Then
                Exit While
            End If
            ' For a buffer holding "abc.exe" followed by NULs, InStr returns 8, and Left keeps the
            ' first 7 characters, "abc.exe".
            If InStr(procEntry.FileName, Chr(0), CompareMethod.Binary) > 0 Then
                ProcessName = Left(procEntry.FileName, InStr(procEntry.FileName, Chr(0), CompareMethod.Binary) - 1)
            Else
                ProcessName = pIn2String(procEntry.FileName, False, "", False)
            End If
            ProcessID = procEntry.ProcessID
            iLng = iLng + 1
            ReDim Preserve rName(iLng)
            rName(iLng) = ProcessName
            '次のプロセス情報を取得する
            DLLReturnValue = Process32Next(SnapshotHandle, procEntry)
        End While

        ' iLng stays at -1 when Process32First returns zero, so an empty or failed snapshot
        ' returns failed.
        If iLng > -1 Then
            pGetProcess = eRetCode.ok
        End If

        'スナップショットのハンドルを閉じる
        CloseHandle(SnapshotHandle)

        Exit Function
    End Function

    ''' <summary>
    ''' Returns ok when the executable name appears more than once in the process list. For example,
    ''' two running copies give icnt 2.
    ''' </summary>
    Public Function pAppPrevInstance() As eRetCode
        pAppPrevInstance = eRetCode.failed

        Dim strAppName As String = UCase(pGetAppExeName)
        Dim iii As Integer = 0
        Dim icnt As Integer = 0
        Dim vProcCond() As String

        ReDim vProcCond(0)

        ' If pGetProcess returns failed, the function stops here and returns failed.
        pRetVal = pGetProcess(vProcCond)

        If pRetVal = eRetCode.failed Then
            Exit Function
        End If


        ' Both sides are upper-cased, so a match needs pGetAppExeName to return the same text as
        ' the snapshot file name, apart from case.
        For iii = 0 To UBound(vProcCond, 1)
            If strAppName = UCase(vProcCond(iii)) Then icnt = icnt + 1
        Next iii

        If icnt > 1 Then
            pAppPrevInstance = eRetCode.ok
        End If

    End Function

    ''' <summary>
    ''' The bitmap takes the control's size. PrintWindow paints the control's window into the
    ''' bitmap's device context, and the HDC is released before the bitmap is returned.
    ''' </summary>
    Public Function pCaptureControlAPI(ByVal objCtrl As Control) As Bitmap
        Dim bmp As Bitmap = New Bitmap(objCtrl.Width, objCtrl.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)

        ' Returns display context for bitmap (instead of window!)
        Dim dc As IntPtr = g.GetHdc()

        Try
            PrintWindow(objCtrl.Handle, dc, 0)

            g.ReleaseHdc(dc)
            g.Dispose()
            Return bmp
        Catch ex As Exception
            Return bmp
        End Try
    End Function

    ''' <summary>
    ''' Renders the WebBrowser's ActiveX instance, through OleDraw, into a bitmap the same size as
    ''' the control, instead of capturing the window.
    ''' </summary>
    Public Function pCaptureWebBrowser(ByVal objCtrl As WebBrowser) As Bitmap
        Dim bmp As New Bitmap(objCtrl.Width, objCtrl.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim dc As IntPtr = g.GetHdc()

        ' GetIUnknownForObject adds a COM reference, and the Marshal.Release in Finally removes it
        ' on every path.
        Dim unknown As IntPtr = System.Runtime.InteropServices.Marshal.GetIUnknownForObject(objCtrl.ActiveXInstance)

        ' The bounds cover the whole bitmap, so OleDraw scales the content to the control's
        ' current size.
        Dim rect As New System.Drawing.Rectangle(0, 0, bmp.Width, bmp.Height)

        Try
            OleDraw(unknown, DVASPECT_CONTENT, dc, rect)
            Return bmp
        Catch ex As Exception
            Return bmp
        Finally
            System.Runtime.InteropServices.Marshal.Release(unknown)
            g.Dispose()
        End Try
    End Function

End Module
