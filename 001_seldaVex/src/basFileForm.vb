' Wraps the Windows Forms open-file and folder-browser dialogs, and manages a shortcut to the
' running executable in the user's SendTo folder. The dialog helpers return the chosen path, or an
' empty string when the user cancels. The three SendTo functions build the same link path: the
' executable's name, an optional suffix, then ".lnk". The same suffix must therefore be passed to
' create, check and delete one link.
Option Explicit On
Imports seldaVex.basComm
Module basFileForm
	Public Function pOpenFileDialog(Optional ByVal strFileDefault As String = "", Optional ByVal strFileExtend As String = "", Optional ByVal strFolder As String = "") As String
		Dim objFolder As New OpenFileDialog
		Dim strBuf As String = ""
		Dim strBufArray() As String = strFileExtend.Split(","c)
		Dim lngCount As Integer = 0
		pOpenFileDialog = ""
		' The default file name is applied only when pIn2String returns something other than an
		' empty string; otherwise the dialog starts with no name.
		If pIn2String(strFileDefault, False, "", False) = "" Then
		Else
			objFolder.FileName = strFileDefault
		End If
		If strFolder.Length = 0 Then
			objFolder.InitialDirectory = basFile.pGetPath2DeskTop()
		Else
			objFolder.InitialDirectory = strFolder
		End If
		If strFileExtend = "" Then '指定無しの場合
			objFolder.Filter = "すべてのファイル(*.*)|*.*"
		Else
			If strBufArray.Length = 1 Then
				objFolder.Filter = "指定の拡張子(*." & strFileExtend & ")|*." & strFileExtend
			Else
				' Joins the extensions with semicolons so one filter entry matches all of them;
				' for example "csv,txt" gives "*.csv;*.txt", shown as 指定の拡張子(*.csv;*.txt).
				For lngCount = 0 To strBufArray.Length - 1
					If lngCount = 0 Then
						strBuf = "*." & strBufArray(lngCount)
					Else
						strBuf += ";" & "*." & strBufArray(lngCount)
					End If
				Next
				objFolder.Filter = "指定の拡張子(" & strBuf & ")|" & strBuf
			End If
		End If
		objFolder.FilterIndex = 2
		objFolder.Title = "ファイルを選択してください"
		objFolder.RestoreDirectory = True
		' With both checks on, the dialog itself refuses names that do not exist, so OK only
		' returns an existing file.
		objFolder.CheckFileExists = True
		objFolder.CheckPathExists = True
		If objFolder.ShowDialog = DialogResult.OK Then
			pOpenFileDialog = objFolder.FileName
		End If
	End Function

	Public Function pOpenFolderDialog(Optional ByVal strTitle As String = "フォルダを選択して下さい.", Optional ByVal strDefPath As String = "", Optional ByVal bolNewFolder As Boolean = False) As String
		Dim strReturn = ""
		Dim objFBD As New System.Windows.Forms.FolderBrowserDialog
		'ダイアログボックスに表示される説明テキストを指定する
		objFBD.Description = strTitle
		'ダイアログボックスのルートフォルダを指定する
		objFBD.SelectedPath = strDefPath
		'ユーザーが新しいフォルダを作成できるようにする
		'デフォルトでTrue
		objFBD.ShowNewFolderButton = bolNewFolder
		'ダイアログを表示する
		If objFBD.ShowDialog() = _
			System.Windows.Forms.DialogResult.OK Then
			'選択されたフォルダを表示する
			strReturn = objFBD.SelectedPath
		End If
		objFBD.Dispose()
		Return strReturn
	End Function
	''' <summary>
	''' 送る〜へリンクを作成する
	''' </summary>
	Public Function pCreateApp2SendTo(Optional strLinkAdd As String = "", Optional strCommand As String = "") As basComm.eRetCode
		pCreateApp2SendTo = basComm.eRetCode.failed
		Dim strMsg As String = ""
		Dim strSendToFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.SendTo)
		Dim strTargetFile As String = System.Windows.Forms.Application.ExecutablePath
		' Link name without a suffix; it is replaced below when basComm.IsNull reports strLinkAdd
		' as not empty.
		Dim strLinkFile As String = basFile.pAdd_PathFile(strSendToFolder, basFile.pGetApp2RouteExecuteName() & ".lnk")
		If Not basComm.IsNull(strLinkAdd, True) Then
			strLinkFile = basFile.pAdd_PathFile(strSendToFolder, basFile.pGetApp2RouteExecuteName() & strLinkAdd & ".lnk")
		End If
		Try
			' WScript.Shell is created late-bound through COM, so CreateShortcut and the
			' shortcut's property names are resolved at run time.
			Dim objWSH = CreateObject("WScript.Shell")
			Dim objSC = objWSH.CreateShortcut(strLinkFile)
			objSC.Description = basFile.pGetApp2RouteExecuteName()
			objSC.TargetPath = strTargetFile
			If Not basComm.IsNull(strCommand, True) Then
				objSC.Arguments = strCommand
			End If
			' Save writes the .lnk file; the result becomes ok only after Save returns without an
			' exception.
			objSC.Save()
			pCreateApp2SendTo = basComm.eRetCode.ok
		Catch ex As Exception
			strMsg = "スタートアップ登録に失敗しました."
			strMsg &= vbCrLf & " " & ex.Message
			strMsg &= vbCrLf & "のエラーがありました."
			MsgBox(strMsg, MsgBoxStyle.Critical, "確認")
		End Try
	End Function
	''' <summary>
	''' 送る〜へのリンクを削除する
	''' </summary>
	Public Function pDelApp2SendTo(Optional strLinkAdd As String = "") As basComm.eRetCode
		Dim strSendToFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.SendTo)
		Dim strLinkFile As String = basFile.pAdd_PathFile(strSendToFolder, basFile.pGetApp2RouteExecuteName() & ".lnk")
		If Not basComm.IsNull(strLinkAdd, True) Then
			strLinkFile = basFile.pAdd_PathFile(strSendToFolder, basFile.pGetApp2RouteExecuteName() & strLinkAdd & ".lnk")
		End If
		' A link that is already absent counts as ok, so deleting twice is harmless; only a failed
		' File.Delete returns failed.
		If System.IO.File.Exists(strLinkFile) Then
			Try
				System.IO.File.Delete(strLinkFile)
				Return basComm.eRetCode.ok
			Catch ex As Exception
				Return basComm.eRetCode.failed
			End Try
		Else
			Return basComm.eRetCode.ok
		End If
	End Function
	''' <summary>
	''' 送る〜への起動登録を確認する
	''' </summary>
	Public Function pChkApp2SendTo(Optional strLinkAdd As String = "") As basComm.eRetCode
		Dim strSendToFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.SendTo)
		Dim strLinkFile As String = basFile.pAdd_PathFile(strSendToFolder, basFile.pGetApp2RouteExecuteName() & ".lnk")
		If Not basComm.IsNull(strLinkAdd, True) Then
			strLinkFile = basFile.pAdd_PathFile(strSendToFolder, basFile.pGetApp2RouteExecuteName() & strLinkAdd & ".lnk")
		End If
		' ok only means the link file exists; where the link points is not checked.
		If System.IO.File.Exists(strLinkFile) Then
			Return basComm.eRetCode.ok
		Else
			Return basComm.eRetCode.failed
		End If

	End Function
End Module
