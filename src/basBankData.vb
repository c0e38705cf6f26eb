Option Strict Off
Option Explicit On

Imports System.Net
Imports System.IO

''' <summary>
''' Defines fixed-length 122-byte record layouts, module-wide settings strings and the routines that
''' fill them. The routines write bank transfer files from a grid, read those files back and fetch
''' bank reference data. The Create_ routines read the strUserBank* values and
''' strNowBankHikiotoshiDay/Date, so those must be set first, for example by Get_UserKozaInfo,
''' Get_UserKozaInfo_Compact or Get_Sys_Bank.
''' </summary>
Module basBankData


    ''' <summary>
    ''' Header record. Each VBFixedArray(n) gives n+1 bytes, so the fields total
    ''' 1+2+1+10+40+4+4+15+3+15+1+7+17 = 120 bytes, plus 2 for CR LF, which matches the 122-byte
    ''' record length passed to FileOpen. The writers size every string with Substring, Space,
    ''' PadRight and ReDim Preserve so that each array has exactly its declared byte count before
    ''' FilePut.
    ''' </summary>
    Public Structure DataHed '全銀レコード形状 改造
        <VBFixedArray(0)> Public datakubun() As Byte 'データ区分
        <VBFixedArray(1)> Public syubetu() As Byte '種別
        <VBFixedArray(0)> Public codekubun() As Byte 'コード区分
        <VBFixedArray(9)> Public itakusyacode() As Byte '委託者コード
        <VBFixedArray(39)> Public itakusyaname() As Byte '委託者名
        <VBFixedArray(3)> Public Hikiotosibi() As Byte '引落し日
        <VBFixedArray(3)> Public BankCode() As Byte '取引銀行番号
        <VBFixedArray(14)> Public BankName() As Byte '取引銀行名
        <VBFixedArray(2)> Public ShitenCode() As Byte '取引支店番号
        <VBFixedArray(14)> Public ShitenName() As Byte '取引支店名
        <VBFixedArray(0)> Public YokinSyumoku() As Byte '預金種目
        <VBFixedArray(6)> Public KouzaNumber() As Byte '口座番号
        <VBFixedArray(16)> Public Dummy() As Byte
        <VBFixedArray(1)> Public Crlf() As Byte
    End Structure

    ''' <summary>
    ''' Detail record, one per grid row: 1+4+15+3+15+4+1+7+30+10+1+20+1+8 = 120 bytes plus CR LF =
    ''' 122. The readers copy these fields, in declaration order, into grid cells 0 to 13.
    ''' </summary>
    Public Structure DataDetail '全銀レコード形状 改造
        <VBFixedArray(0)> Public datakubun() As Byte 'データ区分
        <VBFixedArray(3)> Public BankCode() As Byte '銀行コード
        <VBFixedArray(14)> Public BankName() As Byte '銀行名
        <VBFixedArray(2)> Public ShitenCode() As Byte '支店番号
        <VBFixedArray(14)> Public ShitenName() As Byte '支店名
        <VBFixedArray(3)> Public Dummy() As Byte '予備
        <VBFixedArray(0)> Public YokinSyumoku() As Byte '預金種目
        <VBFixedArray(6)> Public KouzaNumber() As Byte '口座番号
        <VBFixedArray(29)> Public YokinName() As Byte '預金者名
        <VBFixedArray(9)> Public Kingaku() As Byte '引落し金額
        <VBFixedArray(0)> Public Shinki() As Byte '新規コード
        <VBFixedArray(19)> Public KokyakuNumber() As Byte '顧客番号
        <VBFixedArray(0)> Public Result() As Byte '振替結果
        <VBFixedArray(7)> Public Dummy2() As Byte '予備
        <VBFixedArray(1)> Public Crlf() As Byte
    End Structure

    ''' <summary>
    ''' Trailer record with type byte "8": 1+6+12+6+12+6+12+65 = 120 bytes plus CR LF. Counts are
    ''' written as 6-digit and amounts as 12-digit zero-filled strings. The grid readers stop when
    ''' they reach this record.
    ''' </summary>
    Public Structure DataTrailer '全銀レコード形状 改造
        <VBFixedArray(0)> Public datakubun() As Byte 'データ区分
        <VBFixedArray(5)> Public GTCount() As Byte 'GTレコード数
        <VBFixedArray(11)> Public GTKingaku() As Byte 'GT合計金額
        <VBFixedArray(5)> Public FurikaeCount() As Byte '振替済レコード数
        <VBFixedArray(11)> Public FurikaeKingaku() As Byte '振替済金額
        <VBFixedArray(5)> Public FunouCount() As Byte '振替不能レコード数
        <VBFixedArray(11)> Public FunouKingaku() As Byte '振替不能金額
        <VBFixedArray(64)> Public Dummy() As Byte
        <VBFixedArray(1)> Public Crlf() As Byte
    End Structure

    ''' <summary>
    ''' End record with type byte "9": 1 byte, 119 spaces and CR LF, again 122 bytes.
    ''' </summary>
    Public Structure DataEnd '全銀レコード形状 改造
        <VBFixedArray(0)> Public datakubun() As Byte 'データ区分
        <VBFixedArray(118)> Public Dummy() As Byte
        <VBFixedArray(1)> Public Crlf() As Byte
    End Structure

    ''' <summary>
    ''' Page that Check_Update_BankData downloads and searches for the published data version text.
    ''' </summary>
    Public strBankURL As String = "http://www.bankdata-update.example/update/bank/index.html"
    ''' <summary>
    ''' File that Download_BankData saves as bank.new and then renames to bank.dat.
    ''' </summary>
    Public strBankURLData As String = "http://www.bankdata-update.example/update/bank/bank.dat"

    ''' <summary>
    ''' Shared Shift-JIS encoder used for every field conversion into and out of the record
    ''' structures. Byte counts, not character counts, decide whether a value fits, so a full-width
    ''' character uses two of a field's bytes.
    ''' </summary>
    Private sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift-JIS")

    Public strNowBankCode As String
    Public strNowBankCode2 As String
    Public strNowBankName As String
    Public strNowBankName2 As String

    ''' <summary>
    ''' Entrustor and account settings. They are filled by Get_UserKozaInfo,
    ''' Get_UserKozaInfo_Compact or Get_Sys_Bank, saved by Put_Sys_Bank, and read by the header code
    ''' of every Create_ZenginFD variant.
    ''' </summary>
    Public strUserBankItakuNumber As String
    Public strUserBankItakuName As String
    Public strUserBankCode As String
    Public strUserBankName As String
    Public strUserBankShitenCode As String
    Public strUserBankShitenName As String
    Public strUserBankKozaSyubetu As String
    Public strUserBankKozaNumber As String
    Public strUserBankFileName As String
    Public strUserBankDataSet As String
    Public strUserBankSyubetuCodde As String
    Public strUserBankSaveForder As String

    ''' <summary>
    ''' Only its first four characters are written into the header's date field.
    ''' </summary>
    Public strNowBankHikiotoshiDay As String
    ''' <summary>
    ''' Create_ZenginFD2 compares its first seven characters with each row's date cell, so it needs
    ''' at least seven characters when that method runs.
    ''' </summary>
    Public strNowBankHikiotoshiDate As String

    Public strResultKensuuGT As String
    Public strResultKingakuGT As String
    Public strResultKensuuOK As String
    Public strResultKingakuOK As String
    Public strResultKensuuNG As String
    Public strResultKingakuNG As String
    Public strResultFurikaeDay As String

    'フロッピーデータ受信時
    Public strZenginHeadDatakubun As String
    Public strZenginHeadSyubetu As String
    Public strZenginHeadCodeKubun As String
    Public strZenginHeadItakuCode As String
    Public strZenginHeadItakuName As String
    Public strZenginHeadHikiotoshi As String
    Public strZenginHeadBankCode As String
    Public strZenginHeadBankName As String
    Public strZenginHeadShitenCode As String
    Public strZenginHeadShitenname As String
    Public strZenginHeadYokinSyumoku As String
    Public strZenginHeadYokinNumber As String
    Public strZenginHeadDummy As String

    ''' <summary>
    ''' The string is parsed with CDate outside any Try, so text that is not a date raises an
    ''' exception in the caller. Under the default first-day setting, Weekday returns 1 for Sunday
    ''' and 7 for Saturday, which are the cases Case 1, 7 picks out.
    ''' </summary>
    Public Function Calc_Eigyobi(ByVal strWDate As String) As String
        Dim strBuff As String = ""
        Dim i As Integer
        Select Case Weekday(CDate(strWDate))
            Case 1, 7
                i = 1
            Case Else
                i = 0
        End Select
        If i = 0 Then
        Else
        End If
        Return strBuff
    End Function

    ''' <summary>
    ''' Downloads the page at strBankURL and returns the text from the first "提供版" up to, but not
    ''' including, the next " は". For example, a page holding "提供版ABC は" yields "提供版ABC". Returns ""
    ''' when the marker is absent or on any error.
    ''' </summary>
    Public Function Check_Update_BankData() As String
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim strBuff As String = ""

        Try
            Dim strHTML As String

            Dim wc As New System.Net.WebClient
            ' Code page 932 is Shift-JIS, so the page decodes correctly and the Japanese markers
            ' searched for below can match.
            wc.Encoding = System.Text.Encoding.GetEncoding(932)

            'HTMLを取得
            strHTML = wc.DownloadString(strBankURL)

            wc.Dispose()

            i = strHTML.IndexOf("提供版", 0)
            If i = -1 Then
            Else
                ' When no " は" follows the marker, j is -1, Substring receives a negative length
                ' and throws, and the Catch turns that into "".
                j = strHTML.IndexOf(" は", i)
                strBuff = strHTML.Substring(i, j - i)
            End If
        Catch ex As Exception
            ' Every failure, including a network error, collapses to the empty string, the same
            ' result as a page without the marker.
            strBuff = ""
        End Try

        Return strBuff
    End Function

    ''' <summary>
    ''' Replaces each half-width small kana with its full-size half-width form, so "ｷｬｯｼｭ" becomes
    ''' "ｷﾔﾂｼﾕ"; other characters pass through unchanged. A Nothing input makes the first Replace
    ''' throw, and the empty Catch then returns Nothing.
    ''' </summary>
    Public Function Convert_KomojiKana(ByVal strWData As String) As String
        Dim strBuff As String = ""
        Try
            strBuff = strWData
            strBuff = strBuff.Replace("ｧ", "ｱ")
            strBuff = strBuff.Replace("ｨ", "ｲ")
            strBuff = strBuff.Replace("ｩ", "ｳ")
            strBuff = strBuff.Replace("ｪ", "ｴ")
            strBuff = strBuff.Replace("ｫ", "ｵ")
            ' No replacement output is also a replacement input (ｯ maps to ﾂ, not to a vowel), so
            ' the order of these calls does not change the result.
            strBuff = strBuff.Replace("ｯ", "ﾂ")
            strBuff = strBuff.Replace("ｬ", "ﾔ")
            strBuff = strBuff.Replace("ｭ", "ﾕ")
            strBuff = strBuff.Replace("ｮ", "ﾖ")
        Catch ex As Exception

        End Try
        Return strBuff
    End Function

    '※基本ルール
    'ファイル名は半角アルファベット大文字及び数字のみを使用します。
    '　ファイル名の長さは８バイト以内とします（任意）。

    'ファイルの構成
    'ZENGIN形式のファイルの構成は次の通りです。
    'なお、内容は次のとおりとします。
    '※1 「ヘッダーレコード」のデータ区分
    '※2 「データレコード」のデータ区分は、データレコードを作成する都度インクリメントしてください
    '※3 「トレーラーレコード」のデータ区分


    'レコードの構成条件
    '１レコード１２０バイト
    '使用文字区分 半角（英数カナ）
    '※英小文字が使用できる場合には、コード変換時に英大文字に置き換えてください。
    '数字項目の整形手法
    '右詰め、左ゼロとします。
    '文字項目の整形手法
    '左詰め、右スペースとします。予備項目も同様とします。

    '改行コード(CR+LF)として16進表示文字(0D0A)を末尾に付加し、１レコード１２２バイト


    Public Function Create_ZenginFD(ByVal objDgv As DataGridView, _
                                    ByVal intwCol1 As Integer, _
                                    ByVal intwCol2 As Integer, _
                                    ByVal intwCol3 As Integer, _
                                    ByVal intwCol4 As Integer, _
                                    ByVal intwCol5 As Integer, _
                                    ByVal intwCol6 As Integer, _
                                    ByVal intwCol7 As Integer, _
                                    ByVal intwCol8 As Integer, _
                                    ByVal strwFName As String) As Integer

        ' Writes the grid as a random-access file of 122-byte records: the header at record 1, one
        ' detail per grid row from record 2, then the trailer and the end record. With three rows,
        ' the details go to records 2 to 4, the trailer to 5 and the end record to 6. Columns
        ' intwCol1 to intwCol7 give customer number, bank, branch, deposit type, account, name and
        ' amount, and intwCol8 adds an optional second amount. Returns 0 on success, or -1 after a
        ' message box on any exception.
        Dim dtlRec As DataDetail
        Dim edRec As DataEnd
        Dim trlRec As DataTrailer
        Dim RecLen As Integer
        Dim FF As Integer
        Dim l_Rec As DataHed
        Dim l_Ret As Integer

        ' lngKensu counts the details for the trailer and lngEGT totals their amounts. Both are
        ' Integer, so a total above 2,147,483,647 raises an overflow exception and the write ends
        ' in the Catch.
        Dim lngKensu As Integer = 0
        Dim lngKingaku As Integer
        Dim lngEGT As Integer = 0

        Dim intSuu As Integer
        Dim strWBank_Code As String
        Dim strWBank_Name As String = Space(15)
        Dim strWShiten_Code As String
        Dim strWShiten_Name As String = Space(15)
        Dim strWYokin_Code As String
        Dim strWKouza_Num As String
        Dim strWKokyaku_Number As String = ""
        Dim strWKingaku As String
        Dim strwShinki As String = "0"
        Dim strWTrailerName As String = Space(8)

        Dim lngKensuTRL As Integer
        Dim lngKautuTRL As Integer = 0
        Dim strWYokinName As String = ""

        lngKensuTRL = 0

        ' FreeFile picks an unused file number, which FilePut below and FileClose after the Try
        ' both use.
        FF = FreeFile()

        l_Ret = -1

        Try
            Cursor.Current = Cursors.WaitCursor

            ' 120 data bytes plus CR LF. Each of the four structures totals exactly this length,
            ' so every record occupies one 122-byte slot.
            RecLen = 122

            Call FileOpen(FF, strwFName, OpenMode.Random, , , RecLen)

            ' Header fields come from the module settings. Each Substring needs its source to have
            ' at least that many characters (2, 10, 4, 4, 3, 1 and 7); a shorter or Nothing value
            ' throws, and the whole write ends in the Catch.
            With l_Rec
                .datakubun = sjis.GetBytes("1")
                .syubetu = sjis.GetBytes(strUserBankSyubetuCodde.Substring(0, 2))
                .codekubun = sjis.GetBytes("0")
                .itakusyacode = sjis.GetBytes(strUserBankItakuNumber.Substring(0, 10))
                ' PadRight(40) counts characters, but a full-width Shift-JIS character takes two
                ' bytes, so ReDim Preserve cuts the array back to 40 bytes. For example, 38
                ' half-width plus 2 full-width characters give 42 bytes, trimmed to 40, while a
                ' 10-character half-width name is padded out to 40.
                .itakusyaname = sjis.GetBytes(strUserBankItakuName.PadRight(40))
                ReDim Preserve .itakusyaname(39)
                .Hikiotosibi = sjis.GetBytes(strNowBankHikiotoshiDay.Substring(0, 4))
                .BankCode = sjis.GetBytes(strUserBankCode.Substring(0, 4))
                .BankName = sjis.GetBytes(Space(15))
                .ShitenCode = sjis.GetBytes(strUserBankShitenCode.Substring(0, 3))
                .ShitenName = sjis.GetBytes(Space(15))
                .YokinSyumoku = sjis.GetBytes(strUserBankKozaSyubetu.Substring(0, 1))
                .KouzaNumber = sjis.GetBytes(strUserBankKozaNumber.Substring(0, 7))
                .Dummy = sjis.GetBytes(Space(17))
                .Crlf = sjis.GetBytes(vbCrLf)
            End With

            ' Random-file record numbers start at 1, so the header becomes record 1.
            lngKensuTRL = lngKensuTRL + 1

            'A=120+2 　'１２２文字づつ書く
            '１行目 ﾍｯﾀﾞｰ ※1
            '２行目以降 ※2
            '最終行 ｴﾝﾄﾞ ※3

            Call FilePut(FF, l_Rec, lngKensuTRL)

            'add 2016/01/07
            lngKensuTRL = lngKensuTRL + 1

            ' Rows.Count - 1 is the last row index. An empty grid skips the loop and still writes
            ' a header, a trailer with zero counts and an end record.
            intSuu = objDgv.Rows.Count - 1
            For Row As Integer = 0 To intSuu

                Select Case lngKensuTRL
                    Case 25, 26
                        lngKensuTRL = lngKensuTRL
                End Select

                lngKingaku = 0
                ' With Option Strict Off, cell values convert implicitly. A cell holding Nothing
                ' gives a Nothing string, so the Substring calls below throw for it; a non-numeric
                ' amount cell throws during conversion.
                strWKokyaku_Number = objDgv.Rows(Row).Cells(intwCol1).Value
                strWBank_Code = objDgv.Rows(Row).Cells(intwCol2).Value
                strWShiten_Code = objDgv.Rows(Row).Cells(intwCol3).Value
                strWYokin_Code = objDgv.Rows(Row).Cells(intwCol4).Value
                strWKouza_Num = objDgv.Rows(Row).Cells(intwCol5).Value
                strWYokinName = objDgv.Rows(Row).Cells(intwCol6).Value
                lngKingaku = objDgv.Rows(Row).Cells(intwCol7).Value
                ' A negative intwCol8 means there is no second amount column. Otherwise that cell
                ' is added, so 3000 and 500 give 3500.
                If intwCol8 >= 0 Then
                    lngKingaku = lngKingaku + objDgv.Rows(Row).Cells(intwCol8).Value
                End If

                ' Formats the amount as ten digits, right-aligned and zero-filled, so 3500 becomes
                ' "0000003500".
                strWKingaku = lngKingaku.ToString("0000000000")
                strwShinki = "0"

                lngKensu = lngKensu + 1

                lngEGT = lngEGT + lngKingaku

                'FilePutは書き込みに使います
                'FileGetは読み込みです

                With dtlRec
                    ' Type byte "2" marks a detail record. The grid readers load every record
                    ' before the first "8" as a detail.
                    .datakubun = sjis.GetBytes("2")
                    ' The bank code needs at least four characters, the branch code three and the
                    ' account number seven; only those leading characters are written.
                    .BankCode = sjis.GetBytes(strWBank_Code.Substring(0, 4))
                    .BankName = sjis.GetBytes(Space(15))
                    .ShitenCode = sjis.GetBytes(strWShiten_Code.Substring(0, 3))
                    .ShitenName = sjis.GetBytes(Space(15))
                    ' The bank name, branch name and 4-byte reserve field are always written as
                    ' spaces, whatever the grid holds.
                    .Dummy = sjis.GetBytes(Space(4))
                    ' Writes deposit type "1" for the text "普通" or "1"; any other value, including
                    ' an empty one, becomes "2".
                    If strWYokin_Code = "普通" OrElse _
                            strWYokin_Code = "1" Then
                        .YokinSyumoku = sjis.GetBytes("1")
                    Else
                        .YokinSyumoku = sjis.GetBytes("2")
                    End If
                    .KouzaNumber = sjis.GetBytes(strWKouza_Num.Substring(0, 7))
                    ' Same byte trimming as the header name: pad to 30 characters, then cut to 30
                    ' bytes.
                    .YokinName = sjis.GetBytes(strWYokinName.PadRight(30))
                    ReDim Preserve .YokinName(29)
                    .Kingaku = sjis.GetBytes(strWKingaku.Substring(0, 10))
                    ' An empty customer number puts "1" in the one-byte code; any non-empty number
                    ' puts "0".
                    If strWKokyaku_Number.Length = 0 Then
                        .Shinki = sjis.GetBytes("1")
                    Else
                        .Shinki = sjis.GetBytes("0")
                    End If
                    ' PadLeft right-aligns the customer number in 20 positions with leading
                    ' spaces, so "123" becomes 17 spaces followed by "123".
                    .KokyakuNumber = sjis.GetBytes(strWKokyaku_Number.PadLeft(20))
                    .Result = sjis.GetBytes("0")
                    .Dummy2 = sjis.GetBytes(Space(8))
                    .Crlf = sjis.GetBytes(vbCrLf)
                End With

                ' lngKensuTRL is the next free record number and is advanced after each write, so
                ' the details stay contiguous.
                Call FilePut(FF, dtlRec, lngKensuTRL)

                lngKensuTRL = lngKensuTRL + 1
                ' DoEvents lets the window repaint while many rows are written.
                System.Windows.Forms.Application.DoEvents()
            Next Row

            ' strWYokinName doubles as the label in the error box. During the loop it holds the
            ' current row's name; from here on it names the record kind. A failure while building
            ' the header shows an empty label.
            strWYokinName = "トレーラレコード"

            With trlRec
                .datakubun = sjis.GetBytes("8")
                ' GTCount and GTKingaku hold the detail count and the amount total as 6 and 12
                ' digits. For example, 3 rows totalling 12000 give "000003" and "000000012000".
                .GTCount = sjis.GetBytes(lngKensu.ToString("000000"))
                .GTKingaku = sjis.GetBytes(lngEGT.ToString("000000000000"))
                ' lngKautuTRL stays 0 throughout this method, so the transferred and failed count
                ' and amount fields are all zero digits.
                .FurikaeCount = sjis.GetBytes(lngKautuTRL.ToString("000000"))
                .FurikaeKingaku = sjis.GetBytes(lngKautuTRL.ToString("000000000000"))
                .FunouCount = sjis.GetBytes(lngKautuTRL.ToString("000000"))
                .FunouKingaku = sjis.GetBytes(lngKautuTRL.ToString("000000000000"))
                ' 65 spaces fill the trailer out to 120 bytes.
                .Dummy = sjis.GetBytes(Space(65))
                .Crlf = sjis.GetBytes(vbCrLf)
            End With

            Call FilePut(FF, trlRec, lngKensuTRL)
            lngKensuTRL = lngKensuTRL + 1

            strWYokinName = "エンドデータ"

            With edRec
                ' Type byte "9" followed by 119 spaces forms the last record.
                .datakubun = sjis.GetBytes("9")
                .Dummy = sjis.GetBytes(Space(119))
                .Crlf = sjis.GetBytes(vbCrLf)
            End With

            Call FilePut(FF, edRec, lngKensuTRL)

            l_Ret = 0

        Catch ex As Exception

            ' Any exception ends here, whether from a short string, a bad cell, an overflow or
            ' file I/O. Records already written stay in the file.
            MessageBox.Show(strWYokinName & " 処理中 " & ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            l_Ret = -1
        End Try

        ' Runs after both success and failure, releasing the file number that FreeFile handed out.
        FileClose(FF)

        Cursor.Current = Cursors.Default

        Return l_Ret

    End Function


    ''' <summary>
    ''' Same file layout and error handling as Create_ZenginFD, with one more column. intwCol9 holds
    ''' a date per row, and each detail's one-byte code is "1" when that date shares its first seven
    ''' characters with strNowBankHikiotoshiDate, otherwise "0". The customer number no longer
    ''' affects this code.
    ''' </summary>
    Public Function Create_ZenginFD2(ByVal objDgv As DataGridView, _
                                ByVal intwCol1 As Integer, _
                                ByVal intwCol2 As Integer, _
                                ByVal intwCol3 As Integer, _
                                ByVal intwCol4 As Integer, _
                                ByVal intwCol5 As Integer, _
                                ByVal intwCol6 As Integer, _
                                ByVal intwCol7 As Integer, _
                                ByVal intwCol8 As Integer, _
                                ByVal intwCol9 As Integer, _
                                ByVal strwFName As String) As Integer

        Dim dtlRec As DataDetail
        Dim edRec As DataEnd
        Dim trlRec As DataTrailer
        Dim RecLen As Integer
        Dim FF As Integer
        Dim l_Rec As DataHed
        Dim l_Ret As Integer

        Dim lngKensu As Integer = 0
        Dim lngKingaku As Integer
        Dim lngEGT As Integer = 0

        Dim intSuu As Integer
        Dim strWBank_Code As String
        Dim strWBank_Name As String = Space(15)
        Dim strWShiten_Code As String
        Dim strWShiten_Name As String = Space(15)
        Dim strWYokin_Code As String
        Dim strWKouza_Num As String
        Dim strWKokyaku_Number As String = ""
        Dim strWKingaku As String
        Dim strwShinki As String = "0"
        Dim strWTrailerName As String = Space(8)
        Dim strDgvHikiotoshibi As String = ""
        Dim lngKensuTRL As Integer
        Dim lngKautuTRL As Integer = 0
        Dim strWYokinName As String = ""

        lngKensuTRL = 0

        FF = FreeFile()

        l_Ret = -1

        Try
            Cursor.Current = Cursors.WaitCursor

            RecLen = 122

            Call FileOpen(FF, strwFName, OpenMode.Random, , , RecLen)

            With l_Rec
                .datakubun = sjis.GetBytes("1")
                .syubetu = sjis.GetBytes(strUserBankSyubetuCodde.Substring(0, 2))
                .codekubun = sjis.GetBytes("0")
                .itakusyacode = sjis.GetBytes(strUserBankItakuNumber.Substring(0, 10))
                .itakusyaname = sjis.GetBytes(strUserBankItakuName.PadRight(40))
                ReDim Preserve .itakusyaname(39)
                .Hikiotosibi = sjis.GetBytes(strNowBankHikiotoshiDay.Substring(0, 4))
                .BankCode = sjis.GetBytes(strUserBankCode.Substring(0, 4))
                .BankName = sjis.GetBytes(Space(15))
                .ShitenCode = sjis.GetBytes(strUserBankShitenCode.Substring(0, 3))
                .ShitenName = sjis.GetBytes(Space(15))
                .YokinSyumoku = sjis.GetBytes(strUserBankKozaSyubetu.Substring(0, 1))
                .KouzaNumber = sjis.GetBytes(strUserBankKozaNumber.Substring(0, 7))
                .Dummy = sjis.GetBytes(Space(17))
                .Crlf = sjis.GetBytes(vbCrLf)
            End With

            lngKensuTRL = lngKensuTRL + 1

            'A=120+2 　'１２２文字づつ書く
            '１行目 ﾍｯﾀﾞｰ ※1
            '２行目以降 ※2
            '最終行 ｴﾝﾄﾞ ※3

            Call FilePut(FF, l_Rec, lngKensuTRL)

            'add 2016/01/07
            lngKensuTRL = lngKensuTRL + 1

            intSuu = objDgv.Rows.Count - 1

            For Row As Integer = 0 To intSuu

                Select Case lngKensuTRL
                    Case 25, 26
                        lngKensuTRL = lngKensuTRL
                End Select

                lngKingaku = 0
                strWKokyaku_Number = objDgv.Rows(Row).Cells(intwCol1).Value
                strWBank_Code = objDgv.Rows(Row).Cells(intwCol2).Value
                strWShiten_Code = objDgv.Rows(Row).Cells(intwCol3).Value
                strWYokin_Code = objDgv.Rows(Row).Cells(intwCol4).Value
                strWKouza_Num = objDgv.Rows(Row).Cells(intwCol5).Value
                strWYokinName = objDgv.Rows(Row).Cells(intwCol6).Value
                lngKingaku = objDgv.Rows(Row).Cells(intwCol7).Value
                If intwCol8 >= 0 Then
                    lngKingaku = lngKingaku + objDgv.Rows(Row).Cells(intwCol8).Value
                End If
                ' This cell is read for every row. The Substring(0, 7) comparison below throws if
                ' this cell or strNowBankHikiotoshiDate has fewer than seven characters, which
                ' ends the write through the Catch.
                strDgvHikiotoshibi = objDgv.Rows(Row).Cells(intwCol9).Value

                strWKingaku = lngKingaku.ToString("0000000000")
                strwShinki = "0"

                lngKensu = lngKensu + 1

                lngEGT = lngEGT + lngKingaku

                'FilePutは書き込みに使います
                'FileGetは読み込みです

                With dtlRec
                    .datakubun = sjis.GetBytes("2")
                    .BankCode = sjis.GetBytes(strWBank_Code.Substring(0, 4))
                    .BankName = sjis.GetBytes(Space(15))
                    .ShitenCode = sjis.GetBytes(strWShiten_Code.Substring(0, 3))
                    .ShitenName = sjis.GetBytes(Space(15))
                    .Dummy = sjis.GetBytes(Space(4))
                    If strWYokin_Code = "普通" OrElse _
                            strWYokin_Code = "1" Then
                        .YokinSyumoku = sjis.GetBytes("1")
                    Else
                        .YokinSyumoku = sjis.GetBytes("2")
                    End If
                    .KouzaNumber = sjis.GetBytes(strWKouza_Num.Substring(0, 7))
                    .YokinName = sjis.GetBytes(strWYokinName.PadRight(30))
                    ReDim Preserve .YokinName(29)
                    .Kingaku = sjis.GetBytes(strWKingaku.Substring(0, 10))
                    ' Only the first seven characters are compared, so values that differ after
                    ' that point still give "1".
                    If strNowBankHikiotoshiDate.Substring(0, 7) = strDgvHikiotoshibi.Substring(0, 7) Then
                        .Shinki = sjis.GetBytes("1")
                    Else
                        .Shinki = sjis.GetBytes("0")
                    End If
                    .KokyakuNumber = sjis.GetBytes(strWKokyaku_Number.PadLeft(20))
                    .Result = sjis.GetBytes("0")
                    .Dummy2 = sjis.GetBytes(Space(8))
                    .Crlf = sjis.GetBytes(vbCrLf)
                End With

                Call FilePut(FF, dtlRec, lngKensuTRL)

                lngKensuTRL = lngKensuTRL + 1
                System.Windows.Forms.Application.DoEvents()
            Next Row

            strWYokinName = "トレーラレコード"

            With trlRec
                .datakubun = sjis.GetBytes("8")
                .GTCount = sjis.GetBytes(lngKensu.ToString("000000"))
                .GTKingaku = sjis.GetBytes(lngEGT.ToString("000000000000"))
                .FurikaeCount = sjis.GetBytes(lngKautuTRL.ToString("000000"))
                .FurikaeKingaku = sjis.GetBytes(lngKautuTRL.ToString("000000000000"))
                .FunouCount = sjis.GetBytes(lngKautuTRL.ToString("000000"))
                .FunouKingaku = sjis.GetBytes(lngKautuTRL.ToString("000000000000"))
                .Dummy = sjis.GetBytes(Space(65))
                .Crlf = sjis.GetBytes(vbCrLf)
            End With

            Call FilePut(FF, trlRec, lngKensuTRL)
            lngKensuTRL = lngKensuTRL + 1

            strWYokinName = "エンドデータ"

            With edRec
                .datakubun = sjis.GetBytes("9")
                .Dummy = sjis.GetBytes(Space(119))
                .Crlf = sjis.GetBytes(vbCrLf)
            End With

            Call FilePut(FF, edRec, lngKensuTRL)

            l_Ret = 0

        Catch ex As Exception

            MessageBox.Show(strWYokinName & " 処理中 " & ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            l_Ret = -1
        End Try

        FileClose(FF)

        Cursor.Current = Cursors.Default

        Return l_Ret

    End Function

    ''' <summary>
    ''' Same file layout and error handling as Create_ZenginFD, but each detail's one-byte code
    ''' follows the intwCol9 cell. A value that converts to the string "1" (the text "1" or a
    ''' numeric 1) gives "1"; anything else, such as "01", empty or Nothing, gives "0".
    ''' </summary>
    Public Function Create_ZenginFD_Gassan(ByVal objDgv As DataGridView, _
                                ByVal intwCol1 As Integer, _
                                ByVal intwCol2 As Integer, _
                                ByVal intwCol3 As Integer, _
                                ByVal intwCol4 As Integer, _
                                ByVal intwCol5 As Integer, _
                                ByVal intwCol6 As Integer, _
                                ByVal intwCol7 As Integer, _
                                ByVal intwCol8 As Integer, _
                                ByVal intwCol9 As Integer, _
                                ByVal strwFName As String) As Integer

        Dim dtlRec As DataDetail
        Dim edRec As DataEnd
        Dim trlRec As DataTrailer
        Dim RecLen As Integer
        Dim FF As Integer
        Dim l_Rec As DataHed
        Dim l_Ret As Integer

        Dim lngKensu As Integer = 0
        Dim lngKingaku As Integer
        Dim lngEGT As Integer = 0

        Dim intSuu As Integer
        Dim strWBank_Code As String
        Dim strWBank_Name As String = Space(15)
        Dim strWShiten_Code As String
        Dim strWShiten_Name As String = Space(15)
        Dim strWYokin_Code As String
        Dim strWKouza_Num As String
        Dim strWKokyaku_Number As String = ""
        Dim strWKingaku As String
        Dim strwShinki As String = "0"
        Dim strWTrailerName As String = Space(8)
        Dim strNyukinbi As String
        Dim lngKensuTRL As Integer
        Dim lngKautuTRL As Integer = 0
        Dim strWYokinName As String = ""

        lngKensuTRL = 0

        FF = FreeFile()

        l_Ret = -1

        Try
            Cursor.Current = Cursors.WaitCursor

            RecLen = 122

            Call FileOpen(FF, strwFName, OpenMode.Random, , , RecLen)

            With l_Rec
                .datakubun = sjis.GetBytes("1")
                .syubetu = sjis.GetBytes(strUserBankSyubetuCodde.Substring(0, 2))
                .codekubun = sjis.GetBytes("0")
                .itakusyacode = sjis.GetBytes(strUserBankItakuNumber.Substring(0, 10))
                .itakusyaname = sjis.GetBytes(strUserBankItakuName.PadRight(40))
                ReDim Preserve .itakusyaname(39)
                .Hikiotosibi = sjis.GetBytes(strNowBankHikiotoshiDay.Substring(0, 4))
                .BankCode = sjis.GetBytes(strUserBankCode.Substring(0, 4))
                .BankName = sjis.GetBytes(Space(15))
                .ShitenCode = sjis.GetBytes(strUserBankShitenCode.Substring(0, 3))
                .ShitenName = sjis.GetBytes(Space(15))
                .YokinSyumoku = sjis.GetBytes(strUserBankKozaSyubetu.Substring(0, 1))
                .KouzaNumber = sjis.GetBytes(strUserBankKozaNumber.Substring(0, 7))
                .Dummy = sjis.GetBytes(Space(17))
                .Crlf = sjis.GetBytes(vbCrLf)
            End With

            lngKensuTRL = lngKensuTRL + 1

            'A=120+2 　'１２２文字づつ書く
            '１行目 ﾍｯﾀﾞｰ ※1
            '２行目以降 ※2
            '最終行 ｴﾝﾄﾞ ※3

            Call FilePut(FF, l_Rec, lngKensuTRL)

            'add 2016/01/07
            lngKensuTRL = lngKensuTRL + 1

            intSuu = objDgv.Rows.Count - 1
            For Row As Integer = 0 To intSuu

                Select Case lngKensuTRL
                    Case 25, 26
                        lngKensuTRL = lngKensuTRL
                End Select

                lngKingaku = 0
                strWKokyaku_Number = objDgv.Rows(Row).Cells(intwCol1).Value
                strWBank_Code = objDgv.Rows(Row).Cells(intwCol2).Value
                strWShiten_Code = objDgv.Rows(Row).Cells(intwCol3).Value
                strWYokin_Code = objDgv.Rows(Row).Cells(intwCol4).Value
                strWKouza_Num = objDgv.Rows(Row).Cells(intwCol5).Value
                strWYokinName = objDgv.Rows(Row).Cells(intwCol6).Value
                lngKingaku = objDgv.Rows(Row).Cells(intwCol7).Value
                If intwCol8 >= 0 Then
                    lngKingaku = lngKingaku + objDgv.Rows(Row).Cells(intwCol8).Value
                End If
                ' Implicit conversion to String happens here, so the comparison below is a plain
                ' string comparison.
                strNyukinbi = objDgv.Rows(Row).Cells(intwCol9).Value

                strWKingaku = lngKingaku.ToString("0000000000")

                lngKensu = lngKensu + 1

                lngEGT = lngEGT + lngKingaku

                'FilePutは書き込みに使います
                'FileGetは読み込みです

                With dtlRec
                    .datakubun = sjis.GetBytes("2")
                    .BankCode = sjis.GetBytes(strWBank_Code.Substring(0, 4))
                    .BankName = sjis.GetBytes(Space(15))
                    .ShitenCode = sjis.GetBytes(strWShiten_Code.Substring(0, 3))
                    .ShitenName = sjis.GetBytes(Space(15))
                    .Dummy = sjis.GetBytes(Space(4))
                    If strWYokin_Code = "普通" OrElse _
                            strWYokin_Code = "1" Then
                        .YokinSyumoku = sjis.GetBytes("1")
                    Else
                        .YokinSyumoku = sjis.GetBytes("2")
                    End If
                    .KouzaNumber = sjis.GetBytes(strWKouza_Num.Substring(0, 7))
                    .YokinName = sjis.GetBytes(strWYokinName.PadRight(30))
                    ReDim Preserve .YokinName(29)
                    .Kingaku = sjis.GetBytes(strWKingaku.Substring(0, 10))
                    If strNyukinbi = "1" Then
                        .Shinki = sjis.GetBytes("1")
                    Else
                        .Shinki = sjis.GetBytes("0")
                    End If
                    .KokyakuNumber = sjis.GetBytes(strWKokyaku_Number.PadLeft(20))
                    .Result = sjis.GetBytes("0")
                    .Dummy2 = sjis.GetBytes(Space(8))
                    .Crlf = sjis.GetBytes(vbCrLf)
                End With

                Call FilePut(FF, dtlRec, lngKensuTRL)

                lngKensuTRL = lngKensuTRL + 1
                System.Windows.Forms.Application.DoEvents()
            Next Row

            strWYokinName = "トレーラレコード"

            With trlRec
                .datakubun = sjis.GetBytes("8")
                .GTCount = sjis.GetBytes(lngKensu.ToString("000000"))
                .GTKingaku = sjis.GetBytes(lngEGT.ToString("000000000000"))
                .FurikaeCount = sjis.GetBytes(lngKautuTRL.ToString("000000"))
                .FurikaeKingaku = sjis.GetBytes(lngKautuTRL.ToString("000000000000"))
                .FunouCount = sjis.GetBytes(lngKautuTRL.ToString("000000"))
                .FunouKingaku = sjis.GetBytes(lngKautuTRL.ToString("000000000000"))
                .Dummy = sjis.GetBytes(Space(65))
                .Crlf = sjis.GetBytes(vbCrLf)
            End With

            Call FilePut(FF, trlRec, lngKensuTRL)
            lngKensuTRL = lngKensuTRL + 1

            strWYokinName = "エンドデータ"

            With edRec
                .datakubun = sjis.GetBytes("9")
                .Dummy = sjis.GetBytes(Space(119))
                .Crlf = sjis.GetBytes(vbCrLf)
            End With

            Call FilePut(FF, edRec, lngKensuTRL)

            l_Ret = 0

        Catch ex As Exception

            MessageBox.Show(strWYokinName & " 処理中 " & ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            l_Ret = -1
        End Try

        FileClose(FF)

        Cursor.Current = Cursors.Default

        Return l_Ret

    End Function

    ''' <summary>
    ''' Saves strBankURLData as bank.new in the application folder. An empty return from
    ''' DownLoadFile_VBOnly is taken as success: the old bank.dat is replaced, a completion box is
    ''' shown and 0 is returned. Any other return is shown as an error message and 1 is returned.
    ''' </summary>
    Public Function Download_BankData() As Integer
        Dim i As Integer = 0
        Dim strfPath As String = Get_AppPath2() & "\"
        Dim strBuff As String = ""

        Try
            strBuff = DownLoadFile_VBOnly(strBankURLData, strfPath & "bank.new")

            If strBuff.Length = 0 Then
                ' The delete runs first because File.Move throws when the destination file already
                ' exists.
                If File_Found(strfPath & "bank.dat") = True Then
                    File.Delete(strfPath & "bank.dat")
                End If
                File.Move(strfPath & "bank.new", strfPath & "bank.dat")
                MessageBox.Show("ダウンロード完了しました。", "完了", MessageBoxButtons.OK, MessageBoxIcon.Information)
                i = 0
            Else
                MessageBox.Show(strBuff, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                i = 1
            End If

        Catch ex As Exception
            ' An exception, for example when bank.new is missing or locked, returns 1 with no
            ' message. By then bank.dat may already have been deleted.
            i = 1
        End Try

        Return i

    End Function

    ''' <summary>
    ''' Looks up strWCode in 銀行マスタ by 金融機関コード and returns "bank name-branch name", with the bank
    ''' name trimmed and the branch name as stored. Rows are read from the shared SqlCeResultSet
    ''' after Execute_Query_Compact2 runs. Returns "" when nothing matches or on any error.
    ''' </summary>
    Public Function Get_BankName_Compact(ByVal strWCode As String) As String


        Dim l_Ret As Integer
        Dim strBuff As String = ""
        Dim strSQL As String

        Try

            ' Single quotes in the code are doubled so the value stays inside the SQL string
            ' literal; A'B becomes 'A''B'.
            strSQL = "SELECT * FROM 銀行マスタ WHERE 金融機関コード='" & Replace(strWCode, "'", "''") & "'"

            l_Ret = Execute_Query_Compact2(strSQL, 1)

            Cursor.Current = Cursors.WaitCursor

            If SqlCeResultSet IsNot Nothing AndAlso SqlCeResultSet.HasRows Then

                ' Each matching row overwrites strBuff, so when several rows match, the last one
                ' read is returned.
                Do While SqlCeResultSet.Read

                    strBuff = SqlCeResultSet("銀行名").ToString.Trim & "-" & SqlCeResultSet("支店名").ToString

                Loop

            End If

            ' When SqlCeResultSet is Nothing this call throws, and the empty Catch returns
            ' whatever strBuff holds, "" in that case.
            Call SqlCeResultSet.Close()

        Catch ex As Exception

        End Try

        Return strBuff

    End Function

    ''' <summary>
    ''' Loads the entrustor and account settings from the first row of 委託者情報 into the strUserBank*
    ''' fields, reading through DB_Open_SQL, Execute_Query and the shared sqlDataRdr. Returns 0 once
    ''' the query completes, even when the table has no rows, and -1 on an exception.
    ''' </summary>
    Public Function Get_UserKozaInfo() As Integer

        Dim l_Ret As Integer = -1
        Dim strSQL As String

        Try
            Cursor.Current = Cursors.WaitCursor

            ' The fields are cleared first, so an empty table leaves blanks rather than values
            ' from an earlier load. strUserBankSaveForder is not cleared here and keeps its
            ' previous value when no row is read.
            strUserBankItakuNumber = ""
            strUserBankItakuName = ""
            strUserBankCode = ""
            strUserBankName = ""
            strUserBankShitenCode = ""
            strUserBankShitenName = ""
            strUserBankKozaSyubetu = ""
            strUserBankKozaNumber = ""
            strUserBankFileName = ""
            strUserBankDataSet = ""
            strUserBankSyubetuCodde = ""


            l_Ret = DB_Open_SQL()

            strSQL = "SELECT * FROM 委託者情報"

            l_Ret = Execute_Query(strSQL, 1)

            If sqlDataRdr IsNot Nothing AndAlso sqlDataRdr.HasRows Then

                Do While sqlDataRdr.Read

                    strUserBankItakuNumber = sqlDataRdr("委託者コード").ToString.Trim
                    strUserBankItakuName = sqlDataRdr("委託者名").ToString.Trim
                    strUserBankCode = sqlDataRdr("取引銀行番号").ToString.Trim
                    strUserBankName = sqlDataRdr("取引銀行名").ToString.Trim
                    strUserBankShitenCode = sqlDataRdr("取引支店番号").ToString.Trim
                    strUserBankShitenName = sqlDataRdr("取引支店名").ToString.Trim
                    strUserBankKozaSyubetu = sqlDataRdr("預金種別").ToString.Trim
                    strUserBankKozaNumber = sqlDataRdr("預金番号").ToString.Trim
                    strUserBankFileName = sqlDataRdr("ファイル名").ToString.Trim
                    strUserBankDataSet = sqlDataRdr("データセット名").ToString.Trim
                    strUserBankSyubetuCodde = sqlDataRdr("種別コード").ToString.Trim
                    'ADD 2016/01
                    strUserBankSaveForder = sqlDataRdr("仮保存場所").ToString.Trim

                    ' Exit Do leaves after the first row, so only the first row read is used when
                    ' the table holds several.
                    Exit Do  '★一件のみ取得する

                Loop

            End If

            l_Ret = DB_Close_SQL()

            l_Ret = 0

        Catch ex As Exception
            l_Ret = -1
        End Try


        Cursor.Current = Cursors.Default

        Return l_Ret

    End Function

    ''' <summary>
    ''' Same as Get_UserKozaInfo, but reads through DB_Open_Compact, Execute_Query_Compact2 and the
    ''' shared SqlCeResultSet, and closes with DB_Close_Compact.
    ''' </summary>
    Public Function Get_UserKozaInfo_Compact() As Integer

        Dim l_Ret As Integer = -1
        Dim strSQL As String

        Try
            Cursor.Current = Cursors.WaitCursor

            strUserBankItakuNumber = ""
            strUserBankItakuName = ""
            strUserBankCode = ""
            strUserBankName = ""
            strUserBankShitenCode = ""
            strUserBankShitenName = ""
            strUserBankKozaSyubetu = ""
            strUserBankKozaNumber = ""
            strUserBankFileName = ""
            strUserBankDataSet = ""
            strUserBankSyubetuCodde = ""


            l_Ret = DB_Open_Compact()

            strSQL = "SELECT * FROM 委託者情報"

            l_Ret = Execute_Query_Compact2(strSQL, 1)

            If SqlCeResultSet IsNot Nothing AndAlso SqlCeResultSet.HasRows Then

                Do While SqlCeResultSet.Read

                    strUserBankItakuNumber = SqlCeResultSet("委託者コード").ToString.Trim
                    strUserBankItakuName = SqlCeResultSet("委託者名").ToString.Trim
                    strUserBankCode = SqlCeResultSet("取引銀行番号").ToString.Trim
                    strUserBankName = SqlCeResultSet("取引銀行名").ToString.Trim
                    strUserBankShitenCode = SqlCeResultSet("取引支店番号").ToString.Trim
                    strUserBankShitenName = SqlCeResultSet("取引支店名").ToString.Trim
                    strUserBankKozaSyubetu = SqlCeResultSet("預金種別").ToString.Trim
                    strUserBankKozaNumber = SqlCeResultSet("預金番号").ToString.Trim
                    strUserBankFileName = SqlCeResultSet("ファイル名").ToString.Trim
                    strUserBankDataSet = SqlCeResultSet("データセット名").ToString.Trim
                    strUserBankSyubetuCodde = SqlCeResultSet("種別コード").ToString.Trim
                    'ADD 2016/01
                    strUserBankSaveForder = SqlCeResultSet("仮保存場所").ToString.Trim

                    Exit Do  '★一件のみ取得する

                Loop

            End If

            l_Ret = DB_Close_Compact()

            l_Ret = 0

        Catch ex As Exception
            l_Ret = -1
        End Try


        Cursor.Current = Cursors.Default

        Return l_Ret

    End Function

    ''' <summary>
    ''' Opens a file with the same 122-byte record length and decodes record 1 as a header into the
    ''' strZenginHead* fields. Values are not trimmed, so padding stays; the 40-byte name keeps its
    ''' trailing spaces. Returns 0 on success, because l_Ret is never assigned before that point and
    ''' defaults to 0. On error it shows the message and returns -1.
    ''' </summary>
    Public Function Get_ZenginFDHead(ByVal strwFName As String) As Integer
        Dim FF As Integer
        Dim l_ZenginHead As DataHed
        Dim l_Ret As Integer

        Try
            Cursor.Current = Cursors.WaitCursor

            ' Clearing first means a failed read leaves empty values rather than the previous
            ' file's header.
            strZenginHeadDatakubun = ""
            strZenginHeadSyubetu = ""
            strZenginHeadCodeKubun = ""
            strZenginHeadItakuCode = ""
            strZenginHeadItakuName = ""
            strZenginHeadHikiotoshi = ""
            strZenginHeadBankCode = ""
            strZenginHeadBankName = ""
            strZenginHeadShitenCode = ""
            strZenginHeadShitenname = ""
            strZenginHeadYokinSyumoku = ""
            strZenginHeadYokinNumber = ""
            strZenginHeadDummy = ""

            FF = FreeFile()

            FileOpen(FF, strwFName, OpenMode.Random, , , 122)
            ' The VBFixedArray sizes in DataHed decide how the 122 bytes of record 1 are split
            ' into fields.
            FileGet(FF, l_ZenginHead, 1)

            With l_ZenginHead
                strZenginHeadDatakubun = sjis.GetString(.datakubun) 'データ区分
                strZenginHeadSyubetu = sjis.GetString(.syubetu) '種別
                strZenginHeadCodeKubun = sjis.GetString(.codekubun) 'コード区分
                strZenginHeadItakuCode = sjis.GetString(.itakusyacode) '委託者コード
                strZenginHeadItakuName = sjis.GetString(.itakusyaname) '委託者名
                strZenginHeadHikiotoshi = sjis.GetString(.Hikiotosibi) '引落し日
                strZenginHeadBankCode = sjis.GetString(.BankCode) '取引銀行番号
                strZenginHeadBankName = sjis.GetString(.BankName) '取引銀行名
                strZenginHeadShitenCode = sjis.GetString(.ShitenCode) '取引支店番号
                strZenginHeadShitenname = sjis.GetString(.ShitenName) '取引支店名
                strZenginHeadYokinSyumoku = sjis.GetString(.YokinSyumoku) '預金種別
                strZenginHeadYokinNumber = sjis.GetString(.KouzaNumber) '口座番号
                strZenginHeadDummy = sjis.GetString(.Dummy) 'ダミー
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            l_Ret = -1
        End Try

        FileClose(FF)
        Cursor.Current = Cursors.Default

        Return l_Ret

    End Function

    ''' <summary>
    ''' Clears the grid, then loads detail records from record 2 up to the first record whose type
    ''' byte is "8". Each record becomes one grid row with its 14 fields trimmed into cells 0 to 13.
    ''' The file must contain a trailer, since only that record ends the loop, and the grid needs at
    ''' least 14 columns. Returns the number of rows loaded, or 0 after a message box on an
    ''' exception.
    ''' </summary>
    Public Function Get_ZenginFDData2Dgv(ByVal strwFName As String, _
                                         ByVal objDgv As DataGridView) As Integer
        Dim FF As Integer
        Dim l_ZenginDetail As DataDetail
        Dim l_Ret As Integer
        Dim i As Integer
        Dim lngCount As Integer
        Dim l_Kensu As Integer
        Dim strWData As String

        FF = FreeFile()

        Try
            Cursor.Current = Cursors.WaitCursor

            FileOpen(FF, strwFName, OpenMode.Random, , , 122)

            ' The grid is hidden while rows are removed or added, so it is not redrawn after each
            ' change.
            With objDgv
                .Visible = False
                If .Rows.Count > 0 Then
                    ' Rows.Count is read once when the For starts, and RemoveAt(0) always removes
                    ' the current first row, so that many rows are taken out.
                    For i = 1 To .Rows.Count
                        Call .Rows.RemoveAt(0)
                    Next
                End If
                .Visible = True

            End With


            ' Record 1 is the header, so reading starts at record 2.
            lngCount = 2

            strWData = "1"

            ' l_Kensu is the index of the last row added; starting at -1 makes the first new row
            ' index 0.
            l_Kensu = -1

            Do While strWData <> "8"

                FileGet(FF, l_ZenginDetail, lngCount)

                With objDgv
                    .Visible = False
                    ' The end record "9" is never read here, because the trailer before it stops
                    ' the loop.
                    strWData = sjis.GetString(l_ZenginDetail.datakubun).Trim

                    If strWData = "8" Then Exit Do
                    'レコード中のトレーラーレコードの時

                    l_Kensu = l_Kensu + 1

                    ' Rows.Add appends at the end, and the lines below address that new row as
                    ' l_Kensu. The two match because the grid was emptied above.
                    .Rows.Add()

                    .Rows(l_Kensu).Cells(0).Value = strWData
                    .Rows(l_Kensu).Cells(1).Value = sjis.GetString(l_ZenginDetail.BankCode).Trim
                    .Rows(l_Kensu).Cells(2).Value = sjis.GetString(l_ZenginDetail.BankName).Trim
                    .Rows(l_Kensu).Cells(3).Value = sjis.GetString(l_ZenginDetail.ShitenCode).Trim
                    .Rows(l_Kensu).Cells(4).Value = sjis.GetString(l_ZenginDetail.ShitenName).Trim
                    .Rows(l_Kensu).Cells(5).Value = sjis.GetString(l_ZenginDetail.Dummy).Trim
                    .Rows(l_Kensu).Cells(6).Value = sjis.GetString(l_ZenginDetail.YokinSyumoku).Trim
                    .Rows(l_Kensu).Cells(7).Value = sjis.GetString(l_ZenginDetail.KouzaNumber).Trim

                    .Rows(l_Kensu).Cells(8).Value = sjis.GetString(l_ZenginDetail.YokinName).Trim

                    .Rows(l_Kensu).Cells(9).Value = sjis.GetString(l_ZenginDetail.Kingaku).Trim
                    .Rows(l_Kensu).Cells(10).Value = sjis.GetString(l_ZenginDetail.Shinki).Trim
                    .Rows(l_Kensu).Cells(11).Value = sjis.GetString(l_ZenginDetail.KokyakuNumber).Trim
                    .Rows(l_Kensu).Cells(12).Value = sjis.GetString(l_ZenginDetail.Result).Trim
                    .Rows(l_Kensu).Cells(13).Value = sjis.GetString(l_ZenginDetail.Dummy2).Trim

                End With

                lngCount = lngCount + 1

                Application.DoEvents()

            Loop

            objDgv.Visible = True

            ' Adding 1 turns the last index into a count: details at indexes 0 to 2 return 3.
            l_Ret = l_Kensu + 1

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            objDgv.Visible = True
            l_Kensu = 0
        End Try

        FileClose(FF)
        Cursor.Current = Cursors.Default

        Return l_Ret
    End Function

    ''' <summary>
    ''' Same reading as Get_ZenginFDData2Dgv, but chkClear chooses between clearing the grid and
    ''' appending after its existing rows. The return counts every row in the grid afterwards, so 5
    ''' existing rows plus 3 records read gives 8. On an exception the message is shown and 0 is
    ''' returned.
    ''' </summary>
    Public Function Get_ZenginFDData2Dgv2(ByVal strwFName As String, _
                                          ByVal objDgv As DataGridView, _
                                          ByVal chkClear As Boolean) As Integer
        Dim FF As Integer
        Dim l_ZenginDetail As DataDetail
        Dim l_Ret As Integer
        Dim i As Integer
        Dim lngCount As Integer
        Dim l_Kensu As Integer
        Dim strWData As String

        FF = FreeFile()


        Try
            Cursor.Current = Cursors.WaitCursor

            FileOpen(FF, strwFName, OpenMode.Random, , , 122)

            With objDgv
                .Visible = False
                If chkClear Then
                    If .Rows.Count > 0 Then
                        For i = 1 To .Rows.Count
                            Call .Rows.RemoveAt(0)
                        Next
                    End If
                    l_Kensu = -1
                Else
                    ' Indexing continues after the current last row, so each new record is written
                    ' into the row that Rows.Add just appended.
                    l_Kensu = .Rows.Count - 1
                End If
                .Visible = True
            End With


            lngCount = 2

            strWData = "1"

            Do While strWData <> "8"

                FileGet(FF, l_ZenginDetail, lngCount)

                With objDgv
                    .Visible = False
                    strWData = sjis.GetString(l_ZenginDetail.datakubun).Trim

                    If strWData = "8" Then Exit Do
                    'レコード中のトレーラーレコードの時

                    l_Kensu = l_Kensu + 1

                    .Rows.Add()

                    .Rows(l_Kensu).Cells(0).Value = strWData
                    .Rows(l_Kensu).Cells(1).Value = sjis.GetString(l_ZenginDetail.BankCode).Trim
                    .Rows(l_Kensu).Cells(2).Value = sjis.GetString(l_ZenginDetail.BankName).Trim
                    .Rows(l_Kensu).Cells(3).Value = sjis.GetString(l_ZenginDetail.ShitenCode).Trim
                    .Rows(l_Kensu).Cells(4).Value = sjis.GetString(l_ZenginDetail.ShitenName).Trim
                    .Rows(l_Kensu).Cells(5).Value = sjis.GetString(l_ZenginDetail.Dummy).Trim
                    .Rows(l_Kensu).Cells(6).Value = sjis.GetString(l_ZenginDetail.YokinSyumoku).Trim
                    .Rows(l_Kensu).Cells(7).Value = sjis.GetString(l_ZenginDetail.KouzaNumber).Trim

                    .Rows(l_Kensu).Cells(8).Value = sjis.GetString(l_ZenginDetail.YokinName).Trim

                    .Rows(l_Kensu).Cells(9).Value = sjis.GetString(l_ZenginDetail.Kingaku).Trim
                    .Rows(l_Kensu).Cells(10).Value = sjis.GetString(l_ZenginDetail.Shinki).Trim
                    .Rows(l_Kensu).Cells(11).Value = sjis.GetString(l_ZenginDetail.KokyakuNumber).Trim
                    .Rows(l_Kensu).Cells(12).Value = sjis.GetString(l_ZenginDetail.Result).Trim
                    .Rows(l_Kensu).Cells(13).Value = sjis.GetString(l_ZenginDetail.Dummy2).Trim

                End With

                lngCount = lngCount + 1

                Application.DoEvents()

            Loop

            objDgv.Visible = True

            l_Ret = l_Kensu + 1

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            objDgv.Visible = True
        End Try

        FileClose(FF)
        Cursor.Current = Cursors.Default

        Return l_Ret
    End Function

    ''' <summary>
    ''' Reads ten settings from the "Option" section of an .ini file named after the executable in
    ''' the application folder, using GetPrivateProfileString, into the strUserBank* fields. A
    ''' missing key or missing file gives "". Bank and branch names are not read. Always returns 0.
    ''' </summary>
    Public Function Get_Sys_Bank() As Integer

        Dim syori As Integer
        Dim strBuff As New System.Text.StringBuilder
        strBuff.Capacity = 256
        Dim strfPath As String = Get_AppPath2()
        Dim strSysIniPath As String
        ' Adds the separator only when the folder path does not already end with one.
        If strfPath.EndsWith("\") = False Then strfPath = strfPath & "\"
        strSysIniPath = strfPath & Get_AppExeName2() & ".ini"

        ' The same 256-character buffer is reused for every key; each call overwrites it, and
        ' longer values are cut to fit.
        syori = GetPrivateProfileString("Option", "UserBankItakuNumber", "", strBuff, strBuff.Capacity, strSysIniPath)
        strUserBankItakuNumber = strBuff.ToString

        syori = GetPrivateProfileString("Option", "UserBankItakuName", "", strBuff, strBuff.Capacity, strSysIniPath)
        strUserBankItakuName = strBuff.ToString

        syori = GetPrivateProfileString("Option", "UserBankCode", "", strBuff, strBuff.Capacity, strSysIniPath)
        strUserBankCode = strBuff.ToString

        syori = GetPrivateProfileString("Option", "UserBankShitenCode", "", strBuff, strBuff.Capacity, strSysIniPath)
        strUserBankShitenCode = strBuff.ToString

        syori = GetPrivateProfileString("Option", "UserBankKozaSyubetu", "", strBuff, strBuff.Capacity, strSysIniPath)
        strUserBankKozaSyubetu = strBuff.ToString

        syori = GetPrivateProfileString("Option", "UserBankKozaNumber", "", strBuff, strBuff.Capacity, strSysIniPath)
        strUserBankKozaNumber = strBuff.ToString

        syori = GetPrivateProfileString("Option", "UserBankFileName", "", strBuff, strBuff.Capacity, strSysIniPath)
        strUserBankFileName = strBuff.ToString

        syori = GetPrivateProfileString("Option", "UserBankDataSet", "", strBuff, strBuff.Capacity, strSysIniPath)
        strUserBankDataSet = strBuff.ToString

        syori = GetPrivateProfileString("Option", "UserBankSyubetuCodde", "", strBuff, strBuff.Capacity, strSysIniPath)
        strUserBankSyubetuCodde = strBuff.ToString

        syori = GetPrivateProfileString("Option", "UserBankSaveForder", "", strBuff, strBuff.Capacity, strSysIniPath)
        strUserBankSaveForder = strBuff.ToString

        Return 0

    End Function

    ''' <summary>
    ''' Writes the same ten strUserBank* settings back to the same .ini file, one key at a time,
    ''' with WritePrivateProfileString. 0 is returned whatever each write reports.
    ''' </summary>
    Public Function Put_Sys_Bank() As Integer

        Dim syori As Integer = 0
        Dim strIniPath As String

        strIniPath = Get_AppPath2()
        ' A backslash is always inserted here, whereas Get_Sys_Bank first checks whether the path
        ' already ends with one.
        strIniPath = strIniPath & "\" & Get_AppExeName2() & ".ini"


        syori = WritePrivateProfileString("Option", "UserBankItakuNumber", strUserBankItakuNumber, strIniPath)
        syori = WritePrivateProfileString("Option", "UserBankItakuName", strUserBankItakuName, strIniPath)
        syori = WritePrivateProfileString("Option", "UserBankCode", strUserBankCode, strIniPath)
        syori = WritePrivateProfileString("Option", "UserBankShitenCode", strUserBankShitenCode, strIniPath)
        syori = WritePrivateProfileString("Option", "UserBankKozaSyubetu", strUserBankKozaSyubetu, strIniPath)
        syori = WritePrivateProfileString("Option", "UserBankKozaNumber", strUserBankKozaNumber, strIniPath)
        syori = WritePrivateProfileString("Option", "UserBankFileName", strUserBankFileName, strIniPath)
        syori = WritePrivateProfileString("Option", "UserBankDataSet", strUserBankDataSet, strIniPath)
        syori = WritePrivateProfileString("Option", "UserBankSyubetuCodde", strUserBankSyubetuCodde, strIniPath)
        syori = WritePrivateProfileString("Option", "UserBankSaveForder", strUserBankSaveForder, strIniPath)

        Return 0

    End Function
End Module
