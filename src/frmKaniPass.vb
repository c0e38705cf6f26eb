Option Strict Off
Option Explicit On
''' <summary>
''' Shows a license-registration and trial-period dialog tied to the machine's MAC address, obtained
''' from Get_MacNumber with Get_MacNumber2 as fallback. On load it checks any stored user number
''' with Check_PassWord; if the number is valid it flags the form to close, otherwise it shows a
''' user-info string and the remaining trial days. Registering extracts the middle of the typed
''' number, checks it the same way and stores it with Put_UserNumber on success. Activated closes a
''' flagged form through Timer1_Tick, and the online button writes the user info to a file and opens
''' a browser.
''' </summary>
Friend Class frmKaniPass
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set by load when a valid license is stored, or when no trial days remain and lngNoPassEnd is
	''' 1; Activated reads it to close the form.
	''' </summary>
	Private blnUnload As Boolean
    ''' <summary>
    ''' Built in load as strProductID1, then the reversed uppercase MAC, then strProductID2; it
    ''' stays empty when load exits early with a valid license.
    ''' </summary>
    Dim strPID As String
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	
    Private Sub cmdOnline_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOnline.Click
        Dim FileName As String = basNetKyoutuu.Get_AppPath2() & "\userinfo.txt"

        ' The user info is the whole query string after strMemberHP.
        Dim strURL As String = strMemberHP & "?" & Trim(strPID)

        Dim strUserInfo As String = Trim(strPID)

        Dim objEncode As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
        ' Append is False, so each click overwrites the file, written in Shift_JIS.
        Dim objWrite As New System.IO.StreamWriter(FileName, False, objEncode)
        objWrite.WriteLine("ユーザー情報:" & strUserInfo)
        objWrite.Close()

        'Webページを表示する

        If My.Computer.Keyboard.CtrlKeyDown = True Then
            ' Holding Ctrl opens the written text file with its associated program instead of the
            ' web page.
            System.Diagnostics.Process.Start(FileName)
            Exit Sub
        End If

        System.Diagnostics.Process.Start("IExplore", strURL)

    End Sub
	
	Private Sub cmdTouroku_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTouroku.Click

        Dim kani_crypto As Integer
        Dim KaniLen As Integer
        Dim pcNumberLen As Integer
        Dim i, j, flg As Integer
        Dim strMac As String = ""
        Dim strPass, strBuf As String
        Dim strPC, strUser As String
        Dim strPassMaster, strPassMaster2 As String

        strPass = ""
        strPC = ""
        strUser = ""

        On Error Resume Next

        strPassMaster = "<MASTER_PASSWORD_1>"
        strPassMaster2 = "<MASTER_PASSWORD_2>"


        KaniLen = Len(strProductID1)
        pcNumberLen = Len(strProductID2)

        If Len(strMac) = 0 Then
            strMac = Get_MacNumber()
        End If
        If Len(strMac) = 0 Then
            strMac = Get_MacNumber2()
        End If

        '大文字に変換
        strMac = StrConv(strMac, VbStrConv.Uppercase)

        '１６進数文字列を反転する
        flg = strMac.Length
        strPC = ""
        strBuf = ""

        ' Reverses the MAC one character at a time: for "ABC12", flg is 5 and j runs from 4 down
        ' to 0, so strPC becomes "21CBA", the same key that load shows in the user info.
        For i = 1 To flg - 1 + 1
            j = flg - i

            strBuf = strMac.Substring(j, 1)
            strPC = strPC & strBuf
        Next

        ' An empty entry returns without any message.
        If Len(txtUser.Text) = 0 Then Exit Sub

        ' A master entry, or the application-specific entry when Get_AppExeName2 matches, replaces
        ' the text with a number generated by Create_Pass from the reversed MAC, so the check
        ' below sees a freshly generated number.
        If txtUser.Text = strPassMaster Then
            txtUser.Text = Create_Pass(strPC, KaniLen, pcNumberLen)

            ' Takes the middle part: with prefix length 3, suffix length 2 and a 15-character
            ' text, Mid starts at character 4 and takes 10 characters.
            strPass = Mid(txtUser.Text, KaniLen + 1, Len(txtUser.Text) - KaniLen - pcNumberLen)

        Else
            If txtUser.Text = strPassMaster2 Then
                txtUser.Text = Create_Pass(strPC, KaniLen, pcNumberLen)

                strPass = Mid(txtUser.Text, KaniLen + 1, Len(txtUser.Text) - KaniLen - pcNumberLen)

            Else
                If Get_AppExeName2() = "Drug_Zaiko" AndAlso txtUser.Text = "<APP_PASSWORD>" Then

                    '新規開発分
                    txtUser.Text = Create_Pass(strPC, KaniLen, pcNumberLen)

                    strPass = Mid(txtUser.Text, KaniLen + 1, Len(txtUser.Text) - KaniLen - pcNumberLen)
                Else
                    ' If the text is shorter than both lengths together, Mid fails, On Error
                    ' Resume Next skips the line, and strPass keeps its empty starting value.
                    strPass = Mid(txtUser.Text, KaniLen + 1, Len(txtUser.Text) - KaniLen - pcNumberLen)
                End If
            End If
        End If


        ' Gets the uppercase, unreversed MAC; a result of 0 means the number matches.
        kani_crypto = Check_PassWord(strMac, strPass)

        'パスワード単位系
        If kani_crypto = 0 Then

            '車検パスをレジストリーに登録する
            Put_UserNumber(txtUser.Text)

            MsgBox("ご購入ありがとうございます。ライセンス番号を登録しました。", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "ライセンス登録")
            Me.Close()
        Else

            MsgBox("ライセンス番号が違います。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "ライセンス登録")

        End If

    End Sub
	
	
	Private Sub frmKaniPass_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
			
        ' Runs on every activation, so a form flagged during load closes as soon as it is shown.
        If blnUnload = True Then
            Timer1_Tick(Timer1, New System.EventArgs())
        End If
		
	End Sub
	
	Private Sub frmKaniPass_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim kani_crypto As Integer
        Dim KaniLen As Integer
        Dim pcNumberLen As Integer
        Dim i, j, flg As Integer
        Dim strUserNum, strMac, strWrite As String
        Dim strBuf As String
        Dim strTemp As String
        Dim strPass As String

        Try
            '起動日を取得する
            'レジストリに登録されている時は無効になる


            If intFreeDay = 0 Then
                intFreeDay = 60          '使用可能日数
            End If

            If Len(strPassMsg) = 0 Then
                strPassMsg = "注意!!  本製品は、フリーウェアではありません。"
            End If

            If Len(strPassMsg2) = 0 Then
                strPassMsg2 = "製品登録を行い、ライセンス番号を取得する必要があります。" & vbNewLine & " オンラインでライセンスの申請を行います。"
            End If

            'レジストリーウーザーナンバーを取得
            strUserNum = Get_UserNumber()

            'レジストリーに車検ナンバーが登録されているかチェック
            KaniLen = Len(strProductID1)
            pcNumberLen = Len(strProductID2)
            lbZan.Text = ""
            If Len(strUserNum) <> 0 Then

                ' Uses the same middle-part extraction as registration; an empty stored value
                ' leaves strPass empty.
                strPass = Mid(strUserNum, KaniLen + 1, strUserNum.Length - KaniLen - pcNumberLen)
            Else
                strPass = ""
            End If

            intUserComplet = 0
            'macアドレスを取る
            '******************
            strMac = ""

            If Len(strMac) = 0 Then
                strMac = Get_MacNumber()
            End If

            If Len(strMac) = 0 Then
                strMac = Get_MacNumber2()
            End If

            '大文字に変換
            strWrite = StrConv(strMac, VbStrConv.Uppercase)

            kani_crypto = Check_PassWord(strWrite, strPass)

            blnUnload = False

            '車検用パスが登録されている時
            If kani_crypto = 0 Then
                '登録されているので終了
                blnUnload = True

                ' Leaves before the labels, strPID and the trial days are set.
                Exit Sub
            End If

            lbComment.Text = strPassMsg

            lbMSG.Text = strPassMsg2

            '１６進数文字列を反転する
            flg = strMac.Length

            strWrite = ""

            For i = 1 To flg
                j = flg - i

                strBuf = strMac.Substring(j, 1)
                strWrite = strWrite & strBuf
            Next

            'ユーザー情報作成
            strPID = strProductID1 & StrConv(strWrite, VbStrConv.Uppercase) & strProductID2
            lbUserInfo.Text = "ユーザー情報 : " & strPID

            ' The trial starts from the creation time of the application folder.
            strTemp = System.IO.Directory.GetCreationTime(Application.StartupPath & "\")
            '今日の日に減産をする
            Dim sa As TimeSpan = Today().Subtract(Convert.ToDateTime(strTemp))

            ' The count includes today: a folder created today gives 1, so with 60 free days, 59
            ' remain.
            Dim intTemp As Integer = sa.Days + 1

            intTemp = intFreeDay - intTemp

            ' Only a negative remainder sets intUserComplet to -1; a folder created 59 days ago
            ' gives exactly 0 and leaves it at 0.
            If intTemp < 0 Then
                intTemp = 0

                '期限が過ぎている場合
                intUserComplet = -1

            End If

            If intTemp > 0 Then
                lbZan.Text = "あと" & intTemp & "日間、使用可能です。"
            Else
                lbZan.Text = intFreeDay & "日間の試用期間が過ぎました。"
            End If

            '全機能を使用できるか

            '無料使用期間が終了している時

            '試用期間中で、実行継続できるときでも
            'FALSE の時は、直ちに終了できる。
            If lngNoPassEnd = 1 And (intTemp = 0) Then
                ' With lngNoPassEnd at 1 and no days left, the form closes on activation.
                blnUnload = True
            Else
                '2010/01/03 追加----------------------------------------------------
                cmdClose.Enabled = Not (intTemp = 0)
                cmdEnd.Visible = (intTemp = 0)
            End If

        Catch ex As Exception
            ' Errors only show a message, and blnUnload keeps its current value.
            MessageBox.Show("エラー：" & ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Try

    End Sub

    ''' <summary>
    ''' Activated also calls this directly; any tick closes the form.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        Me.Close()

    End Sub

    Private Sub cmdEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnd.Click
        End
    End Sub
End Class
