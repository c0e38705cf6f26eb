''' <summary>
''' モジュール
''' </summary>
Module basZenginAdd

    ''' <summary>
    ''' Index 0 is cleared by the reader but never filled. Slots 1 to 15 hold the codes read from
    ''' the ini file.
    ''' </summary>
    Public strBunkatuCode(15) As String
    Public strBunkatuName(15) As String
    ''' <summary>
    ''' The read loop sets this on every pass from the same BunkatuStart key. It defaults to 8 when
    ''' the key is absent.
    ''' </summary>
    Public intBunkatuStart As Integer = 0
    Public intBunkatuLen As Integer = 0

    ''' <summary>
    ''' Reads up to 15 code/name pairs from the keys BunkatuCode01 to BunkatuCode15 and
    ''' BunkatuName01 to BunkatuName15 in the Option section of an ini file. The file is named after
    ''' the executable and sits in the application folder. The function always returns 0, and a
    ''' missing key yields an empty string.
    ''' </summary>
    Function Get_Sys_Bunkatu() As Integer

        Dim strItem As String
        Dim intRes As Integer
        Dim int_Row_Code As Integer
        Dim strfile As String
        Dim strfPath As String
        Dim buf As New System.Text.StringBuilder
        Dim strRowNumber As String
        strRowNumber = ""
        int_Row_Code = 0
        For int_Row_Code = 0 To 15
            strBunkatuCode(int_Row_Code) = ""
            strBunkatuName(int_Row_Code) = ""
        Next
        buf.Capacity = 256

        ' A backslash is appended only when the path lacks one, so the file name joins correctly
        ' either way.
        strfPath = basNetKyoutuu.Get_AppPath2
        If strfPath.EndsWith("\") = False Then
            strfPath = strfPath & "\"
        End If
        strfile = strfPath & basNetKyoutuu.Get_AppExeName2 & ".ini"

        For int_Row_Code = 1 To 15
            ' The two-digit format makes row 3 use the key BunkatuCode03.
            strRowNumber = int_Row_Code.ToString("00")

            strItem = "BunkatuCode" & strRowNumber
            intRes = GetPrivateProfileString("Option", strItem, "", buf, buf.Capacity, strfile)      '分割区分コード
            strBunkatuCode(int_Row_Code) = buf.ToString

            strItem = "BunkatuName" & strRowNumber
            intRes = GetPrivateProfileString("Option", strItem, "", buf, buf.Capacity, strfile)      '分割区分名称
            strBunkatuName(int_Row_Code) = buf.ToString

            strItem = "BunkatuStart"
            intRes = GetPrivateProfileString("Option", strItem, "8", buf, buf.Capacity, strfile)      '分割開始位置
            ' Integer.Parse throws if the stored text is not a whole number.
            intBunkatuStart = Integer.Parse(buf.ToString())

            strItem = "BunkatuLength"
            intRes = GetPrivateProfileString("Option", strItem, "3", buf, buf.Capacity, strfile)      '分割長さ
            intBunkatuLen = Integer.Parse(buf.ToString())
        Next

        Return 0
    End Function

    ''' <summary>
    ''' Writes the 15 pairs plus the start and length values back to the same keys that
    ''' Get_Sys_Bunkatu reads. It returns 0 whatever each write returns.
    ''' </summary>
    Function Put_Sys_Bunkatu() As Integer

        Dim intRes As Integer
        Dim strItem As String
        Dim int_Row_Code As Integer
        Dim strfile As String
        Dim strRowNumber As String
        strRowNumber = ""
        int_Row_Code = 0
        strfile = basNetKyoutuu.Get_AppPath2
        strfile = strfile & "\" & basNetKyoutuu.Get_AppExeName2 & ".ini"
        For int_Row_Code = 1 To 15
            strRowNumber = int_Row_Code.ToString("00")
            strItem = "BunkatuCode" & strRowNumber
            intRes = WritePrivateProfileString("Option", strItem, strBunkatuCode(int_Row_Code), strfile)
            strItem = "BunkatuName" & strRowNumber
            intRes = WritePrivateProfileString("Option", strItem, strBunkatuName(int_Row_Code), strfile)

            strItem = "BunkatuStart"
            intRes = WritePrivateProfileString("Option", strItem, intBunkatuStart.ToString(), strfile)

            strItem = "BunkatuLength"
            intRes = WritePrivateProfileString("Option", strItem, intBunkatuLen.ToString(), strfile)
        Next
        Return 0

    End Function

End Module
