''' <summary>Zengin result files for the tests: 120-byte records + CRLF, Shift_JIS.</summary>
Friend Module ZenginFile
    ''' <summary>
    ''' In Shift_JIS each half-width kana takes one byte, so the padded character widths below are
    ''' also the byte widths of the records.
    ''' </summary>
    Private ReadOnly Sjis As Text.Encoding = Text.Encoding.GetEncoding("Shift_JIS")

    ''' <summary>A header record: 種別 91, 委託者, 引落日, bank, branch, 預金種目, 口座番号.</summary>
    Public Function Header(ByVal itakuCode As String, ByVal itakuName As String, ByVal day As String,
                           ByVal bank As String, ByVal branch As String, ByVal syumoku As String,
                           ByVal koza As String) As String
        ' With a 10-digit code, 4-digit day and bank, 3-digit branch and 7-digit account this
        ' comes to exactly 120 characters; callers must pass those lengths.
        Return "1910" & itakuCode & itakuName.PadRight(40) & day & bank & Space(15) & branch &
               Space(15) & syumoku & koza & Space(17)
    End Function

    ''' <summary>A data record; its bank and branch names are left blank.</summary>
    Public Function Data(ByVal bank As String, ByVal branch As String, ByVal syumoku As String,
                         ByVal koza As String, ByVal name As String, ByVal amount As Integer,
                         ByVal shinki As String, ByVal customer As String, ByVal result As String) As String
        ' The amount is zero-padded to 10 digits (1500 becomes 0000001500) and the customer number
        ' right-aligned in 20 columns; with 4-digit bank, 3-digit branch and 7-digit account the
        ' record is 120 characters.
        Return "2" & bank & Space(15) & branch & Space(15) & Space(4) & syumoku & koza &
               name.PadRight(30) & amount.ToString("0000000000") & shinki & customer.PadLeft(20) &
               result & Space(8)
    End Function

    Public Function Trailer(ByVal count As Integer, ByVal total As Integer) As String
        ' Count in 6 digits and total in 12, then 36 zeros and 65 spaces, 120 in all; Sample
        ' passes 2 and 4000, giving 000002 and 000000004000.
        Return "8" & count.ToString("000000") & total.ToString("000000000000") & New String("0"c, 36) & Space(65)
    End Function

    Public Function EndRecord() As String
        Return "9" & Space(119)
    End Function

    Public Sub Write(ByVal path As String, ByVal ParamArray records As String())
        ' Every record ends in CRLF, the last one included.
        IO.File.WriteAllBytes(path, Sjis.GetBytes(String.Join(vbCrLf, records) & vbCrLf))
    End Sub

    Public Function Read(ByVal path As String) As String()
        ' Empty entries are dropped, so the final CRLF gives no blank last record.
        Return Sjis.GetString(IO.File.ReadAllBytes(path)).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>A file of two customers of bank 0001, the second a 当座 account.</summary>
    Public Function Sample(ByVal path As String) As String
        Write(path,
              Header("1234567890", "ｶ)ﾃｽﾄ", "0125", "0009", "321", "2", "1112223"),
              Data("0001", "101", "1", "1000001", "ﾔﾏﾀﾞ ﾀﾛｳ", 1500, "0", "10100001", "0"),
              Data("0001", "202", "2", "2000002", "ｽｽﾞｷ ﾊﾅｺ", 2500, "1", "20200002", "0"),
              Trailer(2, 4000), EndRecord())
        Return path
    End Function
End Module
