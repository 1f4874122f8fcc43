''' <summary>
''' Loads and saves two small text settings files made of "Key:value" lines. One is a per-user
''' colour file holding a back colour and a fore colour. The other is a mail settings file holding
''' SMTP and address fields. Each method takes a mode argument: get mode reads lines into ByRef
''' arguments, splitting each line at its first colon, and save mode deletes the old file and writes
''' a new one. Both methods start as eRetCode.failed and set ok only on success. The mail method
''' also returns error text in ErrMsg.
''' </summary>
Module basPcMoniter

    Public pChangeData As Boolean = False
    Public pNicNames() As String = Nothing
    Public pNicNameSelect As String = ""

    Public Function pGetSaveColor(ByVal eGetSave As eGetSave, ByRef rBackColor As Color, ByRef rForeColor As Color) As eRetCode

        pGetSaveColor = eRetCode.failed

        ' The folder comes from the application path helpers, and the file name carries
        ' pGetUserName(), so each user reads and writes a separate colour file.
        Dim mv_PathFile As String = pAdd_PathFile(pGetPath2Galratec(), pGetApp2RouteName())

        Dim strFile As String = "color_Setting_" & pGetUserName() & ".ini"
        Dim strFSV As String = ""

        Dim iLng As Integer = 0
        Dim strName As String = ""
        Dim strValue As String = ""
        Dim dblValue As Double = 0

        Dim objRead As IO.StreamReader
        Dim objWrite As IO.StreamWriter

        Dim dv As Color
        Dim iCnt As Integer = 0

        pCreatePath(mv_PathFile)

        strFile = pAdd_PathFile(mv_PathFile, strFile)

        ' In get mode a missing file leaves rBackColor and rForeColor as the caller passed them,
        ' and the result stays failed.
        If eGetSave = eGetSave.eGet Then
            If Not (System.IO.File.Exists(strFile)) Then
            Else
                objRead = New IO.StreamReader(strFile)
                Try
                    While True
                        'データを読み込む
                        strFSV = objRead.ReadLine
                        ' VB's "=" treats Nothing as equal to "", so the Nothing returned at end
                        ' of stream falls into this empty branch, and the loop then exits at the
                        ' Nothing test below.
                        If strFSV = "" Then
                        Else
                            ' For "BackColor:255", InStr gives 10, so strName is "BackColor:" with
                            ' the colon kept, and strValue is "255". That is why the Case labels
                            ' end in a colon.
                            iLng = InStr(strFSV, ":")
                            If iLng > 0 Then
                                strName = Mid(strFSV, 1, iLng)
                                strValue = Mid(strFSV, iLng + 1)
                                dblValue = pIn2Numeric(strValue)
                                ' FromOle reads the same R + G*256 + B*65536 packing that
                                ' ConvColor2Num writes, so saved colours read back with their RGB
                                ' intact.
                                dv = ColorTranslator.FromOle(dblValue)
                                Select Case strName
                                    Case "BackColor:"
                                        rBackColor = dv
                                        iCnt = iCnt + 1
                                    Case "ForeColor:"
                                        rForeColor = dv
                                        iCnt = iCnt + 1
                                End Select
                            End If
                        End If
                        If strFSV Is Nothing Then Exit While
                    End While
                    ' iCnt counts matched lines, not distinct keys, so two BackColor lines and no
                    ' ForeColor line still reach 2 and return ok.
                    If iCnt = 2 Then
                        pGetSaveColor = eRetCode.ok
                    End If
                Catch ex As Exception

                Finally
                    ' The reader is closed in Finally, so it is released even when a read or parse
                    ' throws and the exception is swallowed.
                    objRead.Close()
                End Try
            End If
        Else
            ' Save mode replaces the file whole rather than updating keys in place, so any lines
            ' other than the two colours are lost.
            If System.IO.File.Exists(strFile) Then System.IO.File.Delete(strFile)
            objWrite = New IO.StreamWriter(strFile)
            Try
                ' Only R, G and B are written, so a colour's alpha does not survive a save and
                ' reload.
                objWrite.WriteLine("BackColor:" & ConvColor2Num(rBackColor))
                objWrite.WriteLine("ForeColor:" & ConvColor2Num(rForeColor))
                pGetSaveColor = eRetCode.ok
            Catch ex As Exception

            Finally
                objWrite.Close()
            End Try
            Exit Function

        End If

    End Function

    ''' <summary>
    ''' RGB packs the channels as R + G*256 + B*65536. For example, (255,128,0) gives 255 + 32768 =
    ''' 33023.
    ''' </summary>
    Private Function ConvColor2Num(ByVal objColor As Color) As Integer
        ConvColor2Num = RGB(objColor.R, objColor.G, objColor.B)
    End Function

    Public Function pGetSaveMailInfo(ByVal bolGet As Boolean, ByRef infM As pinfMail) As eRetCode
        pGetSaveMailInfo = eRetCode.failed

        Dim mv_PathFile As String = pGetFolderAppSetting()

        Dim strFile As String = ""
        Dim strFSV As String = ""

        Dim iLng As Integer = 0
        Dim strName As String = ""
        Dim strValue As String = ""
        Dim dblValue As Double = 0

        Dim bolValue As Boolean = False
        Dim objRead As IO.StreamReader
        Dim objWrite As IO.StreamWriter

        ' ErrMsg is cleared first, so after the call it holds only a message from this call.
        infM.ErrMsg = ""

        If System.IO.Directory.Exists(mv_PathFile) Then
        Else
            Try
                System.IO.Directory.CreateDirectory(mv_PathFile)
            Catch ex As Exception
                infM.ErrMsg = "アプリ情報保存、フォルダ作成に失敗しました." & vbNewLine & ex.Message & vbNewLine & "のエラーがありました."
                pGetSaveMailInfo = eRetCode.failed
                Exit Function
            End Try
        End If

        strFile = pAdd_PathFileNet(mv_PathFile, "mailSetting.ini")

        If bolGet = True Then
            ' In get mode every field is reset before reading, so keys missing from the file come
            ' back as empty or zero. A missing file returns failed with ErrMsg left empty.
            infM.bolSendOK = False
            infM.SMTPServer = ""
            infM.SMTPUser = ""
            infM.SMTPPass = ""
            infM.bolSMTPSSL = False
            infM.SMTPPort = 0
            infM.Mailfrom = ""
            infM.Mailto = ""

            If System.IO.File.Exists(strFile) Then

            Else
                Exit Function
            End If

            Try
                ' Shift-JIS matches the encoding the writer uses in save mode, so non-ASCII values
                ' read back unchanged.
                objRead = New System.IO.StreamReader(strFile, System.Text.Encoding.GetEncoding("Shift-JIS"))
                While True
                    strFSV = objRead.ReadLine
                    If strFSV = "" Then
                    Else
                        iLng = InStr(strFSV, ":")
                        If iLng > 0 Then
                            strName = Mid(strFSV, 1, iLng)
                            strValue = Mid(strFSV, iLng + 1)
                            ' Every value is parsed as both a Boolean (case-insensitive "TRUE")
                            ' and a number whatever its key. Each Case uses only the form it
                            ' needs.
                            If UCase(strValue) = "TRUE" Then
                                bolValue = True
                            Else
                                bolValue = False
                            End If
                            dblValue = pcNumeric(strValue)
                            ' Header lines such as "# File Make Date:..." split at their first
                            ' colon and fall to Case Else. Dash lines have no colon and are
                            ' skipped.
                            Select Case strName
                                Case "CHK_SENDMAILOK:"
                                    infM.bolSendOK = bolValue
                                Case "SMTP_SERVER:"
                                    infM.SMTPServer = strValue
                                Case "SMTP_USER:"
                                    infM.SMTPUser = strValue
                                Case "SMTP_PASS:"
                                    ' The password is stored as the output of pBase64Encord with
                                    ' UTF-8, and this call reverses it using the same encoding
                                    ' name.
                                    infM.SMTPPass = pBase64Decord(strValue, "UTF-8")
                                Case "SMTP_SSL:"
                                    infM.bolSMTPSSL = bolValue
                                Case "SMTP_PORT:"
                                    infM.SMTPPort = CType(dblValue, Long)
                                Case "MAIL_TO:"
                                    infM.Mailto = strValue
                                Case "MAIL_FROM:"
                                    infM.Mailfrom = strValue
                                Case Else
                            End Select
                        End If
                    End If

                    If strFSV Is Nothing Then
                        Exit While
                    End If
                End While
                objRead.Close()
                ' The result is ok once the file is read to the end, even if no key matched.
                pGetSaveMailInfo = eRetCode.ok
            Catch ex As Exception
                infM.ErrMsg = "ファイルからのデータ取得エラー" & vbNewLine & ex.Message & "のエラーがありました."
                Exit Function
            End Try

        Else

            ' If the old file still exists after Delete, the method returns failed without an
            ' ErrMsg.
            If System.IO.File.Exists(strFile) Then
                System.IO.File.Delete(strFile)
                If System.IO.File.Exists(strFile) Then
                    Exit Function
                Else
                End If
            End If
            ' False makes the writer overwrite rather than append.
            objWrite = New IO.StreamWriter(strFile, False, System.Text.Encoding.GetEncoding("Shift-JIS"))

            Try
                objWrite.WriteLine("------------------------------------------------------")
                objWrite.WriteLine("# File Make Date:" & Format(Now, "yyyy/MM/dd hh:mm:ss"))
                objWrite.WriteLine("# Make Computer:" & pGetComputerName)
                objWrite.WriteLine("------------------------------------------------------")
                objWrite.WriteLine("CHK_SENDMAILOK:" & infM.bolSendOK.ToString)
                objWrite.WriteLine("SMTP_SERVER:" & infM.SMTPServer.ToString)
                objWrite.WriteLine("SMTP_USER:" & infM.SMTPUser.ToString)
                objWrite.WriteLine("SMTP_PASS:" & pBase64Encord(infM.SMTPPass.ToString, "UTF-8"))
                objWrite.WriteLine("SMTP_SSL:" & infM.bolSMTPSSL.ToString)
                objWrite.WriteLine("SMTP_PORT:" & infM.SMTPPort.ToString)
                objWrite.WriteLine("MAIL_TO:" & infM.Mailto.ToString)
                objWrite.WriteLine("MAIL_FROM:" & infM.Mailfrom.ToString)
                objWrite.WriteLine("------------------------------------------------------")
                objWrite.Close()
                ' The result becomes ok only after every line is written and the writer is closed.
                ' Any exception leaves failed and puts its message in ErrMsg.
                pGetSaveMailInfo = eRetCode.ok
            Catch ex As MissingMethodException
                infM.ErrMsg = ex.Message
            Catch ex As Exception
                infM.ErrMsg = ex.Message
            Finally
                objWrite.Close()
            End Try
        End If

    End Function

End Module
