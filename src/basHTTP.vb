Option Strict On
Imports System
Imports System.IO.Path
Imports System.Net
Imports System.Windows.Forms
''' <summary>
''' Wraps two ways of downloading a URL to a local file, each returning the exception message on
''' failure and an empty string otherwise.
''' </summary>
Module basHTTP

    Public Function DownLoadFile(ByVal strWURL As String, _
                             ByVal strWFile As String) As String
        ' *
        ' * 機能... URL先からファイルをダウンロードする
        ' * 変数... 戻り値　成功時は　"" 失敗時は　エラーメッセージ
        ' *
        Dim webClient1 As New System.Net.WebClient()
        DownLoadFile = ""
        Try
            webClient1.DownloadFile(strWURL, strWFile)
            DownLoadFile = ""
        Catch ex As Exception
            DownLoadFile = ex.Message
        End Try
        ' Reached on both paths because the exception is caught, so the client is disposed either
        ' way.
        webClient1.Dispose()

    End Function

    Public Function DownLoadFile_VBOnly(ByVal strWURL As String, _
                             ByVal strWFile As String) As String
        ' *
        ' * 機能... URL先からファイルをダウンロードする
        ' * 変数... 戻り値　成功時は　"" 失敗時は　エラーメッセージ
        ' *          
        ' * 備考...VB拡張機能のみ
        ' *
        DownLoadFile_VBOnly = ""

        ' The My.Computer.Network call shows its own progress dialog, overwrites an existing file,
        ' and allows 600000 ms, ten minutes, for the connection. With UICancelOption.DoNothing, a
        ' cancel in that dialog raises nothing, so the function still returns an empty string.
        Try
            'download実行中にプログレスbarの表示
            My.Computer.Network.DownloadFile(strWURL, strWFile, _
                "username", "password", True, 600000, True, _
                FileIO.UICancelOption.DoNothing)
        Catch ex As Exception
            DownLoadFile_VBOnly = ex.Message
        End Try


    End Function

End Module
