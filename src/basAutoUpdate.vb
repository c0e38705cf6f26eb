Imports System.Net
Imports System.Text
Imports System.IO
Imports System.IO.Compression



''' <summary>
''' Checks a web page for a newer version string and, if the user agrees, replaces the running
''' executable with a downloaded one and restarts. Auto_Update drives the flow. Check_Update reads
''' the page at strUpdateURL and stores any differing version in strUpdate_Version for the prompt.
''' Download_Update_File then renames the current exe to .old, downloads the .exe that sits beside
''' the page, and moves the old file back if the download reports an error. strUpdateURL must be set
''' before any of these calls.
''' </summary>
Module basAutoUpdate
    Public strUpdateURL As String
    Public strUpdate_Version As String

    '自動アップデート
    Public Function Auto_Update() As Integer
        Dim lngRet As Integer
        Dim intDownloadRet As Integer
        Dim flg As Boolean

        ' lngRet becomes 1 only when an exception is caught; download errors are shown to the user
        ' inside Download_Update_File instead.
        lngRet = 0  '処理成功＝０，アップデート失敗＝１
        flg = False '更新ファイルあるの有無
        intDownloadRet = 0


        Try

            flg = Check_Update()

            If flg = True Then
                'アップデートできる
                If MessageBox.Show("最新版 " & strUpdate_Version & "に更新しますか？", _
                                  "更新確認", MessageBoxButtons.YesNo, _
                                   MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    '最新版のダウンロード
                    intDownloadRet = Download_Update_File()

                    ' The restart happens only after a clean download, so the new file at the
                    ' original exe name is the one launched.
                    If intDownloadRet = 0 Then
                        'アプリケーション再起動
                        Windows.Forms.Application.Restart()
                    End If
                End If
            Else
                'アップデートする必要がない
                MessageBox.Show("最新のバージョンです。", "更新版なし", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                lngRet = 0
            End If


        Catch ex As Exception
            lngRet = 1
        End Try

        Return lngRet
        
    End Function


    Public Function Check_Update() As Boolean
        Dim strHTML As String
        Dim intPosition As Integer
        Dim intPosition2 As Integer
        Dim strVersion As String = ""

        '現時点の実行ファイルバージョン取得
        Dim myVer As String = String.Format("Ver-{0}", My.Application.Info.Version.ToString)

        intPosition = 0
        intPosition2 = 0

        Check_Update = False

        Try
            'Ver-が入ってるURLを取得する
            Dim Client As System.Net.WebClient = New Net.WebClient
            ' Code page 932 (Shift_JIS) lets the Japanese end marker " は" decode and match.
            Client.Encoding = System.Text.Encoding.GetEncoding(932)
            strHTML = Client.DownloadString(strUpdateURL)
            Client.Dispose()

            'Ver-の文字列があるか探す
            intPosition = strHTML.IndexOf("Ver-", 0)
            If intPosition <> -1 Then
                intPosition2 = strHTML.IndexOf(" は", intPosition)
                strVersion = strHTML.Substring(intPosition, intPosition2 - intPosition)
            End If

            ' Any mismatch counts as an update, not only a higher version. An empty string means
            ' no marker was found.
            If strVersion <> "" AndAlso strVersion <> myVer Then
                Check_Update = True
                strUpdate_Version = strVersion
            Else
                Check_Update = False
            End If

        Catch ex As Exception
            Check_Update = False
            Exit Function
        End Try
    End Function


    Public Function Download_Update_File() As Integer
        Dim strAppExename As String
        Dim strAppPath As String
        Dim strExe_URL As String
        Dim strDownloadRet As String
        Dim intRet As Integer

        strAppExename = Get_AppExeName2()
        strAppPath = Get_AppPath2() & "\"
        ' The executable is expected at the page URL with ".html" swapped for ".exe".
        strExe_URL = strUpdateURL.Replace(".html", ".exe")

        strDownloadRet = ""
        intRet = 0

        Try
            '事前処理
            If File_Found(strAppPath & strAppExename & ".old") Then
                IO.File.Delete(strAppPath & strAppExename & ".old")
            End If
            IO.File.Move(strAppPath & strAppExename & ".exe", strAppPath & strAppExename & ".old")

            'ダウンロード処理
            strDownloadRet = DownLoadFile_VBOnly(strExe_URL, strAppPath & strAppExename & ".exe")

            'アップロード処理後の処理振り分け
            If strDownloadRet.Length = 0 Then
                intRet = 0
            Else
                '失敗，旧ファイルを元に戻す
                IO.File.Move(strAppPath & strAppExename & ".old", strAppPath & strAppExename & ".exe")
                MessageBox.Show(strDownloadRet, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                intRet = 1
            End If


        Catch ex As Exception
            intRet = 1
        End Try

        Return intRet

    End Function

End Module
