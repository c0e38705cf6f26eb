Module basNetKyoutuu

#Region "転送制御文字定義"
    ''' <summary>
    ''' Each constant holds the single-byte value of a line-control character. The S suffix makes
    ''' the literal a Short, which widens to Long unchanged, so the values compare directly with any
    ''' integral byte or character code.
    ''' </summary>
    Public Const ENQ As Long = &H5S 'ENQ(ENQUIRY)は、回線を制御する電文内に挿入される制御文字
    Public Const ACK As Long = &H6S 'ACK(ACKNOWLEDGE)は、回線を制御する電文内に挿入される制御文字
    Public Const NAK As Long = &H15S 'NAK(NEGATIVE ACKNOWLEDGE)は、エラー発生時に挿入される制御文字
    Public Const STX As Long = &H2S 'STX(START OF TEXT)は、テキスト開始時に挿入される制御文字
    Public Const ETX As Long = &H3S 'ETX(END OF TEXT)は、テキスト終了時に挿入される制御文字
    Public Const ETB As Long = &H17S 'ETB(END OF TRANSMISSION BLOCK)は、ブロック終了時に挿入される制御文字
    Public Const EOT As Long = &H4S 'EOT(END OF TRANSMISSION)は、回線切断時に挿入される制御文字
    Public Const XON As Long = &H11S 'XON(トランスミッションオン)は、回線制御
    Public Const XOFF As Long = &H13S 'XOFF(トランスミッションオフ)は、回線制御
    '   制御文字で使用されるコード
    Public Const CR As Long = &HDS '/* \r */
    Public Const LF As Long = &HAS '/* \n */
    Public Const DLE As Long = &H10S '/* ^P */
    Public Const VTAB As Long = &H9S '/* \t \v */
    ''' <summary>
    ''' strAppIcon is a shared, writable field with no initializer, so it holds Nothing until some
    ''' caller assigns it.
    ''' </summary>
    Public strAppIcon As String
#End Region

#Region "INIファイルアクセスDLL"
    ''' <summary>
    ''' Auto lets the runtime bind to the Unicode export and pass the strings as UTF-16. The call
    ''' returns nDefault when the section or the key is absent from the file.
    ''' </summary>
    Public Declare Auto Function GetPrivateProfileInt Lib "KERNEL32.DLL" Alias "GetPrivateProfileInt" _
        (ByVal lpAppName As String, _
         ByVal lpKeyName As String, _
         ByVal nDefault As Integer, _
         ByVal lpFileName As String) _
         As Integer

    ''' <summary>
    ''' The caller must pass a StringBuilder whose capacity is at least nSize characters. The API
    ''' copies at most nSize-1 characters plus a terminator into it, returns the count copied, and
    ''' uses lpDefault when the key is absent.
    ''' </summary>
    Public Declare Auto Function GetPrivateProfileString Lib "KERNEL32.DLL" Alias "GetPrivateProfileString" _
        (<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpAppName As String, _
         <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpKeyName As String, _
         <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpDefault As String, _
         ByVal lpReturnedString As System.Text.StringBuilder, _
         ByVal nSize As Integer, _
         <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpFileName As String) _
         As Integer


    ''' <summary>
    ''' The bRepaint flag asks the window to redraw after it is moved. A False result means the move
    ''' failed.
    ''' </summary>
    Declare Function MoveWindow Lib "user32.dll" (ByVal hWnd As IntPtr, _
                                                  ByVal X As Integer, _
                                                  ByVal Y As Integer, _
                                                  ByVal nWidth As Integer, _
                                                  ByVal nHeight As Integer, _
                                                  ByVal bRepaint As Boolean) _
                                                  As Boolean

    ''' <summary>
    ''' There is no Auto here and every string is marshalled as LPStr, so the ANSI entry point is
    ''' used and each string is converted to the system ANSI code page before the call. A nonzero
    ''' result means success.
    ''' </summary>
    Public Declare Function WritePrivateProfileString Lib "KERNEL32.DLL" _
                                                      Alias "WritePrivateProfileString" _
                                                      (<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpAppName As String, _
                                                      <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpKeyName As String, _
                                                      <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpString As String, _
                                                      <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpFileName As String _
                                                      ) As Integer

#End Region


#Region "アプリケーションウィンドゥのアクティブ化メソッド"
    ''' <summary>
    ''' These three user32 imports are private, and within this module only WakeupWindow calls them.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll")> _
    Private Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function

    <System.Runtime.InteropServices.DllImport("user32.dll")> _
    Private Function ShowWindowAsync(ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
    End Function

    <System.Runtime.InteropServices.DllImport("user32.dll")> _
    Private Function IsIconic(ByVal hWnd As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' SW_RESTORE is the ShowWindow command that returns a minimized window to its previous size
    ''' and position.
    ''' </summary>
    Private Const SW_RESTORE As Integer = 9

#End Region

    ''' <summary>
    ''' The result comes straight from shell32 on each call and is never cached. Check_Admin only
    ''' forwards it.
    ''' </summary>
    Public Declare Auto Function IsUserAnAdmin Lib "shell32.dll" () As Boolean


    '//Power AgentのSSH入力で使用
    Public strStartUpCommand As String = ""
    ''' <summary>
    ''' The bound 100 is the upper index, so the buffer holds 101 bytes, indices 0 to 100, all zero
    ''' until something writes them.
    ''' </summary>
    Public bytJis7(100) As Byte
    ''' <summary>
    ''' Evaluated once when the module is first touched: the DNS host name with every hyphen
    ''' removed, so OFFICE-PC-1 becomes OFFICEPC1. A later rename of the machine is not picked up.
    ''' </summary>
    Public strMyMachineName As String = System.Net.Dns.GetHostName().Replace("-", "")

    '======================================
    '日付加算関数
    '======================================
    Function Add_Day(ByVal strWDate As String, ByVal intWAdd As Integer) As String
        ' The input is parsed with the current culture, and unparseable text throws
        ' FormatException to the caller. For example, 2024/02/28 plus 1 gives 2024/02/29, and a
        ' negative intWAdd counts backwards.
        Dim g_dtWAdd As DateTime

        g_dtWAdd = DateTime.Parse(strWDate)
        g_dtWAdd = g_dtWAdd.AddDays(intWAdd)
        ' In a custom format the slash stands for the current culture's date separator, so the
        ' output shows slashes only where that culture uses them, as ja-JP does.
        Return g_dtWAdd.ToString("yyyy/MM/dd")
    End Function
    '======================================
    '月加算関数 Add_Month
    '======================================
    Function Add_Month(ByVal strWDate As String, ByVal intWAdd As Integer) As String
        ' AddMonths clamps to the last valid day, and the result is then forced to day 01. So
        ' 2024/01/31 plus 1 month first becomes 2024/02/29 and is returned as 2024/02/01.
        Dim g_dtWAdd As DateTime

        g_dtWAdd = DateTime.Parse(strWDate)
        g_dtWAdd = g_dtWAdd.AddMonths(intWAdd)
        ' The characters 0 and 1 are not date specifiers, so they are copied literally and every
        ' result falls on the first of the month.
        Return g_dtWAdd.ToString("yyyy/MM/01")
    End Function
    '======================================
    '月加算関数したうえに月末日付をセットする
    '======================================
    Function Add_Month_lastday(ByVal strWDate As String, ByVal intWAdd As Integer) As String
        ' The month arithmetic happens here, then the result is handed to Get_GetumatuDay as text
        ' in the current culture's default format, and Get_GetumatuDay parses it back with that
        ' same culture. For example, 2024/01/15 plus 1 gives 2024/02/29, and 2023/12/31 minus 10
        ' clamps to 2023/02/28 and stays there.
        Dim g_dtWAdd As DateTime
        Dim g_strWork As String

        g_dtWAdd = DateTime.Parse(strWDate)
        g_dtWAdd = g_dtWAdd.AddMonths(intWAdd)
        g_strWork = Get_GetumatuDay(g_dtWAdd.ToString)
        Return g_strWork
    End Function
    '================================================================================================================
    '機能:PCに登録されたプリンタ－を Comboboxに追加する
    '引数:objcomb As ComboBox    :コンボボックス名
    '戻値:追加した件数
    '機能説明
    '   :参照設定にSystem.Drawing.dllの追加が必要
    '================================================================================================================
    Function Add_PrinterName2Comb(ByVal objComb As ComboBox) As Integer
        ' Items are appended without clearing, so a second call lists every printer twice. The
        ' returned count covers only this call and is 0 when no printer is installed.
        Dim g_intCnt As Integer

        g_intCnt = 0
        ' InstalledPrinters yields printer names as strings. Adding them one at a time is what
        ' lets the counter track exactly what was added.
        For Each sPrinter As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            objComb.Items.Add(sPrinter)
            g_intCnt = g_intCnt + 1
        Next
        Return g_intCnt
    End Function
    '================================================================================================================
    '機能:PCに登録されたプリンタ－を WakoComboBoxExに追加する
    '引数:objcomb As WakoComboBoxEx    :コンボボックス名
    '戻値:追加した件数
    '機能説明
    '   :参照設定にSystem.Drawing.dllの追加が必要
    '================================================================================================================
    Function Add_PrinterName2WAKOComb(ByVal objComb As WakoCombBoxEx.WakoComboBoxEx) As Integer
        ' Same enumeration as Add_PrinterName2Comb, but the target is a WakoComboBoxEx whose
        ' Items.Add must accept a String. Existing items are kept.
        Dim g_intCnt As Integer

        g_intCnt = 0
        For Each sPrinter As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            objComb.Items.Add(sPrinter)
            g_intCnt = g_intCnt + 1
        Next
        Return g_intCnt
    End Function
    '================================================================================================================
    '機能:生年月日から年齢を計算する
    '引数:dtBirthDate As Date  :生年月日
    '   :dtwDate As Date       :年齢を計算する日付
    '戻値:年齢（整数型）
    '機能説明
    '================================================================================================================
    Function Age(ByVal dtBirthDate As Date, ByVal dtWDate As Date) As Integer
        ' -1 marks failure. It remains when the date arithmetic throws, so a failed calculation
        ' can be told apart from an age of 0.
        Dim g_intAge As Integer = -1
        Dim g_cultureInfo As System.Globalization.CultureInfo =
             System.Globalization.CultureInfo.CurrentCulture
        ' The Catch swallows every exception, so control always reaches the culture restore after
        ' End Try, and the temporary culture switch never leaks out of this call.
        Try
            '一時的にカルチャを Invariant に（和暦だとエラーになるため）
            System.Threading.Thread.CurrentThread.CurrentCulture =
                 System.Globalization.CultureInfo.InvariantCulture

            If IsNothing(dtBirthDate) OrElse IsNothing(dtWDate) Then
                g_intAge = -1
            Else
                ' DateDiff with yyyy counts calendar-year boundaries crossed, not whole years
                ' lived. For a birth date of 1990/05/10 checked on 2024/05/09 it gives 34, one too
                ' many until the birthday test below.
                g_intAge = CInt(DateDiff("yyyy", dtBirthDate, dtWDate,
                                   FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))

                ' This subtracts the year that is not yet complete. For 2024/05/09,
                ' DateSerial(2024, 5, 10) is later, so 34 becomes 33. For a 29 February birth date
                ' in a non-leap year, DateSerial rolls the day to 1 March, so the age goes up on 1
                ' March.
                If dtWDate < DateSerial(dtWDate.Year, dtBirthDate.Month, dtBirthDate.Day) Then
                    g_intAge = g_intAge - 1
                End If
            End If
        Catch ex As Exception
            g_intAge = -1
        End Try

        '元のカルチャにもどす
        System.Threading.Thread.CurrentThread.CurrentCulture = g_cultureInfo

        Return g_intAge
    End Function

    '================================================================================================================
    '機能:２つの日付の経過日数を算出する
    '引数:dtWStartDay As Date  :開始日付
    '   :dtwEndDay As Date   :終了日付
    '戻値:日数（整数型）
    '機能説明
    '================================================================================================================
    Public Function Calc_Days(ByVal dtWStartDay As DateTime, ByVal dtWEndDay As DateTime) As Integer
        ' Both ends are counted. 2024/01/01 to 2024/01/03 is 2 days apart plus 1, giving 3, and
        ' the same date gives 1. Convert.ToInt32 rounds fractional days caused by differing times
        ' to the nearest integer, with halves going to even.
        Dim g_intDays As Integer

        g_intDays = Convert.ToInt32((dtWEndDay - dtWStartDay).TotalDays) + 1
        Return g_intDays
    End Function

    '================================================================================================================
    '機能:２つの日付の時間の分数を算出する
    '引数:dtWStartTime As Date  :開始日時
    '   :dtWEndTime As Date    :終了日時
    '戻値:分数（整数型）
    '================================================================================================================
    Public Function Calc_Minute(ByVal dtWStartTime As DateTime, ByVal dtWEndTime As DateTime) As Integer
        Dim g_intMinutes As Integer

        ' TotalMinutes is a Double that includes seconds, and Convert.ToInt32 rounds halves to
        ' even, so a span of 90 seconds (1.5) gives 2 and 150 seconds (2.5) also gives 2. An end
        ' earlier than the start gives a negative count.
        g_intMinutes = Convert.ToInt32((dtWEndTime - dtWStartTime).TotalMinutes)
        Return g_intMinutes
    End Function

    '================================================================================================================
    '機能:２つの日付から月数を算出する
    '引数:dtWStartDay As Date  :開始日付
    '   :dtwEndDay As Date   :終了日付
    '戻値:月数（整数型）
    '機能説明
    '================================================================================================================
    Public Function Calc_Months(ByVal dtWStartDay As DateTime, ByVal dtWEndDay As DateTime) As Integer
        Dim g_intMonths As Integer

        ' DateDiff by month counts month boundaries and ignores the day, then 1 is added so that
        ' both end months count. So 2024/01/31 to 2024/02/01 gives 1 + 1 = 2, and any two dates in
        ' the same month give 1.
        g_intMonths = CType(DateDiff(DateInterval.Month, dtWStartDay, dtWEndDay,
                                               FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1, Integer)
        Return g_intMonths
    End Function

    '================================================================================================================
    '機能:消費税を計算する
    '引数:intWKingaku   :料金　32400
    '   :intWHasu    :端数処理区分　1:切り捨て,2:四捨五入,3:切り上げ
    '   :strWDay     :計算する日付
    '戻値:消費税額（整数型）
    '機能説明
    '2020/07/31より後は0を戻す
    '================================================================================================================
    Public Function Calc_Zei(ByVal intWKingaku As Integer, ByVal intWHasu As Integer, ByVal strWDay As String) As Integer
        Dim g_intWork As Integer = 0

        ' This compares strings, not dates, so it acts as a date cutoff only when strWDay is
        ' zero-padded yyyy/MM/dd like the literal. Then 2020/08/01 sorts after the cutoff and
        ' returns 0, while the cutoff day itself still computes tax.
        If strWDay > "2020/07/31" Then
            g_intWork = 0
            Return g_intWork
        End If

        ' The rate is a fixed 8 percent. For 1231, the product is 98.48, so mode 1 gives 98, mode
        ' 2 gives 98 and mode 3 gives 99. The header's 32400 gives exactly 2592 in every mode. Any
        ' other mode value leaves 0.
        If intWHasu = 1 Then
            ' Each Math result is a whole-valued Double, and VB converts it to Integer on
            ' assignment with no further change.
            g_intWork = Math.Floor(intWKingaku * 0.08)
        ElseIf intWHasu = 2 Then
            g_intWork = Math.Round(intWKingaku * 0.08)
        ElseIf intWHasu = 3 Then
            g_intWork = Math.Ceiling(intWKingaku * 0.08)
        End If

        Return g_intWork
    End Function
    '================================================================================================================
    '機能:管理者権限で起動しているか確認する
    '引数:なし
    '戻値:True:管理者 False:一般ユーザー
    '機能説明
    '================================================================================================================
    Public Function Check_Admin() As Boolean
        ' No caching: each call asks shell32 again through the IsUserAnAdmin import declared at
        ' the top.
        Return IsUserAnAdmin()
    End Function

    '================================================================================================================
    '機能:文字種別のチェック
    '引数:strWData  :チェックする文字列
    '戻値:0:エラー 1:全角カタカナ 2:全角ひらがな 3:漢字
    '機能説明
    '================================================================================================================
    Public Function Check_CharacterSet(ByVal strWData As String) As Int32
        ' The patterns use *, so an empty string matches the first test and returns 1. The tests
        ' run in order and the first whole-string match wins. A mix such as katakana plus kanji,
        ' or any Latin letter, matches none and returns 0. The Katakana block includes ー and ・.
        ' Half-width katakana and the repetition mark 々 fall outside all three blocks.
        Dim g_intWork As Int32 = 0

        If System.Text.RegularExpressions.Regex.IsMatch(strWData, "^\p{IsKatakana}*$") Then
            g_intWork = 1 '全角カタカナ
        ElseIf System.Text.RegularExpressions.Regex.IsMatch(strWData, "^\p{IsHiragana}*$") Then
            g_intWork = 2 '全角ひらがな
        ElseIf System.Text.RegularExpressions.Regex.IsMatch(strWData, "^\p{IsCJKUnifiedIdeographs}*$") Then
            g_intWork = 3 '漢字
        End If

        Return g_intWork
    End Function
    '================================================================================================================
    '機能:指定されたフォルダーの有無を確認し、存在しなければ作成する
    '引数:strWWForder   :チェックするフォルダー名
    '戻値:0 :正常
    '   :1 :エラー
    '機能説明
    '================================================================================================================
    Public Function Check_Forder(ByVal strWWForder As String) As Integer
        ' CreateDirectory also builds every missing parent, so a\b\c is created in one call, and
        ' the added trailing backslash is accepted. An existing folder returns 0 untouched. Any
        ' exception, such as an invalid path or a denied write, is swallowed and reported as 1.
        Dim g_intResult As Integer = 0
        Try
            If Not System.IO.Directory.Exists(strWWForder) Then
                System.IO.Directory.CreateDirectory(strWWForder & "\")
            End If
        Catch ex As Exception
            g_intResult = 1
        End Try
        Return g_intResult
    End Function
    '================================================================================================================
    '  機能:Windows標準のカラーダイアログで色を選択し、返す
    '==============================================================
    '引数:objWColor As Color ::色の初期設定
    '戻値:選択後の色
    '機能説明
    '================================================================================================================
    Public Function Chose_Color(ByVal objWColor As Color) As Color
        ' The incoming color is kept as the result, so Cancel or closing the dialog hands it back
        ' unchanged.
        Dim g_objWColor As Color
        Dim objColorDialog As New ColorDialog()

        g_objWColor = objWColor

        'カスタムカラーボタンを表示し、色を作成できるようにする
        objColorDialog.Color = objWColor
        ' FullOpen shows the custom-color panel immediately and AnyColor allows every displayable
        ' color. SolidColorOnly limits the choice to solid colors.
        objColorDialog.FullOpen = True
        objColorDialog.AnyColor = True
        objColorDialog.SolidColorOnly = True
        '指定可能なカスタムカラーを定数で定義
        objColorDialog.CustomColors = New Integer() {
                8405247,
                16744512, 8453952, 4227327}
        objColorDialog.ShowHelp = True

        If (objColorDialog.ShowDialog() = DialogResult.OK) Then
            g_objWColor = objColorDialog.Color
        End If

        ' Color is a value type copied out before this point, so disposing the dialog's native
        ' resources cannot affect the returned value.
        objColorDialog.Dispose()

        Return g_objWColor
    End Function
    '================================================================================================================
    '機能:FontDialogでフォント選択処理
    '引数:
    'objwFont As Font   :初期選択するフォント
    '戻値:選択後のフォント
    '機能説明

    '================================================================================================================
    Public Function Choose_Font(ByVal objwFont As Font) As Font
        ' The incoming font is the fallback result. Because Font is a reference type, Cancel
        ' returns the very object the caller passed in.
        Dim g_objFont As Font
        Dim objFontDialog As New FontDialog()

        g_objFont = objwFont

        objFontDialog.Font = objwFont
        ' The point sizes offered are limited to 9 through 100. FontMustExist rejects a typed name
        ' that is not installed.
        objFontDialog.MaxSize = 100
        objFontDialog.MinSize = 9
        objFontDialog.FontMustExist = True
        objFontDialog.ShowColor = False
        objFontDialog.ShowEffects = False
        objFontDialog.ShowHelp = True
        ' An Apply button is shown, but no Apply event is handled here, so only OK changes the
        ' returned font.
        objFontDialog.ShowApply = True
        objFontDialog.ScriptsOnly = True
        objFontDialog.FixedPitchOnly = False
        objFontDialog.AllowVerticalFonts = False

        If (objFontDialog.ShowDialog() = DialogResult.OK) Then
            g_objFont = objFontDialog.Font
        End If

        objFontDialog.Dispose()

        Return g_objFont
    End Function
    '================================================================================================================
    '日付を英文記載に変換する
    '================================================================================================================
    Public Function Convert_Date2English_string(ByVal strWDate As String, ByVal intWFlag As Integer) As String
        ' Parsing uses the current culture but formatting uses en-US, so month names are always
        ' English. 2024/03/05 becomes March 5,  2024 with flag 0 and March  2024 with any other
        ' flag, both keeping the double spaces written in the patterns. Unparseable input throws
        ' FormatException.
        Dim g_dateWork As DateTime
        Dim g_cultinfo As System.Globalization.CultureInfo
        Dim g_strWork As String

        g_dateWork = DateTime.Parse(strWDate)
        g_cultinfo = New System.Globalization.CultureInfo("en-US")

        If intWFlag = 0 Then
            g_strWork = g_dateWork.ToString("MMMM d,  yyyy", g_cultinfo)
        Else
            g_strWork = g_dateWork.ToString("MMMM  yyyy", g_cultinfo)
        End If

        Return g_strWork
    End Function
    '================================================================================================================
    '   コンボボックスのドロップダウンリストの幅を調整する
    '================================================================================================================
    Public Function CombBox_DropDown_Set(ByVal objComb As ComboBox) As Integer
        ' Measures each item's text in pixels with the box's own font and keeps the widest, then
        ' adds 20 pixels of margin. The list only ever grows: a widest item of 130 gives 150,
        ' which replaces a DropDownWidth of 121 but not one of 200. A non-String item breaks the
        ' For Each cast, and that exception is swallowed with no width change.
        Dim g_intWrk As Integer = 0
        Try
            For Each item As String In objComb.Items
                g_intWrk = Math.Max(g_intWrk, TextRenderer.MeasureText(item, objComb.Font).Width)
            Next item

            ' The margin is added once, after the loop, so it does not depend on the number of
            ' items.
            g_intWrk += 20
            If objComb.DropDownWidth < g_intWrk Then
                objComb.DropDownWidth = g_intWrk
            End If
        Catch ex As Exception

        End Try
    End Function
    '================================================================================================================
    '機能:日付型のデータを文字列にて返す
    '引数:strWDate As String        :日付文字列
    '    :intWFlag As Integer        1:yyyy/mm/dd それ以外:yyyymmdd
    '戻値:変換後の日付文字列
    '   :8文字未満の場合はブランクを返す
    '機能説明:
    '================================================================================================================
    Public Function Convert_Data_in_String(ByVal strWDate As String, ByVal intWFlag As Integer) As String
        ' Input shorter than 8 characters returns an empty string, and Nothing throws on Length.
        ' Only the first 10 characters are kept, which drops the time from values such as
        ' 2024/03/05 10:00.
        Convert_Data_in_String = ""

        If strWDate.Length < 8 Then
            Exit Function
        End If

        If intWFlag = 1 Then
            Convert_Data_in_String = strWDate.Substring(0, Math.Min(10, strWDate.Length))
        Else
            Convert_Data_in_String = strWDate.Substring(0, Math.Min(10, strWDate.Length))
            ' Any flag other than 1 also strips every slash and trims. So 2024/03/05 gives
            ' 20240305, but because the text is never parsed, an unpadded 2024/3/5 gives 202435.
            Convert_Data_in_String = Convert_Data_in_String.Replace("/", "").Trim
        End If

        Return Convert_Data_in_String
    End Function
    '================================================================================================================
    '機能:データ型の日付からスラッシュ付き時間のない文字列にして返す
    '引数:dtwDate As DateTime :日付
    '戻値:yyyy/MM/dd
    '機能説明
    '================================================================================================================
    Public Function ConvertDate_CutTime(ByVal dtwDate As Date) As String
        ' The slash in the pattern becomes the current culture's date separator. Under ja-JP,
        ' 2024/03/05 14:30 gives 2024/03/05.
        Dim g_strWork As String = ""

        Try
            g_strWork = dtwDate.ToString("yyyy/MM/dd")
        Catch ex As Exception
            g_strWork = ""
        End Try

        Return g_strWork
    End Function

    '================================================================================================================
    '機能:レセプト形式の和暦日付を変換する
    '引数:strwData		:和暦例：5302201
    '    :intwFlag		1:年号年月日 2:YY/MM/DD 3:YY/MM/01 4:年号年月 5:yyyyMMdd 6:yyyy/MM/dd
    '戻値:変換後の日付
    '機能説明
    '================================================================================================================
    Public Function ConvertDate_Receden(ByVal strwDate As String, ByVal intwFlag As Integer) As String
        ' Reads a 7-character code by position: character 1 is the era number (1 Meiji to 5
        ' Reiwa), then two each for year, month and day, none of them validated. For example,
        ' 5060305 gives 令和06年03月05日 with flag 1, R06/03/05 with flag 2, R06/03/01 with flag 3 and
        ' 令和06年03月 with flag 4.
        Dim g_strWork As String = ""
        Dim g_strGengo As String = ""
        Dim g_strNengo As String = ""
        Dim g_strNen As String
        Dim g_strTuki As String
        Dim g_strHi As String
        Dim g_strGengoName As String = ""

        Dim g_dtbWork As DateTime

        Try
            ' Input shorter than 7 characters makes Substring throw, and the empty Catch then
            ' returns the initial empty string.
            g_strNengo = strwDate.Substring(0, 1)
            g_strNen = strwDate.Substring(1, 2)
            g_strTuki = strwDate.Substring(3, 2)
            g_strHi = strwDate.Substring(5, 2)
            ' An era digit outside 1 to 5 leaves both the letter and the name empty, so the output
            ' starts directly with the year digits.
            If g_strNengo = "1" Then
                g_strGengo = "M"
                g_strGengoName = "明治"
            ElseIf g_strNengo = "2" Then
                g_strGengo = "T"
                g_strGengoName = "大正"
            ElseIf g_strNengo = "3" Then
                g_strGengo = "S"
                g_strGengoName = "昭和"
            ElseIf g_strNengo = "4" Then
                g_strGengo = "H"
                g_strGengoName = "平成"
            ElseIf g_strNengo = "5" Then
                g_strGengo = "R"
                g_strGengoName = "令和"
            End If
            If intwFlag = 1 Then							'和暦年月日
                g_strWork = g_strGengoName & g_strNen & "年" & g_strTuki & "月" & g_strHi & "日"
            ElseIf intwFlag = 2 Then							'年号略号
                g_strWork = g_strGengo & g_strNen & "/" & g_strTuki & "/" & g_strHi
            ElseIf intwFlag = 3 Then							'年号略号年月
                g_strWork = g_strGengo & g_strNen & "/" & g_strTuki & "/01"
            ElseIf intwFlag = 4 Then							'年月
                g_strWork = g_strGengoName & g_strNen & "年" & g_strTuki & "月"
            ElseIf intwFlag = 5 Then							' 西暦yyyyMMdd
                ' Flags 5 and 6 pass text such as R06/03/05 to DateTime.Parse under the current
                ' culture. If the culture rejects the era letter, the Catch returns an empty
                ' string. Flags outside 1 to 6 also return an empty string.
                g_dtbWork = DateTime.Parse(g_strGengo & g_strNen & "/" & g_strTuki & "/" & g_strHi)
                g_strWork = g_dtbWork.ToString("yyyyMMdd")
            ElseIf intwFlag = 6 Then							' 西暦yyyy/MM/dd
                g_dtbWork = DateTime.Parse(g_strGengo & g_strNen & "/" & g_strTuki & "/" & g_strHi)
                g_strWork = g_dtbWork.ToString("yyyy/MM/dd")
            End If

        Catch ex As Exception

        End Try

        Return g_strWork
    End Function
    '================================================================================================================
    '和暦に変換する
    '================================================================================================================
    Public Function ConvertDate_Wareki(ByVal strWDate As String, ByVal intwFlag As Integer) As String
        ' GetEra numbers eras from 1 for Meiji, so era minus 1 indexes both name arrays. Each
        ' array needs one entry per era GetEra can return. A date before Meiji makes the calendar
        ' throw, which ends in the Catch with an empty string.
        Dim g_JpCalendar As New System.Globalization.JapaneseCalendar
        Dim g_StrYMD(3) As String
        Dim g_StrWar() As String = {"明治", "大正", "昭和", "平成", "令和"}
        Dim g_StrWar2() As String = {"M", "T", "S", "H", "R"}
        Dim g_strWork As String = ""
        Dim g_dtbWork As DateTime

        Try
            ' Parsed with the current culture. A time part in the input is allowed and is dropped
            ' by every output pattern.
            g_dtbWork = DateTime.Parse(strWDate)

            ' For 2024/03/05, which is Reiwa 6, flag 1 gives 令和6年3月5日. Flag 4 adds the day of week
            ' in the current culture's abbreviation, such as (火) under ja-JP. Flag 5 gives 令和6年3月.
            ' The era year is not padded in these kanji forms.
            If intwFlag = 1 Then		'YYYY年MM月DD日
                g_StrYMD(0) = g_StrWar(g_JpCalendar.GetEra(g_dtbWork) - 1)
                g_StrYMD(0) &= g_JpCalendar.GetYear(g_dtbWork).ToString & "年"
                g_StrYMD(0) &= g_dtbWork.ToString("M月d日")
            ElseIf intwFlag = 4 Then		 'YYYY年MM月DD日(ddd)
                g_StrYMD(0) = g_StrWar(g_JpCalendar.GetEra(g_dtbWork) - 1)
                g_StrYMD(0) &= g_JpCalendar.GetYear(g_dtbWork).ToString & "年"
                g_StrYMD(0) &= g_dtbWork.ToString("M月d日(ddd)")

            ElseIf intwFlag = 5 Then		 'YYYY年MM月
                g_StrYMD(0) = g_StrWar(g_JpCalendar.GetEra(g_dtbWork) - 1)
                g_StrYMD(0) &= g_JpCalendar.GetYear(g_dtbWork).ToString & "年"
                g_StrYMD(0) &= g_dtbWork.ToString("M月")
            Else
                ' All other flags use the era letter. Flag 2 gives R6/3/5 unpadded, and any flag
                ' other than 1, 2, 4 or 5 gives R06/03/05, with D2 padding the era year to two
                ' digits.
                g_StrYMD(0) = g_StrWar2(g_JpCalendar.GetEra(g_dtbWork) - 1)
                If intwFlag = 2 Then		'YY/M/D
                    g_StrYMD(0) &= g_JpCalendar.GetYear(g_dtbWork).ToString & "/" & g_dtbWork.ToString("M/d")
                Else					'YY/MM/DD
                    g_StrYMD(0) &= g_JpCalendar.GetYear(g_dtbWork).ToString("D2") & "/" & g_dtbWork.ToString("MM/dd")
                End If
            End If

            g_strWork = g_StrYMD(0)

        Catch ex As Exception
            g_strWork = ""
        End Try

        Return g_strWork
    End Function

    '================================================================================================================
    '機能:       8桁の日付データを10桁にして返す
    '引数:       strwData         :8桁日付
    '   :       strwFormat      :返却フォーマット
    '戻値:       10桁日付  yyyy/MM/dd
    '機能説明:
    '================================================================================================================
    Public Function CovertData_YYYYMMDD(ByVal strwData As String, ByVal strwFormat As String) As String
        ' Expects at least 8 characters in yyyyMMdd order and reads only the first 8. Empty input
        ' returns an empty string. A shorter non-empty string, or an impossible date such as
        ' 20240230, throws to the caller because nothing is caught.
        Dim g_strWork As String = ""
        Dim g_strFormat As String
        Dim g_strWork2 As String
        Dim g_dtDay As DateTime

        If strwData.Length = 0 Then
            Return g_strWork
        End If

        ' An empty format falls back to yyyy/MM/dd. So 20240305 with an empty format gives
        ' 2024/03/05, and with yyyy年M月d日 it gives 2024年3月5日.
        If strwFormat.Length = 0 Then
            g_strFormat = "yyyy/MM/dd"
        Else
            g_strFormat = strwFormat
        End If

        g_strWork2 = strwData.Substring(0, 4) & "/" & strwData.Substring(4, 2) & "/" & strwData.Substring(6, 2)
        g_dtDay = DateTime.Parse(g_strWork2)
        g_strWork = g_dtDay.ToString(g_strFormat)

        Return g_strWork
    End Function


    ''' <summary>
    ''' Accepts any text IsDate can read instead of a fixed 8-digit layout. Empty or unreadable
    ''' input returns an empty string instead of throwing. The format fallback matches
    ''' CovertData_YYYYMMDD.
    ''' </summary>
    Public Function CovertData_YYYYMMDD2(ByVal strwData As String, ByVal strwFormat As String) As String
        Dim g_strWork As String = ""
        Dim g_strFormat As String
        Dim g_dtDay As DateTime

        If strwData.Length = 0 Then
            Return g_strWork
        End If

        If Not IsDate(strwData) Then
            Return g_strWork
        End If

        If strwFormat.Length = 0 Then
            g_strFormat = "yyyy/MM/dd"
        Else
            g_strFormat = strwFormat
        End If

        g_dtDay = DateTime.Parse(strwData)
        g_strWork = g_dtDay.ToString(g_strFormat)

        Return g_strWork
    End Function

    ''' <summary>
    ''' Formats a Date that is already parsed, using yyyy/MM/dd when the pattern is empty. A Nothing
    ''' pattern throws on Length.
    ''' </summary>
    Public Function CovertData_YYYYMMDD3(ByVal dtWData As Date, ByVal strwFormat As String) As String
        Dim g_strWork As String = ""
        Dim g_strFormat As String

        If strwFormat.Length = 0 Then
            g_strFormat = "yyyy/MM/dd"
        Else
            g_strFormat = strwFormat
        End If

        g_strWork = dtWData.ToString(g_strFormat)

        Return g_strWork
    End Function

    '================================================================================================================
    '機能:       8桁の数字日付（YYYYMMDD)を和暦にして返す
    '引数:       strwData		:8桁数字 "20010101"
    '   :       intwFlag       1:YYYY年M月d日 2:YY/M/d 4:YYYY年M月d日(ddd) 5:YYYY年M月 それ以外:YY/MM/dd
    '戻値:   和暦      平成13年1月1日（例）
    '機能説明:
    '================================================================================================================
    Public Function CovertData_YYYYMMDD_Wareki(ByVal strwData As String, ByVal intwFlag As Integer) As String
        ' Same era formatting as ConvertDate_Wareki, but the input is 8-digit yyyyMMdd text split
        ' into yyyy/MM/dd before parsing, and nothing is caught. A short string, an invalid date
        ' or a date before Meiji throws to the caller. For example, 20010101 gives 平成13年1月1日 with
        ' flag 1 and H13/01/01 with flag 3.
        Dim g_JpCalendar As New System.Globalization.JapaneseCalendar
        Dim g_StrYMD(3) As String
        Dim g_StrWar() As String = {"明治", "大正", "昭和", "平成", "令和"}
        Dim g_StrWar2() As String = {"M", "T", "S", "H", "R"}
        Dim g_dtbWork As DateTime
        Dim g_strWork As String = ""
        Dim g_strWork2 As String

        If strwData.Length = 0 Then
            Return g_strWork
        End If

        g_strWork2 = strwData.Substring(0, 4) & "/" & strwData.Substring(4, 2) & "/" & strwData.Substring(6, 2)

        g_dtbWork = DateTime.Parse(g_strWork2)
        If intwFlag = 1 Then		'YYYY年MM月DD日
            g_StrYMD(0) = g_StrWar(g_JpCalendar.GetEra(g_dtbWork) - 1)
            g_StrYMD(0) &= g_JpCalendar.GetYear(g_dtbWork).ToString & "年"
            g_StrYMD(0) &= g_dtbWork.ToString("M月d日")
        ElseIf intwFlag = 4 Then		'YYYY年MM月DD日(ddd)
            g_StrYMD(0) = g_StrWar(g_JpCalendar.GetEra(g_dtbWork) - 1)
            g_StrYMD(0) &= g_JpCalendar.GetYear(g_dtbWork).ToString & "年"
            g_StrYMD(0) &= g_dtbWork.ToString("M月d日(ddd)")
        ElseIf intwFlag = 5 Then		 'YYYY年MM月
            g_StrYMD(0) = g_StrWar(g_JpCalendar.GetEra(g_dtbWork) - 1)
            g_StrYMD(0) &= g_JpCalendar.GetYear(g_dtbWork).ToString & "年"
            g_StrYMD(0) &= g_dtbWork.ToString("M月")
        Else
            g_StrYMD(0) = g_StrWar2(g_JpCalendar.GetEra(g_dtbWork) - 1)
            '年号を１桁に
            If intwFlag = 2 Then		'YY/M/D
                g_StrYMD(0) &= g_JpCalendar.GetYear(g_dtbWork).ToString & "/" & g_dtbWork.ToString("M/d")
            Else					'YY/MM/DD
                g_StrYMD(0) &= g_JpCalendar.GetYear(g_dtbWork).ToString("D2") & "/" & g_dtbWork.ToString("MM/dd")
            End If
        End If

        g_strWork = g_StrYMD(0)

        Return g_strWork
    End Function
    '================================================================================================================
    '機能: 時間表示書式で返す
    '引数:dtWork As Date            :日付データ
    '  :intWFlag As Integer        :1:H時m分 2:H:m 3:HH:mm
    '戻値:時刻の文字列
    '機能説明
    '================================================================================================================
    Public Function Convert_Date_Time(ByVal dtWork As DateTime, ByVal intWFlag As Integer) As String
        ' For 09:05, flag 1 gives 9時5分, flag 2 gives 9:5 and flag 3 gives 09:05. Any other flag
        ' returns an empty string. In flags 2 and 3 the colon stands for the culture's time
        ' separator.
        Dim g_strWork As String = ""

        If intWFlag = 1 Then
            g_strWork = dtWork.ToString("H時m分")
        ElseIf intWFlag = 2 Then
            g_strWork = dtWork.ToString("H:m")
        ElseIf intWFlag = 3 Then
            g_strWork = dtWork.ToString("HH:mm")
        End If

        Return g_strWork
    End Function

    '================================================================================================================
    '機能:日付型のデータを指定フォーマットの和暦にして返す
    '引数:dtWork As Date            :日付データ
    '  :intWFlag As Integer        :1:yyyy年mm月dd日 2:yy/m/d 3:yy/mm/dd 4:yy/MM/01 5:yyyy年mm月 6:yyyy年mm月dd日(ddd)
    '                              :7:yy/mm/dd(ddd) 8:yyyy年mm月dd日 H時m分
    '戻値:和暦の日付
    '機能説明
    '================================================================================================================
    Public Function Convert_Date_Wareki(ByVal dtWork As DateTime, ByVal intWFlag As Integer) As String
        ' Flags 1, 5, 6 and 8 start with the kanji era name and all other flags use the letter.
        ' For 2024/03/05 14:07: 1 gives 令和6年3月5日, 5 gives 令和6年3月, 6 gives 令和6年3月5日(火), 8 gives
        ' 令和6年3月5日 14時7分. Nothing is caught, so a date before Meiji makes GetEra throw to the
        ' caller.
        Dim g_JpCalendar As New System.Globalization.JapaneseCalendar
        Dim g_strWork As String
        Dim g_StrWar As String() = {"明治", "大正", "昭和", "平成", "令和"}
        Dim g_StrWar2 As String() = {"M", "T", "S", "H", "R"}

        If intWFlag = 1 OrElse intWFlag = 5 OrElse intWFlag = 6 OrElse intWFlag = 8 Then
            g_strWork = g_StrWar(g_JpCalendar.GetEra(dtWork) - 1)
            If intWFlag = 1 Then		 'YYYY年MM月DD日
                g_strWork &= g_JpCalendar.GetYear(dtWork).ToString & "年"
                g_strWork &= dtWork.ToString("M月d日")
            ElseIf intWFlag = 5 Then		'YYYY年MM月
                g_strWork &= g_JpCalendar.GetYear(dtWork).ToString & "年"
                g_strWork &= dtWork.ToString("M月")
            ElseIf intWFlag = 6 Then		 'YYYY年MM月DD日(ddd)
                g_strWork &= g_JpCalendar.GetYear(dtWork).ToString & "年"
                g_strWork &= dtWork.ToString("M月d日(ddd)")
            ElseIf intWFlag = 8 Then		 'YYYY年MM月DD日 HH時mm分
                g_strWork &= g_JpCalendar.GetYear(dtWork).ToString & "年"
                g_strWork &= dtWork.ToString("M月d日 H時m分")
            End If
        Else
            ' For the same date in letter form: 2 gives R6/3/5, 3 gives R06/03/05, 4 gives
            ' R06/03/01, and 7 gives R06/03/05(火) with the culture's day abbreviation. A flag
            ' outside 1 to 8 matches no branch and returns the era letter alone, such as R.
            g_strWork = g_StrWar2(g_JpCalendar.GetEra(dtWork) - 1)
            If intWFlag = 2 Then		 'YY/M/D
                g_strWork &= g_JpCalendar.GetYear(dtWork).ToString & "/" & dtWork.ToString("M/d")
            ElseIf intWFlag = 3 Then		 'YY/MM/DD
                g_strWork &= g_JpCalendar.GetYear(dtWork).ToString("D2") & "/" & dtWork.ToString("MM/dd")
            ElseIf intWFlag = 4 Then		 'YY/MM/01
                ' In MM/01 the 0 and 1 are literal characters, so flag 4 always shows day 01.
                g_strWork &= g_JpCalendar.GetYear(dtWork).ToString("D2") & "/" & dtWork.ToString("MM/01")
            ElseIf intWFlag = 7 Then		'YY/MM/DD(ddd)
                g_strWork &= g_JpCalendar.GetYear(dtWork).ToString("D2") & "/" & dtWork.ToString("MM/dd(ddd)")
            End If
        End If
        Return g_strWork
    End Function
    '================================================================================================================
    '機能:Convert_Date_Wareki2YYYYMMDD
    '機能説明:和暦の「年」「月」をスラッシュに置き換え、指定文字数を返す
    '================================================================================================================
    Public Function Convert_Date_Wareki2YYYYMMDD(ByVal strwDate As String, ByVal intWLen As Integer) As String
        ' Only 年 and 月 become slashes; the era name and 日 stay, and the result is cut to intWLen
        ' characters. So 令和6年3月5日 becomes 令和6/3/5日, and a length of 7 returns 令和6/3/5. An intWLen
        ' longer than the text, or negative, makes Substring throw. Empty input returns an empty
        ' string.
        Dim g_strWork As String = ""

        Convert_Date_Wareki2YYYYMMDD = ""
        If strwDate.Length = 0 Then
            Exit Function
        End If

        g_strWork = strwDate
        g_strWork = g_strWork.Replace("年", "/")
        g_strWork = g_strWork.Replace("月", "/")

        Convert_Date_Wareki2YYYYMMDD = g_strWork.Substring(0, intWLen)
    End Function
    '================================================================================================================
    '機能:和暦の日付をグレゴリオ暦の指定フォーマットにして返す
    '機能説明:和暦からグレゴリオ暦への変換
    '引数　	:strwDate as String     :和暦の日付データ　平成１２年１月１日
    '   :intWFlag as Integer:    1:yyyy/MM/dd それ以外:yyyyMMdd
    '戻値:   :グレゴリオ暦の日付
    '================================================================================================================
    Public Function Convert_Date_Wareki2YYYYMMDD2(ByVal strwDate As String, ByVal intWFlag As Integer) As String
        ' Rewrites the kanji date into a short era form for DateTime.Parse, so 平成12年1月1日 becomes
        ' H12/1/1. Only 平成, 昭和, 大正 and 明治 are shortened, and any other text reaches the parser
        ' unchanged. Whether an era-prefixed string parses depends on the current culture, and a
        ' failure throws because nothing is caught.
        Dim g_strWork As String = ""
        Dim g_strWork2 As String = ""
        Dim g_dtwWork As DateTime

        If strwDate.Length <> 0 Then
            g_strWork = strwDate
            g_strWork = g_strWork.Replace("平成", "H")
            g_strWork = g_strWork.Replace("昭和", "S")
            g_strWork = g_strWork.Replace("大正", "T")
            g_strWork = g_strWork.Replace("明治", "M")
            g_strWork = g_strWork.Replace("年", "/")
            g_strWork = g_strWork.Replace("月", "/")
            g_strWork = g_strWork.Replace("日", "")
            g_dtwWork = DateTime.Parse(g_strWork)

            ' When the parse succeeds, flag 1 gives 2000/01/01 for the example above and any other
            ' flag gives 20000101. Empty input skips parsing and returns an empty string.
            If intWFlag = 1 Then
                g_strWork2 = g_dtwWork.ToString("yyyy/MM/dd")
            Else
                g_strWork2 = g_dtwWork.ToString("yyyyMMdd")
            End If
        End If

        Return g_strWork2
    End Function
    '================================================================================================================
    '機能: 月までであらわされた和暦表示書式で返す
    '引数:dtWork As Date            :日付データ
    '  :intWFlag As Integer        :1:yyyy年m月 2:yy/m それ以外:yy/mm
    '戻値:和暦の日付
    '機能説明
    '================================================================================================================
    Public Function Convert_Date_WarekiMonth(ByVal dtWork As DateTime, ByVal intWFlag As Integer) As String
        ' For 2024/03/05, flag 1 gives 令和6年3月, flag 2 gives R6/3 and any other flag gives R06/03.
        ' A date before Meiji makes GetEra throw to the caller.
        Dim g_JpCalendar As New System.Globalization.JapaneseCalendar
        Dim g_strWork As String
        Dim g_strWar As String() = {"明治", "大正", "昭和", "平成", "令和"}
        Dim g_strWar2 As String() = {"M", "T", "S", "H", "R"}

        If intWFlag = 1 Then		 'YYYY年MM月
            g_strWork = g_strWar(g_JpCalendar.GetEra(dtWork) - 1)
            g_strWork &= g_JpCalendar.GetYear(dtWork).ToString & "年"
            g_strWork &= dtWork.ToString("M月")
        Else
            g_strWork = g_strWar2(g_JpCalendar.GetEra(dtWork) - 1)
            If intWFlag = 2 Then		 'YY/M
                ' A lone M would be read as the standard month-day pattern, so the % prefix forces
                ' the custom, unpadded month number.
                g_strWork &= g_JpCalendar.GetYear(dtWork).ToString & "/" & dtWork.ToString("%M")
            Else
                g_strWork &= g_JpCalendar.GetYear(dtWork).ToString("D2") & "/" & dtWork.ToString("MM")
            End If
        End If

        Return g_strWork
    End Function

    '================================================================================================================
    '機能:16進数の文字列を10進数整数に変換する
    '引数:strWData As String    ,:16進数の文字列
    '戻値:10進数の数値
    '機能説明
    '================================================================================================================
    Public Function Convert_Hex2Dec(ByVal strWData As String) As Integer
        '該当しない場合は戻り値を 0 とする
        Convert_Hex2Dec = 0
        ' Meant for one hex digit. Any numeric string is read as decimal, so 9 gives 9 and 12
        ' gives 12. Only lowercase a to f map to 10 through 15; uppercase letters and other text
        ' return 0. A numeric string that is not an integer, such as 1.5, makes Convert.ToInt32
        ' throw.
        If IsNumeric(strWData) Then			'数字の確認
            Convert_Hex2Dec = Convert.ToInt32(strWData)
        ElseIf strWData = "a" Then
            Convert_Hex2Dec = 10
        ElseIf strWData = "b" Then
            Convert_Hex2Dec = 11
        ElseIf strWData = "c" Then
            Convert_Hex2Dec = 12
        ElseIf strWData = "d" Then
            Convert_Hex2Dec = 13
        ElseIf strWData = "e" Then
            Convert_Hex2Dec = 14
        ElseIf strWData = "f" Then
            Convert_Hex2Dec = 15
        End If
    End Function
    '================================================================================================================
    '機能        	：JISコード配列を日本語の文字列に変換する
    '引数     ：bytWData as Byte() JISコードの配列
    '戻値    ：変換後の文字列
    '機能説明	   	:strWData1 = Convert_JIS(bytData)
    '================================================================================================================
    Public Function Convert_JIS(ByVal bytWData As Byte()) As String
        ' The whole array is decoded in one call with the encoding for code page 50220, the JIS
        ' (ISO-2022-JP) code page. The result therefore depends only on the bytes, including any
        ' escape sequences that switch character sets.
        Return System.Text.Encoding.GetEncoding(50220).GetString(bytWData)
    End Function
    '================================================================================================================
    '機能: 半角カタカナを JIS7 の文字に変換する
    '引数  : strData as String
    '戻値　：変換後の文字列
    '================================================================================================================
    Public Function Convert_JIS7(ByVal strData As String) As String
        ' Turns each half-width katakana into its 7-bit JIS code from its place in g_strCKana.
        ' InStr returns a 1-based position and the code is position + 0x20 - 1. So the space at
        ' position 1 gives 0x20, ｡ gives 0x21, and ｱ at position 18 gives 0x31, the character 1.
        Dim g_intWork As Integer         'ポインタ
        Dim g_intMax As Integer          'カタカナ文字列の長さ
        Dim g_intKana As Integer         '検索した場所
        Dim g_strKana As String          '除外するカタカナ
        Dim g_strWKana As String         '１文字のカタカナ
        ' The table must stay in code order starting at 0x20. Inserting or removing a character
        ' shifts every later code, and Convert_JIS7toSJIS relies on the same order.
        Dim g_strCKana As String = " ｡｢｣､･ｦｧｨｩｪｫｬｭｮｯｰｱｲｳｴｵｶｷｸｹｺｻｼｽｾｿﾀﾁﾂﾃﾄﾅﾆﾇﾈﾉﾊﾋﾌﾍﾎﾏﾐﾑﾒﾓﾔﾕﾖﾗﾘﾙﾚﾛﾜﾝﾞﾟ"
        Dim g_strWork As String         '文字列作成一時領域

        Convert_JIS7 = ""
        If strData.Length = 0 Then
            Exit Function
        End If

        g_strKana = ""
        g_strWork = ""
        g_intMax = strData.Length
        For g_intWork = 1 To g_intMax
            g_strWKana = strData.Substring(g_intWork - 1, 1)
            ' A character missing from the table yields position 0, so it is written as code 0x1F
            ' instead of being dropped or raising an error. An empty input returned earlier with
            ' an empty string.
            g_intKana = InStr(g_strCKana, g_strWKana)
            If g_intKana <> 0 Then
            Else
                g_intKana = 0
            End If
            g_strWork &= Convert.ToChar(g_intKana + &H20 - 1)
        Next
        Convert_JIS7 = g_strWork

    End Function

    '================================================================================================================
    '機能:JIS7 の文字を半角カタカナに変換する
    '引数:strData as String :JIS7の文字列
    '戻値:半角カタカナ
    '================================================================================================================
    Public Function Convert_JIS7toSJIS(ByVal strData As String) As String
        'VBAでは　Asc（"ア") -> 160
        'VBAでは　Asc("ｱ") -> 177
        Dim g_intWork As Integer		  'ポインタ
        ' Reverses Convert_JIS7: each character code minus 32 is a 0-based index into g_strCSJIS,
        ' so the character 1 (code 49) gives index 17, which is ｱ. Codes below 32 are clamped to
        ' index 0, the space. The table holds 64 characters, so any code above 0x5F points past
        ' the end and Substring throws.
        Dim g_intMax As Integer          'カタカナ文字列の長さ
        Dim g_charWork As Char           '１文字
        Dim g_intSJIS As Integer         'SJISの位置を表す値
        Dim g_strCSJIS As String = " ｡｢｣､･ｦｧｨｩｪｫｬｭｮｯｰｱｲｳｴｵｶｷｸｹｺｻｼｽｾｿﾀﾁﾂﾃﾄﾅﾆﾇﾈﾉﾊﾋﾌﾍﾎﾏﾐﾑﾒﾓﾔﾕﾖﾗﾘﾙﾚﾛﾜﾝﾞﾟ"
        Dim g_strWork As String          '文字列作成一時領域

        Convert_JIS7toSJIS = ""
        If strData.Length = 0 Then
            Exit Function
        End If

        g_strWork = ""
        g_intMax = strData.Length
        For g_intWork = 1 To g_intMax
            g_charWork = strData.Chars(g_intWork - 1)

            'Asc関数の引数をString型からChar型に変更
            g_intSJIS = Asc(g_charWork)           'SJISの位置を定める
            g_intSJIS = g_intSJIS - 32
            If g_intSJIS < 0 Then
                g_intSJIS = 0
            End If
            g_strWork = g_strWork & g_strCSJIS.Substring(g_intSJIS, 1)
        Next
        Convert_JIS7toSJIS = g_strWork
    End Function

    '================================================================================================================
    '機能: 時間を表す文字列を返す
    '引数       :   intWMinith As Integer		  ,:時間のデータ（分）
    '           :   intWType As Integer		  ,:1:H:m それ以外:H時間m分
    '戻値:時間を表す文字列
    '================================================================================================================
    Public Function Convert_Minute2Hour(ByVal intWMinith As Integer, ByVal intWType As Integer) As String
        ' Splits the minutes by floor division. 135 gives 2 and 15, shown as 2:15 for type 1 and
        ' 2時間15分 otherwise. Minutes are not padded, so 65 gives 1:5. A negative value floors
        ' downward, so -30 gives -1 and 30.
        Dim g_strWork As String = ""
        Dim g_intHour As Integer = 0
        Dim g_intMinutes As Integer = 0

        Try
            g_intHour = Math.Floor(intWMinith / 60)
            g_intMinutes = intWMinith - (g_intHour * 60)
            If intWType = 1 Then
                g_strWork = g_intHour.ToString & ":" & g_intMinutes.ToString
            Else
                g_strWork = g_intHour.ToString & "時間" & g_intMinutes.ToString & "分"
            End If
        Catch ex As Exception
            g_strWork = ""
        End Try

        Return g_strWork
    End Function

    '================================================================================================================
    '機能		：文字列を指定書式表示された文字列に返す
    '引数		：strWData as String	  文字列
    '：strWFormat as String    書式　ex "##,###"
    '戻値		：書式表示された文字列
    '機能説明	：	Convert_Numeric_Format(strData,"##,###,###")
    '================================================================================================================
    Public Function Convert_Numeric_Format(ByVal strWData As String, ByVal strWFormat As String) As String
        ' Empty data or an empty format returns an empty string, and so does data Is_Numeric
        ' rejects.
        Dim g_strResult As String = ""
        Dim g_intWork As Integer = 0

        If strWData.Length = 0 OrElse strWFormat.Length = 0 Then
            Convert_Numeric_Format = ""
            Exit Function
        End If

        ' The text is parsed as a Double with NumberStyles.Any in the current culture, then CInt
        ' rounds to Integer with halves to even, so decimals are lost. 1,234.6 with ##,### gives
        ' 1,235, 2.5 gives 2, and zero with an all-# pattern prints nothing. A value outside the
        ' Integer range throws OverflowException.
        If Is_Numeric(strWData) Then
            g_intWork = CInt(Double.Parse(strWData, Globalization.NumberStyles.Any))
            g_strResult = g_intWork.ToString(strWFormat)
        Else
            g_strResult = ""
        End If
        Return g_strResult
    End Function

    '================================================================================================================
    '機能      ：全角スペースで区切られた氏名をローマ字に変換する
    '引数      ：strWData as String      :氏名文字列
    '戻値      ：ローマ字に変換した文字列（名 姓の順）
    '機能説明
    '================================================================================================================
    Public Function Convert_Romaji(ByVal strWData As String) As String
        Dim g_strWork2 As String = ""
        Dim g_strWork3 As String = ""
        ' StrConv makes the text full-width hiragana, the only script the tables in
        ' Convert_Romaji2 contain. The name is then split on the full-width space U+3000.
        Dim g_strWork As String = StrConv(strWData, VbStrConv.Wide Or VbStrConv.Hiragana)
        Dim g_item As String = g_strWork
        Dim g_strAry() As String = g_item.Split(New Char() {ChrW(&H3000)})


        If g_strAry.Length > 1 AndAlso g_strAry(1).Length > 0 Then
            g_strWork = Convert_Romaji2(g_strAry(1))
            ' These replacements run on the finished romaji and shorten long vowels that
            ' Convert_Romaji2 leaves. For example, ゆうき comes back as YUUKI and becomes YUKI.
            g_strWork = g_strWork.Replace("UU", "U")
            g_strWork = g_strWork.Replace("OU", "O")
            g_strWork2 = g_strWork
        End If

        If g_strAry(0).Length > 0 Then
            g_strWork = Convert_Romaji2(g_strAry(0))
            g_strWork = g_strWork.Replace("UU", "U")
            g_strWork = g_strWork.Replace("OU", "O")
            g_strWork3 = g_strWork
        End If

        Return (g_strWork2 & " " & g_strWork3)
    End Function

    '================================================================================================================
    '機能      ：全角ひらがなの文字列をローマ字に変換する
    '引数      ：strWData as String      :全角ひらがな文字列
    '戻値      ：ローマ字に変換した文字列
    '機能説明
    '================================================================================================================
    Public Function Convert_Romaji2(ByVal strWData As String) As String
        ' Walks the kana one at a time, looking up to two characters ahead through g_strN2 and
        ' g_strAfter, and appends romaji to g_strResult. When a branch uses up extra kana it
        ' advances g_intWork itself, and the For loop's Next then moves one more.
        Dim g_intLen As Integer
        Dim g_intWork As Integer = 0
        Dim g_intWork2 As Integer = 0
        Dim g_intWork3 As Integer = 0
        Dim g_strResult As String = ""
        Dim g_strWork As String = ""
        Dim g_strWork2 As String = ""
        Dim g_strWork3 As String = ""

        Dim g_strAry2() As String
        Dim g_strBefor As String
        Dim g_strAfter As String
        Dim g_strN1 As String
        Dim g_strN2 As String
        ' Both tables start at index 1, and index 0 is never read. Each entry is kana, a comma,
        ' then romaji. The searches stop at 71 and 33, the last filled entries, and slots above
        ' those stay Nothing. A new entry needs the matching Loop Until bound raised, and raising
        ' a bound past the filled entries would call IndexOf on Nothing.
        Dim g_strTable(120) As String '１始まり
        Dim g_strTable2(120) As String '１始まり

        '1始まり
        g_strTable(1) = "あ,A"
        g_strTable(2) = "い,I"
        g_strTable(3) = "う,U"
        g_strTable(4) = "え,E"
        g_strTable(5) = "お,O"
        g_strTable(6) = "か,KA"
        g_strTable(7) = "き,KI"
        g_strTable(8) = "く,KU"
        g_strTable(9) = "け,KE"
        g_strTable(10) = "こ,KO"
        g_strTable(11) = "さ,SA"
        g_strTable(12) = "し,SHI"
        g_strTable(13) = "す,SU"
        g_strTable(14) = "せ,SE"
        g_strTable(15) = "そ,SO"
        g_strTable(16) = "た,TA"
        g_strTable(17) = "ち,CHI"
        g_strTable(18) = "つ,TSU"
        g_strTable(19) = "て,TE"
        g_strTable(20) = "と,TO"
        g_strTable(21) = "な,NA"
        g_strTable(22) = "に,NI"
        g_strTable(23) = "ぬ,NU"
        g_strTable(24) = "ね,NE"
        g_strTable(25) = "の,NO"
        g_strTable(26) = "は,HA"
        g_strTable(27) = "ひ,HI"
        g_strTable(28) = "ふ,FU"
        g_strTable(29) = "へ,HE"
        g_strTable(30) = "ほ,HO"
        g_strTable(31) = "ま,MA"
        g_strTable(32) = "み,MI"
        g_strTable(33) = "む,MU"
        g_strTable(34) = "め,ME"
        g_strTable(35) = "も,MO"
        g_strTable(36) = "や,YA"
        g_strTable(37) = "ゆ,YU"
        g_strTable(38) = "よ,YO"
        g_strTable(39) = "ら,RA"
        g_strTable(40) = "り,RI"
        g_strTable(41) = "る,RU"
        g_strTable(42) = "れ,RE"
        g_strTable(43) = "ろ,RO"
        g_strTable(44) = "わ,WA"
        ' を shares O with お, so the two cannot be told apart in the output.
        g_strTable(45) = "を,O"
        g_strTable(46) = "が,GA"
        g_strTable(47) = "ぎ,GI"
        g_strTable(48) = "ぐ,GU"
        g_strTable(49) = "げ,GE"
        g_strTable(50) = "ご,GO"
        g_strTable(51) = "ざ,ZA"
        g_strTable(52) = "じ,JI"
        g_strTable(53) = "ず,ZU"
        g_strTable(54) = "ぜ,ZE"
        g_strTable(55) = "ぞ,ZO"
        g_strTable(56) = "だ,DA"
        ' ぢ and づ use the same romaji as じ and ず.
        g_strTable(57) = "ぢ,JI"
        g_strTable(58) = "づ,ZU"
        g_strTable(59) = "で,DE"
        g_strTable(60) = "ど,DO"
        g_strTable(61) = "ば,BA"
        g_strTable(62) = "び,BI"
        g_strTable(63) = "ぶ,BU"
        g_strTable(64) = "べ,BE"
        g_strTable(65) = "ぼ,BO"
        g_strTable(66) = "ぱ,PA"
        g_strTable(67) = "ぴ,PI"
        g_strTable(68) = "ぷ,PU"
        g_strTable(69) = "ぺ,PE"
        g_strTable(70) = "ぽ,PO"
        g_strTable(71) = "ん,N"
        ' Table 2 holds only two-kana sounds ending in a small ゃ, ゅ or ょ. じゃ, じゅ and じょ are
        ' written JA, JU and JO without a Y.
        g_strTable2(1) = "きゃ,KYA"
        g_strTable2(2) = "きゅ,KYU"
        g_strTable2(3) = "きょ,KYO"
        g_strTable2(4) = "しゃ,SHA"
        g_strTable2(5) = "しゅ,SHU"
        g_strTable2(6) = "しょ,SHO"
        g_strTable2(7) = "ちゃ,CHA"
        g_strTable2(8) = "ちゅ,CHU"
        g_strTable2(9) = "ちょ,CHO"
        g_strTable2(10) = "にゃ,NYA"
        g_strTable2(11) = "にゅ,NYU"
        g_strTable2(12) = "にょ,NYO"
        g_strTable2(13) = "ひゃ,HYA"
        g_strTable2(14) = "ひゅ,HYU"
        g_strTable2(15) = "ひょ,HYO"
        g_strTable2(16) = "みゃ,MYA"
        g_strTable2(17) = "みゅ,MYU"
        g_strTable2(18) = "みょ,MYO"
        g_strTable2(19) = "りゃ,RYA"
        g_strTable2(20) = "りゅ,RYU"
        g_strTable2(21) = "りょ,RYO"
        g_strTable2(22) = "ぎゃ,GYA"
        g_strTable2(23) = "ぎゅ,GYU"
        g_strTable2(24) = "ぎょ,GYO"
        g_strTable2(25) = "じゃ,JA"
        g_strTable2(26) = "じゅ,JU"
        g_strTable2(27) = "じょ,JO"
        g_strTable2(28) = "びゃ,BYA"
        g_strTable2(29) = "びゅ,BYU"
        g_strTable2(30) = "びょ,BYO"
        g_strTable2(31) = "ぴゃ,PYA"
        g_strTable2(32) = "ぴゅ,PYU"
        g_strTable2(33) = "ぴょ,PYO"

        g_intLen = strWData.Length

        For g_intWork = 1 To g_intLen
            g_strN2 = ""
            g_strAfter = ""
            ' g_strN1 is the current kana, g_strN2 the next one and g_strAfter the one after that.
            ' At the last character both lookaheads stay empty, and at the second to last
            ' g_strAfter stays empty.
            g_strN1 = strWData.Substring(g_intWork - 1, 1)
            If g_intWork < g_intLen Then
                g_strN2 = strWData.Substring(g_intWork, 1)
                If (g_intWork + 1) < g_intLen Then
                    g_strAfter = strWData.Substring(g_intWork + 1, 1)
                End If
            End If
            g_strWork2 = ""
            g_strWork3 = ""

            '1音字の場合
            g_intWork2 = 1
            ' Finds the single-kana romaji by substring search through entries 1 to 71. A
            ' character found in no entry leaves g_strWork2 empty, so it adds nothing to the
            ' result.
            Do
                If g_strTable(g_intWork2).IndexOf(g_strN1) >= 0 Then
                    g_strAry2 = g_strTable(g_intWork2).Split(","c)
                    g_strWork2 = g_strAry2(1)
                    Exit Do
                End If
                g_intWork2 = g_intWork2 + 1
            Loop Until g_intWork2 > 71
            '促音の場合
            If g_strN2 = "っ" Then
                ' A small っ after the current kana doubles the first letter of the following
                ' kana's romaji. きって gives KI, then T taken from TE, then TE, making KITTE, and
                ' g_intWork skips the two kana used up.
                g_strBefor = ""
                g_strWork3 = ""
                ' Before ち the doubled letter is T rather than C. まっち gives MA plus T and skips
                ' only っ, so ち is converted on the next pass as CHI, giving MATCHI.
                If g_strAfter = "ち" Then
                    g_strResult = g_strResult & g_strWork2 & "T"
                    g_intWork = g_intWork + 1
                Else
                    g_intWork2 = 1
                    Do
                        If g_strTable(g_intWork2).IndexOf(g_strAfter) >= 0 Then
                            g_strAry2 = g_strTable(g_intWork2).Split(","c)
                            g_strWork3 = g_strAry2(1)
                            g_strResult = g_strResult & g_strWork2 & g_strWork3.Substring(0, 1) & g_strWork3

                            g_intWork = g_intWork + 2
                            Exit Do
                        End If
                        g_intWork2 = g_intWork2 + 1
                    Loop Until g_intWork2 > 71
                End If
            ElseIf (g_strN2 = "ゃ") OrElse (g_strN2 = "ゅ") OrElse (g_strN2 = "ょ") Then
                '拗音の場合
                g_strBefor = ""
                ' When the next kana is a small ゃ, ゅ or ょ, the pair is looked up in table 2 and
                ' the single romaji found above is not used. きょ gives KYO, and g_intWork skips the
                ' small kana.
                g_strWork3 = ""

                g_intWork2 = 1
                Do
                    If g_strTable2(g_intWork2).IndexOf(g_strN1 & g_strN2) >= 0 Then
                        g_strAry2 = g_strTable2(g_intWork2).Split(","c)
                        g_strWork3 = g_strAry2(1)
                        g_strResult = g_strResult & g_strWork3
                        g_intWork = g_intWork + 1
                        Exit Do
                    End If
                    g_intWork2 = g_intWork2 + 1
                Loop Until g_intWork2 > 33
            Else
                '長音・撥音の場合
                If g_strN1 = "お" AndAlso g_strN2 = "お" Then		 'おおた
                    ' These pairs drop the second vowel of a long sound. おお and おう give O, とう
                    ' gives TO and ろう gives RO, so おおた becomes OTA and, together with the final-う
                    ' rule below, とうきょう becomes TOKYO.
                    g_strResult = g_strResult & g_strWork2
                    g_intWork = g_intWork + 1
                ElseIf g_strN1 = "と" AndAlso g_strN2 = "う" Then		 'とうえん 
                    g_strResult = g_strResult & g_strWork2
                    g_intWork = g_intWork + 1
                ElseIf g_strN1 = "お" AndAlso g_strN2 = "う" Then
                    g_strResult = g_strResult & g_strWork2
                    g_intWork = g_intWork + 1
                ElseIf g_strN1 = "ろ" AndAlso g_strN2 = "う" Then		 'えいじろう
                    g_strResult = g_strResult & g_strWork2
                    g_intWork = g_intWork + 1

                ElseIf g_strN1 = "ん" AndAlso g_strN2 = "ば" Then
                    ' Before ば, ま, ぽ and ぺ, ん is written M and the following syllable is appended
                    ' here as fixed text, so なんば gives NAMBA. Only these four kana get this
                    ' treatment; ん before any other kana goes through the plain N.
                    g_strResult = g_strResult & "MBA"
                    g_intWork = g_intWork + 1
                ElseIf g_strN1 = "ん" AndAlso g_strN2 = "ま" Then		 'おんま
                    g_strResult = g_strResult & "MMA"
                    g_intWork = g_intWork + 1
                ElseIf g_strN1 = "ん" AndAlso g_strN2 = "ぽ" Then		 'おんぽ
                    g_strResult = g_strResult & "MPO"
                    g_intWork = g_intWork + 1
                ElseIf g_strN1 = "ん" AndAlso g_strN2 = "ぺ" Then
                    g_strResult = g_strResult & "MPE"
                    g_intWork = g_intWork + 1
                ElseIf g_strN1 = "う" AndAlso g_intWork = g_intLen Then
                Else
                    ' A う in the last position matches the empty branch above and is dropped, as
                    ' in きょう giving KYO. Every other kana appends its single romaji here.
                    g_strResult = g_strResult & g_strWork2
                End If
            End If
        Next
        Return g_strResult
    End Function

    '================================================================================================================
    '機能: 数量書式で返す
    '引数　	:strWData  as String	  検査対象文字列
    '戻値:数量書式の文字列
    '機能説明
    '================================================================================================================
    Public Function Convert_Suryo(ByVal strWData As String) As String
        ' Is_Numeric accepts forms such as 1e3 that Decimal.Parse's default style rejects. Such
        ' input passes the check, then throws, and ends in the Catch with an empty string. Numeric
        ' text gets thousands separators and two decimals, so 1234.5 gives 1,234.50.
        Dim g_decWork As Decimal = 0
        Convert_Suryo = ""

        Dim g_strWork As String = ""
        Try
            If Is_Numeric(strWData) Then
                g_decWork = Decimal.Parse(strWData)
                ' #,##0.00 rounds to two decimals and keeps at least one integer digit, so 0.456
                ' gives 0.46.
                g_strWork = g_decWork.ToString("#,##0.00")
            End If
            Convert_Suryo = g_strWork
        Catch ex As Exception
            Convert_Suryo = ""
        End Try

    End Function
    '================================================================================================================
    '機能: 数量書式で返す（桁区切りなし）
    '引数　	:strWData  as String	  検査対象文字列
    '戻値:数量書式の文字列
    '機能説明
    '================================================================================================================
    Public Function Convert_Suryo2(ByVal strWData As String) As String
        ' Same checks and failure path as Convert_Suryo, but #0.00 has no group separators. So
        ' 1234.5 gives 1234.50, and empty or non-numeric text gives an empty string.
        Dim g_decWork As Decimal = 0
        Convert_Suryo2 = ""

        Dim g_strWork As String = ""
        Try
            If Is_Numeric(strWData) Then
                g_decWork = Decimal.Parse(strWData)
                g_strWork = g_decWork.ToString("#0.00")
            End If
            Convert_Suryo2 = g_strWork
        Catch ex As Exception
            Convert_Suryo2 = ""
        End Try

    End Function


    '================================================================================================================
    '機能:数値型を書式設定した値で返す
    '引数　	:strWData  as String	  検査対象文字列
    '    　 :intWFlag as Integer    1:0の場合は空白を返す
    '    　 :intWKeta as Integer    整数桁数
    '    　 :intWKeta2 as Integer   小数部桁数
    '戻値:書式設定された文字列
    '機能説明
    '================================================================================================================
    Public Function Convert_Suti(ByVal strWData As String, ByVal intWFlag As Integer, ByVal intWKeta As Integer, ByVal intWKeta2 As Integer) As String
        ' Empty input returns an empty string. Input that IsNumeric rejects is returned unchanged
        ' rather than blanked, and any exception leaves the initial empty string.
        Dim g_intWork As Integer = 0
        Dim g_strWork As String = ""
        Dim g_decWork As Decimal = 0
        Dim g_strFormat As String = ""

        Convert_Suti = ""

        Try
            If strWData.Length > 0 Then
                If IsNumeric(strWData) Then
                    g_decWork = Decimal.Parse(strWData)

                    ' Zero is a special case. Flag 1 blanks it; otherwise it prints 0 with
                    ' intWKeta2 decimals, so 0.00 for 2.
                    If g_decWork = 0 Then
                        If intWFlag = 1 Then
                            g_strWork = ""
                        Else
                            g_strFormat = StrDup(1, "0"c)
                            If intWKeta2 > 0 Then
                                g_strFormat &= "." & StrDup(intWKeta2, "0"c)
                            End If
                            g_strWork = g_decWork.ToString(g_strFormat)
                        End If
                    Else
                        ' Non-zero values show decimals only when the input text itself contains a
                        ' period. 12.3456 with intWKeta2 2 gives 12.35, while 12 stays 12 even
                        ' when decimals are requested. intWKeta2 0 rounds the fraction away, so
                        ' 12.6 gives 13.
                        g_strFormat = "#0"
                        If strWData.IndexOf("."c) >= 0 Then
                            If intWKeta2 > 0 Then
                                g_strFormat &= "." & StrDup(intWKeta2, "0"c)
                            End If
                        End If
                        g_strWork = g_decWork.ToString(g_strFormat)
                    End If
                Else
                    g_strWork = strWData
                End If
                Convert_Suti = g_strWork
            End If
        Catch ex As Exception

        End Try

    End Function

    '================================================================================================================
    '機能:時間型を文字列化する
    '引数   :strWData as String    6桁の数字文字列
    '   :intWFlag as Integer     1:##:##:## 2:##時##分##秒 3:##:##
    '機能説明
    '================================================================================================================
    Public Function Convert_Time(ByVal strWData As String, ByVal intWFlag As Integer) As String
        ' Needs exactly 6 characters, read as HHmmss without checking that they are digits. 093015
        ' gives 09:30:15 for flag 1, 09時30分15秒 for flag 2 and 09:30 for flag 3. Any other length
        ' or flag gives an empty string.
        Convert_Time = ""
        If strWData.Length <> 6 Then
            Exit Function
        End If
        If intWFlag = 1 Then
            Convert_Time = strWData.Substring(0, 2) & ":" & strWData.Substring(2, 2) & ":" & strWData.Substring(4, 2)
        ElseIf intWFlag = 2 Then
            Convert_Time = strWData.Substring(0, 2) & "時" & strWData.Substring(2, 2) & "分" & strWData.Substring(4, 2) & "秒"
        ElseIf intWFlag = 3 Then
            Convert_Time = strWData.Substring(0, 2) & ":" & strWData.Substring(2, 2)
        End If
    End Function
    '================================================================================================================
    '機能: 先頭から指定文字数を残し、残りを代替え文字で置き換える
    '引数:  strWData as String      :文字列
    '    :intWKeta as Integer      :残す文字数
    '    :strWChar as String       :置き換え文字列
    '戻値:  変換後文字列
    '================================================================================================================
    Public Function Convert_Tokumei(ByVal strWData As String, ByVal intWKeta As Integer, ByVal strWChar As String) As String

        ' Keeps the first intWKeta characters and replaces each later character with the whole of
        ' strWChar, so ABCDEF with 2 and * gives AB****. A multi-character replacement makes the
        ' result longer. An intWKeta of 0 or less replaces everything, and one at or above the
        ' length returns the text unchanged. Empty input returns an empty string.
        Dim g_intWork As Integer = 0
        Dim g_intWork2 As Integer = 0
        Dim g_strWork As String = ""

        Convert_Tokumei = ""
        Try
            If strWData.Length > 0 Then
                g_intWork = strWData.Length
                For g_intWork2 = 1 To g_intWork
                    If g_intWork2 <= intWKeta Then
                        g_strWork = g_strWork & strWData.Substring(g_intWork2 - 1, 1)
                    Else
                        g_strWork = g_strWork & strWChar
                    End If
                Next
                Convert_Tokumei = g_strWork
            End If
        Catch ex As Exception

        End Try

    End Function
    '================================================================================================================
    '機能:指定フォルダーが存在しなければ作成する
    '引数　	:strWForder as String :作成するフォルダー名
    '戻値:0:正常 1:エラー
    '機能説明
    '================================================================================================================
    Public Function Create_Forder(ByVal strWForder As String) As Integer
        ' Same behavior as Check_Forder: missing parents are created too, an existing folder is
        ' left alone with result 0, and any exception is swallowed and reported as 1.
        Create_Forder = 0
        Try
            If Not System.IO.Directory.Exists(strWForder) Then
                System.IO.Directory.CreateDirectory(strWForder & "\")
            End If
        Catch ex As Exception
            'エラー発生時の処理をここに記述します
            Create_Forder = 1
        End Try
    End Function
    '================================================================================================================
    '機能:本日の日付で指定フォーマットのフォルダー名を返す
    '引数　	:intWFlag as Integer :1：yyyy\MM\dd  それ以外:yyyy\MM
    '戻値:作成するフォルダー名
    '機能説明
    '================================================================================================================
    Public Function CreateForderName2Date(ByVal intwFlag As Integer) As String
        ' Builds a relative path from today's date with no leading or trailing backslash. On
        ' 2024/03/05, flag 1 gives 2024\03\05 and any other flag gives 2024\03.
        ' Put_LogData_MonthInDay uses the flag-2 form for its monthly folders.
        Dim g_strWork As String
        If intwFlag = 1 Then
            g_strWork = DateTime.Today.ToString("yyyy") & "\" & DateTime.Today.ToString("MM") & "\" & DateTime.Today.ToString("dd")
        Else
            g_strWork = DateTime.Today.ToString("yyyy") & "\" & DateTime.Today.ToString("MM")
        End If

        Return g_strWork
    End Function
    '================================================================================================================
    '機能:ファイルを強制的にコピーする
    '引数　	:strwFrom　as String :コピーもと
    '    　 :strwTo as String   :コピー先
    '戻値    0:正常 1:エラー
    '機能説明
    '================================================================================================================
    Public Function File_Copy(ByVal strwFrom As String, ByVal strwTo As String) As Integer
        ' An existing destination is overwritten because the third argument is True. Any failure,
        ' such as a missing source or a locked target, returns 1 instead of throwing.
        Try
            System.IO.File.Copy(strwFrom, strwTo, True)
            File_Copy = 0
        Catch ex As Exception
            'エラー発生時の処理をここに記述します
            File_Copy = 1
        End Try
    End Function
    '================================================================================================================
    '機能:ファイルを移動する
    '引数　	:strwFrom　as String :移動もと
    '    　 :strwTo as String   :移動先
    '戻値    0:正常 1:エラー
    '機能説明
    '================================================================================================================
    Public Function File_Move(ByVal strwFrom As String, ByVal strwTo As String) As Integer
        Try
            ' File.Move does not overwrite, so a destination that already exists ends in the Catch
            ' with result 1, as does a missing source. Debug.Print writes the message only when
            ' the DEBUG constant is defined.
            System.IO.File.Move(strwFrom, strwTo)
            Return 0
        Catch ex As Exception
            Debug.Print(ex.Message)
            Return 1
        End Try

    End Function
    '================================================================================================================
    '機能:指定ファイルが存在してるかチェックする
    '引数　	:strWFileName as String :ファイル名
    '戻値:True:存在する False:存在しない
    '機能説明
    '================================================================================================================
    Public Function File_Found(ByVal strWFileName As String) As Boolean
        ' File.Exists never throws. It returns False for a folder, for an empty or invalid path
        ' and where access is denied.
        If System.IO.File.Exists(strWFileName) Then
            Return True
        Else
            Return False
        End If
    End Function

    '================================================================================================================
    '機能:和暦の表示フォーマットを返す
    '引数　	:tday as Date :変換元
    '    　 :intWFlag as Integer 1:"YYYY年MM月D日" それ以外:"YYYY年MM月"
    '戻値    平成16年4月21日
    '機能説明
    '================================================================================================================
    Public Function FormatJPCalendar(ByVal tday As DateTime, ByVal intWFlag As Integer) As String
        ' GetEra numbers Meiji as 1, so iGN - 1 indexes strGE. {1:00} pads the era year to two
        ' digits, so year 6 is written 06.
        Dim iGN As Integer       '# Gengo Number #
        Dim strGE(4) As String

        Dim jpc As New System.Globalization.JapaneseCalendar
        iGN = jpc.GetEra(tday)
        strGE(0) = "明治"
        strGE(1) = "大正"
        strGE(2) = "昭和"
        strGE(3) = "平成"
        strGE(4) = "令和"

        Select Case iGN
            Case 1 To 5  '5は令和
                If intWFlag = 1 Then
                    Return String.Format("{0}{1:00}年M月d日", strGE(iGN - 1), jpc.GetYear(tday))
                Else
                    Return String.Format("{0}{1:00}年M月", strGE(iGN - 1), jpc.GetYear(tday))
                End If

            Case Else
                ' An era number outside 1 to 5 returns the literal text yyyy/MM/dd, not a
                ' formatted date.
                Return "yyyy/MM/dd"
        End Select
    End Function
    '================================================================================================================
    '機能:数値型を指定書式の文字列で返す
    '引数　	:decwork　as Decimal :変換する数値
    '    　 :strWFormat as String:ex "##,###"
    '戻値:"###,###"
    '機能説明Format_Value_Point(decWork, "##,###")
    '================================================================================================================
    Public Function Format_Value_Point(ByVal decWork As Decimal, ByVal strWFormat As String) As String
        ' The pattern is a .NET custom numeric format applied in the current culture. With ##,###
        ' the value 1234567.8 gives 1,234,568, and 0 gives an empty string because # prints no
        ' insignificant zero.
        Dim g_strResult As String = ""
        g_strResult = decWork.ToString(strWFormat)
        Return g_strResult
    End Function
    '================================================================================================================
    '機能: アプリケーションのexe名を返す　拡張子つき
    '戻値:拡張子つき　ex) XXXX.exe
    '機能説明
    '================================================================================================================

    Public Function Get_AppExeName() As String
        Dim g_strWork As String = ""
        ' ExecutablePath is the full path of the running exe, and only its file name with
        ' extension is kept.
        g_strWork = System.IO.Path.GetFileName(Application.ExecutablePath)
        Return g_strWork
    End Function
    '================================================================================================================
    '機能: アプリケーションのexe名を返す
    '戻値:拡張子なし　Ex"XXXX"
    '機能説明
    '================================================================================================================
    Public Function Get_AppExeName2() As String
        Dim g_strWork As String = ""
        ' Same source path with the extension removed, so an exe at C:\App\Tool.exe gives Tool.
        g_strWork = System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath)
        Return g_strWork
    End Function
    '================================================================================================================
    '機能: アプリケーションのパスを返す
    '機能説明
    '================================================================================================================
    Public Function Get_AppPath() As String
        ' StartupPath is the folder that holds the executable, returned without a trailing
        ' backslash.
        Return Application.StartupPath
    End Function
    '================================================================================================================
    '機能: アプリケーションのパスを返す（実行アセンブリの場所）
    '機能説明
    '================================================================================================================
    Public Function Get_AppPath2() As String
        ' Uses the location of the assembly that contains this module, which is the exe folder
        ' when the module is built into the exe. Log_Write builds its log folder from this value.
        Return System.IO.Path.GetDirectoryName( _
            System.Reflection.Assembly.GetExecutingAssembly.Location)
    End Function
    '=============================================================================================================
    '機能：アプリケーションオブジェクトから
    '      起動時のコマンドラインを表示するための文字列を返す
    '
    'My.Application.CommandLineArgsをスペース区切りで返す
    'XXXX.exe A B C  とすると　「A B C 」が返る
    '=============================================================================================================
    Public Function Get_CommandLine() As String
        ' Appends every argument followed by one space, so A B C gives A B C with a trailing
        ' space, and no arguments give an empty string. Quotes are not restored, so an argument
        ' that contained spaces cannot be told apart afterwards.
        Dim stCommandLine As String

        stCommandLine = ""
        For Each item As String In My.Application.CommandLineArgs
            stCommandLine &= item & " "
        Next

        ' The text is also stored in the shared strStartUpCommand field, replacing any earlier
        ' value, so other code can read it once this has run.
        strStartUpCommand = stCommandLine

        Return stCommandLine
    End Function
    '================================================================================================================
    '機能:フォルダー以下のファイルのリストをリストボックスに返す
    '引数　	:strWForder as String    :Forder名
    '    　  :strWFillter as String       :"*.*"
    '    　  :objListBox as ListBox       :listbox
    '機能説明　GetFiles_AddListbox(FindAddress,"*.avi",objList)
    '================================================================================================================
    Public Sub GetFiles_AddListbox(ByVal strWForder As String, ByVal strWFillter As String, ByRef objListBox As ListBox)
        ' Searches every subfolder for the filter and lists full paths. GetFiles runs before
        ' Clear, so a missing folder or an unreadable subfolder throws with the previous items
        ' still in place. On success the old items are replaced.
        Dim files As String() = System.IO.Directory.GetFiles(strWForder, strWFillter, System.IO.SearchOption.AllDirectories)
        objListBox.Items.Clear()
        objListBox.Items.AddRange(files)
    End Sub
    '================================================================================================================
    '機能:フォームにあるコントロール配列を返す
    '引数　	:frm　as System.Windows.Forms.Form　:フォーム
    '    　 :name as String    :配列の名前
    '戻値:コントロール配列
    '機能説明
    '================================================================================================================
    Public Function GetControlArrayByName(ByVal frm As System.Windows.Forms.Form,
    ByVal name As String) As Object
        'コントロールを格納する配列(*1)
        Dim ctrls As New ArrayList
        'コントロールを1個ずつ取得してみる(*2)
        Dim i As Integer = 1
        ' Probes name1, name2 and so on through FindControlByFieldName, and stops at the first
        ' number that finds nothing. A gap ends the scan: Button1, Button2 and Button4 yield only
        ' the first two. A member that exists but holds Nothing also ends it.
        Do
            '配列要素の名前を作り、コントロールならば取得
            Dim o As Object = FindControlByFieldName(frm, name & i.ToString())
            i = i + 1

            'コントロールでなかったら配列要素はもうないものとみなす
            If o Is Nothing Then
                Exit Do
            End If

            'コントロールならば、配列に追加していく
            ctrls.Add(o)
        Loop While True

        '一つも取得できなかったらnullを返す
        If ctrls.Count = 0 Then
            ' Nothing is returned when name1 itself is missing, so callers must test for it before
            ' indexing.
            Return Nothing

            'コントロール配列を返す(*3)
        Else
            ' The array is typed by the first element's runtime type, for example TextBox(). A
            ' later element of a type that cannot be cast to it makes ToArray throw
            ' InvalidCastException.
            Return ctrls.ToArray(ctrls(0).GetType())
        End If
    End Function

    '================================================================================================================
    '機能:オープンファイルダイアログを開き、選択されたファイル名を返す
    '引数　	:strWFileName as String :初期表示するファイル名
    '    　 :strWPath as String   :初期表示をするフォルダー
    '    　 :strWFillter as String :"CSVファイル|*.csv"
    '    　 :strWTitle as String   :"ファイルを開く"
    '戻値:指定されたファイル名称。キャンセルの場合　空白
    '機能説明
    '================================================================================================================
    Public Function Get_FileName(ByVal strWFileName As String, ByVal strWPath As String, _
                                  ByVal strWFillter As String, ByVal strWTitle As String) As String
        ' Returns the chosen path on OK and an empty string on Cancel. CheckFileExists is off, so
        ' a typed name that does not exist can be returned.
        Dim g_obj As System.Windows.Forms.OpenFileDialog

        Try
            g_obj = New System.Windows.Forms.OpenFileDialog()
            Get_FileName = ""

            'はじめに「ファイル名」で表示される文字列を指定する
            g_obj.FileName = strWFileName
            '初期表示するフォルダーを指定する
            g_obj.InitialDirectory = strWPath

            '「ファイルの種類」に表示される選択肢を指定する
            '指定しないとすべてのファイルが表示される
            g_obj.Filter = strWFillter

            '「ファイルの種類」ではじめに選択されるものを指定する
            g_obj.FilterIndex = 1

            'タイトルを設定する
            g_obj.Title = strWTitle

            'ダイアログボックスを閉じる前に現在のディレクトリを復元するようにする
            g_obj.RestoreDirectory = True
            '存在しないファイルが指定されても警告を表示しない
            g_obj.CheckFileExists = False

            '存在しないパスが指定されたとき警告を表示する
            'デフォルト値はTrue
            g_obj.CheckPathExists = True

            '複数のファイルを選択できないようにする
            g_obj.Multiselect = False

            '「読み取り専用ファイルとして開く」チェックボックスを表示する
            g_obj.ShowReadOnly = True
            g_obj.ReadOnlyChecked = True

            'ファイル名の妥当性を検証する
            g_obj.ValidateNames = True


            'ダイアログを表示する
            If g_obj.ShowDialog() = DialogResult.OK Then

                'OKボタンがクリックされたとき選択されたファイル名を返す
                Get_FileName = g_obj.FileName
            Else

                Get_FileName = "" '空白
            End If


            'オブジェクトを破棄する
            g_obj.Dispose()
        Catch ex As Exception
            ' Errors are shown to the user here and not rethrown, so the caller sees a failure
            ' only as an empty string.
            MessageBox.Show("エラー発生：" & ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Get_FileName = ""
        End Try

    End Function
    '================================================================================================================
    '機能:ファイル名＋拡張子完全パスから 拡張子付ファイル名を返す
    '引数:strWorkFull　as String:ファイル名を抜き出すフルパス
    '戻値:拡張子付ファイル名
    '機能説明
    '================================================================================================================
    Public Function Get_FileNameInFullPath(ByVal strWorkFull As String) As String
        Get_FileNameInFullPath = ""
        For g_intWork As Integer = strWorkFull.Length To 1 Step -1
            If strWorkFull.Substring(g_intWork - 1, 1) = "\" Then
                Get_FileNameInFullPath = strWorkFull.Substring(g_intWork, strWorkFull.Length - g_intWork)
                Exit For
            End If
        Next
        Return Get_FileNameInFullPath
    End Function
    '================================================================================================================
    '機能:URLから 拡張子付ファイル名を返す
    '引数:strwFullURL as string  :ファイル名を抜き出すURL
    '戻値:拡張子付ファイル名
    '機能説明
    '================================================================================================================
    Public Function Get_FileNameInURL(ByVal strwFullURL As String) As String

        ' Same backward scan on /, so a/b/page.html gives page.html. Text without a slash, or
        ' ending in one, returns an empty string. Anything after the last slash, such as a query
        ' string, stays in the result.
        Get_FileNameInURL = ""
        For g_intWork As Integer = strwFullURL.Length To 1 Step -1
            If strwFullURL.Substring(g_intWork - 1, 1) = "/" Then
                Get_FileNameInURL = strwFullURL.Substring(g_intWork, strwFullURL.Length - g_intWork)
                Exit For
            End If
        Next

        Return Get_FileNameInURL
    End Function
    '================================================================================================================
    '機能:フォルダー選択ダイアログで選択されたフォルダーの文字列を返す
    '	:FolderBrowserDialogコントロールを表示する。
    '引数　	:strwTitle as String    :説明
    '    　 :strwDefault as String  :初期選択するフォルダー
    '戻値:指定されたフォルダー文字列
    '================================================================================================================
    Public Function Get_Forder(ByVal strwTitle As String, ByVal strwDefault As String) As String
        ' A backslash is added to the default before it becomes SelectedPath. Cancel returns an
        ' empty string and OK returns the selected folder.
        Dim fbd As New FolderBrowserDialog
        '初期選択するフォルダを指定する
        '　指定しないとマイコンピュータのフォルダが表示される
        fbd.SelectedPath = strwDefault & "\"

        'ダイアログに新規作成ボタンを表示する
        fbd.ShowNewFolderButton = True

        'タイトル（説明）を指定する
        fbd.Description = strwTitle
        'ダイアログを表示する
        If (fbd.ShowDialog() = DialogResult.OK) Then
            '選択されたフォルダを返す
            Return fbd.SelectedPath
        Else
            Return ""
        End If
    End Function

    '================================================================================================================
    '機能:フォルダー＋拡張子完全パス名を渡して、フォルダー名を返す
    '引数:strWFullFileName as String　:フォルダーを抜き出すフルパス
    '戻値:フォルダー名
    '機能説明
    '================================================================================================================


    Public Function Get_Forder_FullPath(ByVal strWFullFileName As String) As String
        ' Returns everything before the last backslash, without the separator. C:\data\a.csv gives
        ' C:\data, and C:\a.csv gives C:. Text with no backslash returns an empty string.
        Get_Forder_FullPath = ""
        For g_intWork As Integer = strWFullFileName.Length To 1 Step -1
            If strWFullFileName.Substring(g_intWork - 1, 1) = "\" Then
                Get_Forder_FullPath = strWFullFileName.Substring(0, g_intWork - 1)
                Exit For
            End If
        Next

        Return Get_Forder_FullPath
    End Function
    '================================================================================================================
    '機能:URLを渡して、フォルダー部分を返す
    '引数:strWFullUrl as String　:フォルダーを抜き出すURL
    '戻値:フォルダー名
    '機能説明
    '================================================================================================================
    Public Function Get_Forder_FullURL(ByVal strWFullUrl As String) As String
        ' Returns everything before the last slash, so a/b/page.html gives a/b and a trailing
        ' slash is just removed. Text without a slash returns an empty string.
        Get_Forder_FullURL = ""
        For g_intWork As Integer = strWFullUrl.Length To 1 Step -1
            If strWFullUrl.Substring(g_intWork - 1, 1) = "/" Then
                Get_Forder_FullURL = strWFullUrl.Substring(0, g_intWork - 1)
                Exit For
            End If
        Next
        Return Get_Forder_FullURL
    End Function

    '================================================================================================================
    '機能:指定された日付の月末日を返す
    '引数:strwDate as String
    '戻値:月末日　yyyy/MM/dd
    '================================================================================================================
    Public Function Get_GetumatuDay(ByVal strwDate As String) As String
        Dim dtWorkDate As DateTime
        Dim dtWorkDay As Date
        ' Parsed with the current culture, and invalid text throws to the caller.
        dtWorkDate = Convert.ToDateTime(strwDate)
        ' Moves to the first day of the next month and steps back one day. DateSerial rolls month
        ' 13 into January of the next year, so 2024/12/10 gives 2024/12/31, and 2024/02/10 gives
        ' 2024/02/29.
        dtWorkDay = DateSerial(dtWorkDate.Year, dtWorkDate.Month + 1, 1).AddDays(-1)
        Return dtWorkDay.ToString("yyyy/MM/dd")
    End Function


    ''' <summary>
    ''' Returns the fiscal year that starts in April: January to March belong to the year before, so
    ''' 2024/03/31 gives 2023 and 2024/04/01 gives 2024. Unparseable input returns an empty string.
    ''' </summary>
    Public Function Get_Nendo(ByVal strWDate As String) As String
        Dim dtDate As Date
        Dim g_intWork As Int32 = 0
        Dim g_strWork As String = ""

        Try
            dtDate = Convert.ToDateTime(strWDate)
            g_intWork = Year(dtDate)
            If Month(dtDate) <= 3 Then
                g_intWork = g_intWork - 1
            End If
            g_strWork = g_intWork.ToString
        Catch ex As Exception
            g_strWork = ""
        End Try
        Return g_strWork
    End Function

    '================================================================================================================
    '機能:和暦の現在日付を返す
    '引数:strwFormat as string   :指定するフォーマット
    '    :intGengo as Integer    :2:年号を略号(H)にする
    '戻値:平成18年05月13日(金)
    '機能説明
    '================================================================================================================
    Public Function Get_WarekiToday(ByVal strwFormat As String, ByVal intGengo As Integer) As String
        ' "ggyy年MM月dd日(ddd)"
        Dim jpci As New System.Globalization.CultureInfo("ja-JP")
        ' Setting JapaneseCalendar on a ja-JP culture makes the g and yy patterns print the era
        ' name and era year instead of Gregorian values.
        jpci.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar()
        Dim s As String = Today.ToString(strwFormat, jpci)

        If intGengo = 2 Then
            ' Only the text 平成 is replaced with H. Other era names stay in kanji whatever intGengo
            ' is.
            s = s.Replace("平成", "H")
        End If

        Return s

    End Function
    '================================================================================================================
    '機能:文字列がすべて文字かどうかチェックする
    '引数:strWTarget　：as String  :チェック文字列
    '戻値:True:該当　False:該当なし
    '機能説明
    '================================================================================================================
    Public Function Is_Alphabet(ByVal strWTarget As String) As Boolean
        ' Char.IsLetter accepts any Unicode letter, so kana and kanji pass as well as A to Z,
        ' while digits, spaces and punctuation fail. Empty input returns False.
        Dim g_intLen As Integer = 0
        Dim g_intWork As Integer = 0

        Is_Alphabet = False

        If strWTarget.Length > 0 Then
            g_intLen = strWTarget.Length
            For g_intWork = 1 To g_intLen
                If Char.IsLetter(strWTarget, g_intWork - 1) = False Then
                    Return False
                End If
            Next
            Is_Alphabet = True
        End If

        Return Is_Alphabet
    End Function
    '================================================================================================================
    '機能:文字列がすべてひらがなかどうかチェックする
    '引数:strWTarget as String  :チェック文字列
    '戻値:True:該当　False:該当なし
    '機能説明
    '================================================================================================================
    Public Function Is_Hiragana(ByVal strWTarget As String) As Boolean
        'ひらがなだけの文字列の場合
        If System.Text.RegularExpressions.Regex.IsMatch(strWTarget, "^\p{IsHiragana}+$") Then
            ' + needs at least one character, so an empty string returns False. ー lies in the
            ' Katakana block, so らーめん returns False.
            Return True
        Else
            Return False
        End If
    End Function
    '================================================================================================================
    '機能:ひらがな一文字（長音を含む）の場合、Trueを返す
    '引数:chrWChar as Char  :チェック文字
    '戻値:True:該当　False:該当なし
    '機能説明
    '================================================================================================================
    Public Function Is_Hiragana1(ByVal chrWChar As Char) As Boolean
        ' Covers U+3041 to U+309F plus two Katakana-block code points, ー (U+30FC) and U+30A0, so ー
        ' counts as hiragana here although Is_Hiragana rejects it.
        Return (ChrW(&H3041) <= chrWChar AndAlso chrWChar <= ChrW(&H309F)) OrElse
            chrWChar = ChrW(&H30FC) OrElse chrWChar = ChrW(&H30A0)
    End Function
    '================================================================================================================
    '機能:文字列がすべてカタカナかどうかチェックする
    '引数:strWTarget as String  :チェック文字列
    '戻値:True:該当　False:該当なし
    '機能説明
    '================================================================================================================
    Public Function Is_Katakana(ByVal strWTarget As String) As Boolean
        'カタカナだけの文字列の場合
        If System.Text.RegularExpressions.Regex.IsMatch(strWTarget, "^\p{IsKatakana}+$") Then
            ' Full-width only. The Katakana block U+30A0 to U+30FF includes ー and ・, but
            ' half-width ｱｲｳ falls outside and returns False. Empty input returns False.
            Return True
        Else
            Return False
        End If
    End Function
    '================================================================================================================
    '機能:全角・半角カタカナと長音だけの文字列かどうか
    '引数    :strWTarget as String  :チェック文字列
    '戻値:True:該当　False:該当なし
    '機能説明
    '================================================================================================================
    Public Function Is_KatakanaAll(ByVal strWTarget As String) As Boolean
        'カタカナ(全角半角)と長音だけの文字列ならば
        If System.Text.RegularExpressions.Regex.IsMatch(strWTarget,
                                      "^[\p{IsKatakana}\u31F0-\u31FF\u3099-\u309C\uFF65-\uFF9F]+$") Then
            ' Adds to the Katakana block the small-katakana extension U+31F0 to U+31FF, the
            ' combining and spacing voicing marks U+3099 to U+309C, and the half-width range
            ' U+FF65 to U+FF9F. Empty input returns False.
            Return True
        Else
            Return False
        End If
    End Function
    '================================================================================================================
    '機能:カタカナ（半角を含む）であることの確認
    '引数:strWTarget as String  :チェック文字列
    '戻値:True:該当　False:該当なし
    '機能説明
    '================================================================================================================
    Public Function Is_KatakanaHalf(ByVal strWTarget As String) As Boolean
        'カタカナ(半角を含む)だけの文字列ならば
        If System.Text.RegularExpressions.Regex.IsMatch(strWTarget, "^[\p{IsKatakana}\uFF65-\uFF9F]+$") Then
            ' Like Is_KatakanaAll without the extension and voicing-mark ranges, so a small
            ' katakana at U+31F0 returns False here but True there.
            Return True
        Else
            Return False
        End If
    End Function
    '================================================================================================================
    '機能:１文字が半角カタカナならば、Trueを返す
    '引数    chrWChar as a Char
    '戻値:True:該当　False:該当なし
    '機能説明
    '================================================================================================================
    Public Function Is_Katakana1(ByVal chrWChar As Char) As Boolean
        ' The range U+FF65 to U+FF9F covers half-width katakana with the half-width middle dot and
        ' sound marks. Full-width katakana return False.
        Return (chrWChar >= ChrW(&HFF65) AndAlso chrWChar <= ChrW(&HFF9F))
    End Function
    '================================================================================================================
    '機能:１文字が全角カタカナかどうか
    '引数    :chrWChar as Char  :チェック文字
    '戻値:True:該当　False:該当なし
    '機能説明
    '================================================================================================================
    Public Function Is_KatakanaWide1(ByVal chrWChar As Char) As Boolean
        ' Uses the same three ranges as the full-width part of Is_KatakanaAll, applied to one
        ' character. Half-width kana return False.
        Return (ChrW(&H30A0) <= chrWChar AndAlso chrWChar <= ChrW(&H30FF)) OrElse
            (ChrW(&H31F0) <= chrWChar AndAlso chrWChar <= ChrW(&H31FF)) OrElse
            (ChrW(&H3099) <= chrWChar AndAlso chrWChar <= ChrW(&H309C))
    End Function
    '================================================================================================================
    '機能: 数値として解釈できる文字列かどうかを返す　符号・カンマを含む
    '引数　	:stWTarget as String　:チェック対象文字列
    '戻値 True :該当   False :該当なし
    '機能説明
    '================================================================================================================
    Public Function Is_Numeric(ByVal stWTarget As String) As Boolean
        ' NumberStyles.Any with a Nothing provider uses the current culture. It accepts signs,
        ' group separators, a decimal point, exponents, parentheses, surrounding spaces and the
        ' currency symbol, so 1,234, (5) and 1e3 all return True. Empty text and Nothing return
        ' False without throwing, and the parsed value is discarded.
        Is_Numeric = Double.TryParse(stWTarget, Globalization.NumberStyles.Any, Nothing, 0)
    End Function
    '================================================================================================================
    '機能:１文字が全角ひらがなまたは全角カタカナかを確認する
    '引数　    chrWChar As Char
    '戻値:True:該当　False:該当なし
    '機能説明
    '================================================================================================================
    Public Function Is_Zenkaku_Kana_Hiragana(ByVal chrWChar As Char) As Boolean
        ' The union of Is_Hiragana1 and Is_KatakanaWide1 for one character. Half-width kana and
        ' kanji return False.
        Return (ChrW(&H3041) <= chrWChar AndAlso chrWChar <= ChrW(&H309F)) OrElse
            chrWChar = ChrW(&H30FC) OrElse chrWChar = ChrW(&H30A0) OrElse
            (ChrW(&H30A0) <= chrWChar AndAlso chrWChar <= ChrW(&H30FF)) OrElse
            (ChrW(&H31F0) <= chrWChar AndAlso chrWChar <= ChrW(&H31FF)) OrElse
            (ChrW(&H3099) <= chrWChar AndAlso chrWChar <= ChrW(&H309C))
    End Function
    '================================================================================================================
    '機能:ログに書き出す
    '引数:strWData, strWData2 as String
    '機能説明
    '================================================================================================================
    Public Function Log_Write(ByVal strWData As String, ByVal strWData2 As String) As Integer
        Dim g_strFolder As String
        Dim g_strFIleName As String

        ' Logs go in a log folder next to the assembly, and Put_LogData_MonthInDay adds yyyy\MM.
        ' So a call on 2024/03/05 appends to log\2024\03\05.csv.
        g_strFolder = Get_AppPath2() & "\log"
        ' The file name is only the day of the month, padded to two digits, and the month folder
        ' keeps different months apart.
        g_strFIleName = Date.Today.Day.ToString("00")

        ' An empty strWData writes nothing, and the result is 0 either way. A Nothing strWData
        ' throws on Length.
        If strWData.Length > 0 Then
            Put_LogData_MonthInDay(g_strFolder, g_strFIleName & ".csv", strWData, strWData2)
        End If

        Return 0
    End Function
    ''' <summary>
    ''' Appends strWData to the file strWName inside a folder tree built from the numeric code.
    ''' Returns 0 on success and -1 on any failure, including a code that is not an integer.
    ''' </summary>
    Public Function Put_Data_PatientCode(ByVal strWKCode As String, ByVal strWBaseForder As String, ByVal strWName As String, ByVal strWData As String) As Integer
        Dim g_strFolder As String = ""
        Dim g_strFileName As String = ""

        Dim g_intCode As Integer = 0
        Dim g_intCode1 As Integer = 0
        Dim g_intCode2 As Integer = 0
        Dim g_intReturn As Integer = 0


        Try
            '----患者コード配下のフォルダー名を作成する
            'フォルダーの作成
            g_intCode = Integer.Parse(strWKCode)            '1345
            ' Floor division gives the thousands and hundreds buckets: code 1345 gives 1000 and
            ' 1300, so the folder is base\1000\1300\1345. Leading zeros are lost, since 01345
            ' parses to 1345.
            g_intCode1 = Math.Floor(g_intCode / 1000) * 1000
            g_intCode2 = Math.Floor(g_intCode / 100) * 100

            g_strFolder = strWBaseForder & "\" & g_intCode1.ToString & "\" & g_intCode2.ToString & "\" & _
                          g_intCode.ToString
            If Not System.IO.Directory.Exists(g_strFolder) Then
                System.IO.Directory.CreateDirectory(g_strFolder & "\")
            End If

            '追記出力でデータを書き出す
            g_strFileName = g_strFolder & "\" & strWName
            ' Opening with append True creates the file when it is missing and writes at the end
            ' otherwise. Bytes are written in Encoding.Default, and no line break is added, so the
            ' caller must include one.
            Dim g_sr As New System.IO.StreamWriter(g_strFileName, True, System.Text.Encoding.Default)
            g_sr.Write(strWData)
            g_sr.Close()
            g_intReturn = 0
        Catch ex As Exception
            g_intReturn = -1
        End Try

        Return g_intReturn
    End Function
    '================================================================================================================
    '機能:年月単位フォルダー、日付単位のファイル名でログを書き出す
    '引数:strwForder as string:追加で作成するフォルダー名
    '    :strwFileName as string:拡張子つきファイル名
    '    :strWData as String　 書き出しデータ
    '機能説明
    '================================================================================================================
    Public Sub Put_LogData_MonthInDay(ByVal strWForder As String, _
                                  ByVal strWFileName As String, _
                                  ByVal strWData As String, ByVal strWData2 As String)
        ' Builds strWForder\yyyy\MM from today's date through CreateForderName2Date(2), creates it
        ' when missing, then appends one line to strWFileName inside it.
        Dim g_strWork As String = String.Empty
        Dim g_strFullFileName As String = String.Empty

        Try
            g_strWork = CreateForderName2Date(2)
            g_strFullFileName = strWForder & "\" & g_strWork

            '指定されたフォルダーがなければ作成する
            If Not System.IO.Directory.Exists(g_strFullFileName) Then
                System.IO.Directory.CreateDirectory(g_strFullFileName & "\")
            End If

            '追記出力でログを書き出す
            g_strFullFileName &= "\" & strWFileName
            Dim g_sr As New System.IO.StreamWriter(g_strFullFileName, True, System.Text.Encoding.Default)
            ' Each line is timestamp, assembly name, strWData and strWData2 separated by commas
            ' and ending in CRLF, for example 2024/03/05 14:07:09,app,data,detail. Any failure is
            ' swallowed, so a lost line is not reported to the caller.
            g_sr.Write(DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & "," & My.Application.Info.AssemblyName & "," & strWData & "," & strWData2 & vbCrLf)
            g_sr.Close()
        Catch ex As Exception
        End Try
    End Sub
    '================================================================================================================
    '機能:レジストリにカレントユーザー起動時のアプリケーション起動登録をする
    '引数:アプリケーションの完全パスは  Application.ExecutablePath
    '機能説明
    '================================================================================================================
    Public Sub SetCurrentVersionRun()
        ' Writes a value named after ProductName under the current user's Run key, holding the exe
        ' path, which Windows starts at that user's logon. Calling again overwrites the same
        ' value.
        Dim g_Reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(
                                       "Software\Microsoft\Windows\CurrentVersion\Run", True)
        g_Reg.SetValue(System.Windows.Forms.Application.ProductName, Application.ExecutablePath)
        g_Reg.Close()
    End Sub
    '================================================================================================================
    '機能:指定されたコンボボックスに、フォント名を追加する
    '引数:objWork as ComboBox  :コンボボックス名
    '機能説明
    '================================================================================================================
    Public Sub Set_FonttoComb(ByVal objWork As ComboBox)
        ' FontFamily.Families lists the installed font families. Names are appended without
        ' clearing, so a second call adds them again.
        Dim g_fFam As Drawing.FontFamily
        For Each g_fFam In FontFamily.Families
            objWork.Items.Add(g_fFam.Name)
        Next
    End Sub
    '================================================================================================================
    '機能:ウィンドゥの大きさを指定されたコントロールの大きさにする
    '引数:　なし
    '機能説明
    '================================================================================================================
    Public Function SetWindowBounds() As Integer

    End Function
    '=============================================================================================================
    '機能：プロセス実行する
    '引数:strWExename as String,:実行ファイル名
    '    :strPar as String,:使用するパラメータ("")するとなし
    '    :intWSize as Integer:  1:Hidden 2:Minimized 3:Normal
    '=============================================================================================================
    Public Function Strat_Process(ByVal strWExename As String, ByVal strWPar As String, ByVal intWSize As Integer) As Integer
        ' With UseShellExecute False the file must be an executable, not a document opened by
        ' association. The function returns 0 as soon as Start succeeds, without waiting, and 1
        ' when Start throws, for example on a missing file.
        Dim g_Process As New System.Diagnostics.Process
        Try
            g_Process.StartInfo.UseShellExecute = False
            g_Process.StartInfo.RedirectStandardOutput = False
            g_Process.StartInfo.FileName = strWExename
            ' An empty parameter string leaves Arguments unset. A Nothing one throws on Length and
            ' returns 1.
            If strWPar.Length <> 0 Then
                g_Process.StartInfo.Arguments = strWPar
            End If
            g_Process.StartInfo.CreateNoWindow = True
            ' intWSize values other than 1, 2 and 3 keep the default window style.
            If intWSize = 1 Then
                g_Process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            ElseIf intWSize = 2 Then
                g_Process.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
            ElseIf intWSize = 3 Then
                g_Process.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            End If

            g_Process.Start()
            Strat_Process = 0
        Catch ex As Exception
            Strat_Process = 1
        End Try
    End Function
    '=============================================================================================================
    '機能：プロセス実行する
    '      60秒まで終了を待つ
    '引数:strWExename as String,:実行ファイル名
    '    :strPar as String,:使用するパラメータ("")するとなし
    '    :intWSize as Integer:  1:Hidden 2:Minimized 3:Normal
    '=============================================================================================================
    Public Function Strat_Process_WaitEnd(ByVal strWExename As String, ByVal strWPar As String, ByVal intWSize As Integer) As Integer
        ' Starts the process as Strat_Process does, then blocks the calling thread for up to 60
        ' seconds. The Boolean from WaitForExit is not kept, so 0 comes back both when the process
        ' ended and when the wait timed out, and after a timeout the child keeps running.
        Dim g_Process As New System.Diagnostics.Process
        Strat_Process_WaitEnd = 1
        Try
            g_Process.StartInfo.UseShellExecute = False
            g_Process.StartInfo.RedirectStandardOutput = False
            g_Process.StartInfo.FileName = strWExename
            If strWPar.Length <> 0 Then
                g_Process.StartInfo.Arguments = strWPar
            End If
            g_Process.StartInfo.CreateNoWindow = True
            If intWSize = 1 Then
                g_Process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            ElseIf intWSize = 2 Then
                g_Process.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
            ElseIf intWSize = 3 Then
                g_Process.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            End If
            g_Process.Start()

            g_Process.WaitForExit(60 * 1000)
            Strat_Process_WaitEnd = 0
        Catch ex As Exception
            Strat_Process_WaitEnd = 1
        End Try
    End Function
    '=============================================================================================================
    '機能：プロセス実行する。終了するまで指定秒数待つ
    '引数:strWExename as String,:実行ファイル名
    '    :strPar as String,:使用するパラメータ("")するとなし
    '    :intWSize as Integer:  1:Hidden 2:Minimized 3:Normal
    '    :intWTimeout as Integer:  待機秒数
    '=============================================================================================================
    Public Function Strat_Process_WaitEnd2(ByVal strWExename As String, ByVal strWPar As String, ByVal intWSize As Integer, ByVal intWTimeout As Integer) As Integer

        Dim rep As Boolean
        Dim g_Process As New System.Diagnostics.Process
        ' Same as Strat_Process_WaitEnd, but the wait is intWTimeout seconds. 5 waits up to 5000
        ' ms, and 0 returns right after the start.
        Strat_Process_WaitEnd2 = 1
        Try
            g_Process.StartInfo.UseShellExecute = False
            g_Process.StartInfo.RedirectStandardOutput = False
            g_Process.StartInfo.FileName = strWExename
            If strWPar.Length <> 0 Then
                g_Process.StartInfo.Arguments = strWPar
            End If
            g_Process.StartInfo.CreateNoWindow = True
            If intWSize = 1 Then
                g_Process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            ElseIf intWSize = 2 Then
                g_Process.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
            ElseIf intWSize = 3 Then
                g_Process.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            End If

            rep = g_Process.Start()
            g_Process.WaitForExit(intWTimeout * 1000)
            Strat_Process_WaitEnd2 = 0
        Catch ex As Exception
            Strat_Process_WaitEnd2 = 1
        End Try
    End Function
    '============================================================================================++++++++
    '機能：プロセス実行する
    '      カレントディレクトリを指定する
    '      終了するまで指定秒数待つ
    '引数:strWExename as String,:実行ファイル名
    '    :strPar as String,:使用するパラメータ("")するとなし
    '    :intWSize as Integer:  1:Hidden 2:Minimized 3:Normal
    '    :intWTimeout as Integer:  待機秒数
    '    :StrCurDir as String:  カレントディレクトリ
    '============================================================================================++++++++
    Public Function Strat_Process_WaitEnd3(ByVal strWExename As String, ByVal strWPar As String, ByVal intWSize As Integer, _
                                           ByVal intWTimeout As Integer, ByVal StrCurDir As String) As Integer

        Dim rep As Boolean
        Dim g_Process As New System.Diagnostics.Process
        ' Same start and wait as Strat_Process_WaitEnd2, plus a working directory for the child.
        ' Return 0 again means only that Start did not throw.
        Strat_Process_WaitEnd3 = 1
        Try
            g_Process.StartInfo.UseShellExecute = False
            g_Process.StartInfo.RedirectStandardOutput = False
            g_Process.StartInfo.FileName = strWExename
            If strWPar.Length <> 0 Then
                g_Process.StartInfo.Arguments = strWPar
            End If
            g_Process.StartInfo.CreateNoWindow = True
            ' WorkingDirectory becomes the child's current folder. With UseShellExecute False it
            ' does not change how FileName itself is located.
            g_Process.StartInfo.WorkingDirectory = StrCurDir
            If intWSize = 1 Then
                g_Process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            ElseIf intWSize = 2 Then
                g_Process.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
            ElseIf intWSize = 3 Then
                g_Process.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            End If

            rep = g_Process.Start()
            g_Process.WaitForExit(intWTimeout * 1000)
            Strat_Process_WaitEnd3 = 0
        Catch ex As Exception
            Strat_Process_WaitEnd3 = 1
        End Try
    End Function

    '========================================================================================================================
    '機能:DES暗号化された文字列を復号化する
    '使用例:strEncode = String_Encrypt(mstrInput, "<暗号化キー>")　　：キーを指定して暗号化を行う
    '      :MsgBox(String_Decrypt(strEncode, "<暗号化キー>"))      :暗号化されたデータを復号化
    'http://www.atmarkit.co.jp/fdotnet/dotnettips/592strenc/strenc.html
    '引数   :strWData as String    :暗号化文字列
    '     :strWKey :暗号化のキー
    '戻値  : as String :復号化された文字列
    '================================================================================================================

    Public Function String_Decrypt(ByVal strWData As String, ByVal strWKey As String) As String
        'System.Security.Cryptography.DESCryptoServiceProviderクラスを使って復号化
        Dim desp As New System.Security.Cryptography.DESCryptoServiceProvider()

        '共有鍵の設定
        desp.Key = ResizeBytesArray(System.Text.Encoding.UTF8.GetBytes(strWKey), _
           desp.Key.Length)
        '初期化ベクタの設定
        desp.IV = ResizeBytesArray(System.Text.Encoding.UTF8.GetBytes(strWKey), _
            desp.IV.Length)

        '暗号化された文字列をバイト配列に戻す
        Dim encData As Byte() = _
            System.Convert.FromBase64String(strWData)


        ' 変換のため、メモリストリームに書き込む
        Dim msDecrypt As New System.IO.MemoryStream(encData)

        '復号化オブジェクトを作成する
        Dim decryptor As System.Security.Cryptography.ICryptoTransform = _
            desp.CreateDecryptor()

        ' CryptoStream 作成
        Dim csDecrypt As New System.Security.Cryptography.CryptoStream( _
            msDecrypt, _
            decryptor, _
            System.Security.Cryptography.CryptoStreamMode.Read)

        ' CryptoStreamから文字列を読み込む
        Dim sr As New System.IO.StreamReader( _
            csDecrypt, System.Text.Encoding.UTF8)
        ' Reverses String_Encrypt: the Base64 text is decoded, then DES, with Key and IV both
        ' derived from strWKey through ResizeBytesArray, decrypts it through the CryptoStream, and
        ' the bytes are read as UTF-8. Only the key string used for encryption recovers the text.
        ' A different key or non-Base64 input throws here or in FromBase64String, since nothing is
        ' caught.
        Dim plantText As String = sr.ReadToEnd()

        '閉じる
        sr.Close()
        ' Closing the reader has already closed the streams beneath it, and these later Close
        ' calls on closed streams do nothing further.
        csDecrypt.Close()
        msDecrypt.Close()

        '復号化された文字列を返す
        Return plantText
    End Function

    '============================================================================================++++++++
    '機能:DES暗号化を行う
    '使用例:strEncode = String_Encrypt(mstrInput, "<暗号化キー>")　：キーを指定して暗号化を行う
    '      :MsgBox(String_Decrypt(strEncode, "<暗号化キー>"))     :暗号化されたデータを復号化する
    'http://www.atmarkit.co.jp/fdotnet/dotnettips/592strenc/strenc.html
    '引数   :strWData as String    :暗号化する文字列
    '     :strWKey :暗号化のキー
    '============================================================================================++++++++

    Public Function String_Encrypt(ByVal strWData As String, ByVal strWKey As String) As String

        '文字列をバイト型配列に変換する
        Dim data As Byte() = _
            System.Text.Encoding.UTF8.GetBytes(strWData)

        'DESCryptoServiceProviderクラスを使って暗号化する
        Dim desp As New System.Security.Cryptography.DESCryptoServiceProvider()

        '共有鍵の設定
        desp.Key = ResizeBytesArray(System.Text.Encoding.UTF8.GetBytes(strWKey), _
            desp.Key.Length)

        '初期化ベクタの設定
        desp.IV = ResizeBytesArray(System.Text.Encoding.UTF8.GetBytes(strWKey), _
            desp.IV.Length)

        ' 暗号化された結果を書き込むためのストリームを作成する
        Dim msEncrypt As New System.IO.MemoryStream()

        '暗号化オブジェクト作成
        Dim encryptor As System.Security.Cryptography.ICryptoTransform = _
            desp.CreateEncryptor()

        ' CryptoStream の作成
        Dim csEncrypt As New System.Security.Cryptography.CryptoStream( _
            msEncrypt, _
            encryptor, _
            System.Security.Cryptography.CryptoStreamMode.Write)

        ' CryptoStream に暗号化するデータを書き込む
        csEncrypt.Write(data, 0, data.Length)
        ' Encrypts the UTF-8 bytes with DES, taking Key and IV from strWKey through
        ' ResizeBytesArray, as String_Decrypt does. FlushFinalBlock pads and writes the last
        ' block, so the memory stream holds the whole ciphertext before ToArray reads it.
        csEncrypt.FlushFinalBlock()

        ' ストリームからバイト型配列を取得する
        Dim encrypted As Byte() = msEncrypt.ToArray()

        '閉じる
        csEncrypt.Close()
        ' With the default CBC mode and PKCS7 padding, the output is always a whole number of
        ' 8-byte blocks. 5 bytes of text become 8 bytes and 12 Base64 characters, and 8 bytes gain
        ' a full padding block and become 24 characters.
        msEncrypt.Close()

        ' バイト型配列の内容を Base64 でエンコードした文字列を返す
        Return System.Convert.ToBase64String(encrypted)
    End Function

    '================================================================================================================
    '機能:指定秒待つ
    '引数:intwSecond as Integer    指定秒数
    '戻値:常に　0
    '機能説明
    '================================================================================================================
    Public Function Sleep_Time(ByVal intWSecond As Integer) As Integer
        ' Blocks the calling thread for the whole time without processing messages, so a window on
        ' this thread neither repaints nor responds until the call returns. The argument is in
        ' seconds: 3 sleeps 3000 ms.
        Dim g_intResult As Integer = 0

        '　スリープする前にマウスポインタを砂時計にする
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        '指定秒数スリープする
        Dim g_intWait As Integer
        g_intWait = intWSecond * 1000
        System.Threading.Thread.Sleep(g_intWait)

        'スリープが終わった後マウスポインタを普通に戻す
        System.Windows.Forms.Cursor.Current = Cursors.Default

        Return g_intResult
    End Function
    '================================================================================================================
    '機能:指定された分数の間待つ
    '引数:intwMinute as Integer    指定分数
    '戻値:常に　0
    '機能説明1分ごとにDoEventsを行う
    '================================================================================================================
    Public Function Sleep_Time_Minute(ByVal intWMinute As Integer) As Integer
        Dim g_intResult As Integer = 0
        Dim g_intWork As Integer = 0

        '　スリープする前にマウスポインタを砂時計にする
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        '1分ずつスリープする
        Dim g_intWait As Integer
        g_intWait = 1000 * 60
        ' Sleeps in whole one-minute steps and runs DoEvents after each, so the window catches up
        ' on messages once a minute. A count of 0 or less returns at once.
        For g_intWork = 1 To intWMinute
            System.Threading.Thread.Sleep(g_intWait)
            System.Windows.Forms.Application.DoEvents()
        Next

        'スリープが終わった後マウスポインタを普通に戻す
        System.Windows.Forms.Cursor.Current = Cursors.Default

        Return g_intResult
    End Function
    '================================================================================================================
    '機能:指定時間DoEventsをしながら待ち続ける
    '引数:intwmmSecond as Integer    指定時間
    '戻値:常に　0
    '機能説明　100ミリ秒ごとにDoEventsを行う
    '================================================================================================================
    Public Function Sleep_Time_With_Doevents(ByVal intWmmSecond As Integer) As Integer
        Dim g_intResult As Integer = 0
        Dim g_intWork As Integer = 0

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The argument is multiplied by 1000, so it counts seconds. 2 runs the loop from 0 to 1999
        ' in steps of 100, which is 20 sleeps of 100 ms, about 2 seconds. DoEvents after each step
        ' keeps the window responsive but can run other event handlers in the middle of this call.
        For g_intWork = 0 To intWmmSecond * 1000 - 1 Step 100
            System.Threading.Thread.Sleep(100)
            System.Windows.Forms.Application.DoEvents()
        Next
        System.Windows.Forms.Cursor.Current = Cursors.Default

        Return g_intResult
    End Function
    '-2011/11/14  １８０　DES暗号化対応
    Private Function ResizeBytesArray(ByVal bytes As Byte(), _
             ByVal newSize As Integer) As Byte()
        ' Fits key bytes to the algorithm's size. A shorter array is copied to the front and the
        ' rest stays 0, so 3 bytes in a size of 8 give b0 b1 b2 and five zeros. A longer array is
        ' folded back with XOR, so with 10 bytes into 8, bytes 8 and 9 are XORed into slots 0 and
        ' 1.
        Dim newBytes As Byte() = New Byte(newSize - 1) {}

        If bytes.Length <= newSize Then
            'もとの配列のほうが小さいときは、
            'もとの配列の内容をコピー
            For i As Integer = 0 To bytes.Length - 1
                newBytes(i) = bytes(i)
            Next i
        Else
            '大きいときは、折り返して XOR
            Dim j As Integer = 0
            For i As Integer = 0 To bytes.Length - 1
                newBytes(j) = newBytes(j) Xor bytes(i)
                j += 1
                If j >= newBytes.Length Then
                    j = 0
                End If
            Next i
        End If
        Return newBytes
    End Function


    '================================================================================================================
    '機能:保存ファイルダイアログを開き、選択されたパス付ファイル名を返す
    '引数:strWFileName, strWPath, strWFillter, strWTitle
    '戻値:指定されたファイル名称。キャンセルの場合は""
    '================================================================================================================
    Public Function Save_FileName(ByVal strWFileName As String, ByVal strWPath As String, _
                                  ByVal strWFillter As String, ByVal strWTitle As String) As String
        'SaveFileDialogクラスのインスタンスを作成
        Save_FileName = ""
        ' Returns the full path on OK and an empty string on Cancel, and writes nothing itself.
        ' OverwritePrompt asks for confirmation before an existing file is accepted. Exceptions
        ' are not caught here, unlike Get_FileName.
        Dim sfd As New SaveFileDialog()

        '［ファイル名］にデフォルトで表示されるファイル名を指定
        '指定しないとファイル名の部分は空欄
        sfd.FileName = strWFileName	'"test.txt"

        '起動ディレクトリを指定する
        '指定しない場合、カレントディレクトリが起動ディレクトリになる
        sfd.InitialDirectory = strWPath	'"C:\"

        '［ファイルの種類］に表示される選択肢を指定する
        sfd.Filter = strWFillter
        ' "テキストファイル(*.txt)|*.txt|すべてのファイル(*.*)|*.*"

        '［ファイルの種類］ではじめに選択されるものを指定
        sfd.FilterIndex = 1

        'タイトルを設定する
        sfd.Title = strWTitle

        'ダイアログボックスを閉じる前に現在のディレクトリを復元するようにする
        sfd.RestoreDirectory = True

        '既に存在するファイル名を指定したとき警告を表示するかどうか
        'デフォルト値はTrue
        sfd.OverwritePrompt = True

        '存在しないパスが指定されたとき警告を表示するかどうか
        'デフォルト値はTrue
        sfd.CheckPathExists = True

        'ダイアログを表示する
        If sfd.ShowDialog() = DialogResult.OK Then
            'OKボタンがクリックされたとき選択されたファイル名を返す
            Save_FileName = sfd.FileName
        Else
            Save_FileName = ""
        End If

    End Function


    '================================================================================================================
    '機能: 　指定された名前を持つコントロールを返す
    '引数　:　frm = フォーム名の指定　name = コントロール名称
    '戻値:   コントロールを返す
    '================================================================================================================
    Public Function FindControlByFieldName(ByVal frm As System.Windows.Forms.Form, _
                                           ByVal name As String) As Object
        ' Searches only members declared on the form's own runtime class, because of DeclaredOnly,
        ' so controls inherited from a base form are not found. Controls declared WithEvents are
        ' compiled as properties, which is why properties are searched before fields.
        Dim type As Type = frm.GetType()    'フォーム自身の型

        Dim prop As Reflection.PropertyInfo = type.GetProperty( _
            name, _
            Reflection.BindingFlags.DeclaredOnly Or _
            Reflection.BindingFlags.Instance Or _
            Reflection.BindingFlags.Public Or _
            Reflection.BindingFlags.NonPublic)

        ' The property's current value can be Nothing, and GetControlArrayByName treats that as
        ' the end of its scan.
        If prop Is Nothing = False Then
            Return prop.GetValue(frm, Nothing)
        End If

        'プロパティでなければフィールドを探す
        Dim field As Reflection.FieldInfo = type.GetField( _
            name, _
            Reflection.BindingFlags.DeclaredOnly Or _
            Reflection.BindingFlags.Instance Or _
            Reflection.BindingFlags.Public Or _
            Reflection.BindingFlags.NonPublic)
        If field Is Nothing Then
            ' A name that matches neither a property nor a field returns Nothing rather than
            ' throwing.
            Return Nothing
        Else
            Return field.GetValue(frm)  'コントロールならば取得
        End If
    End Function

    '================================================================================================================
    '機能   :アクティブウィンドウに設定する
    '引数   :hWnd As IntPtr  :ウィンドウハンドル
    '戻値   :常に　0
    '================================================================================================================
    Public Function WakeupWindow(ByVal hWnd As IntPtr) As Integer
        'アイコン化（最小化）されている場合は元に戻す
        If (IsIconic(hWnd)) Then
            ' IsIconic reports a minimized window, which is restored with SW_RESTORE before
            ' SetForegroundWindow is asked to bring it to the front. ShowWindowAsync posts the
            ' restore without waiting for it. The results of both calls are ignored, and since no
            ' value is assigned the function returns 0.
            ShowWindowAsync(hWnd, SW_RESTORE)
        End If
        'アクティブにする
        SetForegroundWindow(hWnd)
    End Function

End Module
