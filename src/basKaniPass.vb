Option Strict On

Imports System.Net.NetworkInformation.NetworkInterface
Imports System.Net.NetworkInformation
Imports System.Net.Sockets

Imports Microsoft.Win32

Imports System
Imports System.IO


Module basKaniPass
    Public intDedbugMode As Integer = 0
    Public strMemberHP As String
    Public strProductID1 As String
    Public strProductID2 As String
    Public intPassHoushiki As Integer
    ''' <summary>
    ''' Set to 1 when Check_PassWord accepts a pair and to 0 only when that check throws. A plain
    ''' mismatch leaves it unchanged.
    ''' </summary>
    Public intUserComplet As Integer
    Public intFreeDay As Integer
    Public strPassMsg As String
    Public strPassMsg2 As String

    Public lngNoPassEnd As Integer

    ''' <summary>
    ''' Builds a code from strWUID in three parts: intW1 random letters, the transformed ID written
    ''' backwards, then intW2 random letters. Worked example: ID A12 transforms to B87 and reverses
    ''' to 78B. With intW1 = 2 and intW2 = 1, the result looks like CA78BD, whose length is intW1 +
    ''' ID length + intW2. The random letters come from Rnd, so they vary from call to call.
    ''' </summary>
    Public Function Create_Pass(ByRef strWUID As String, ByRef intW1 As Integer, ByRef intW2 As Integer) As String
        '
        ' ************************************************
        ' * パスワード生成
        ' *
        ' * パスワード規則は
        ' *  数値を９から引くことでパスワードとする
        ' *  "Z" が含まれる場合は　push文字　ord関数を使ってch関数で文字を取り出す
        ' *  その前にランダムに文字を入れる
        ' *
        Create_Pass = ""


        Dim i As Integer, l As Integer
        Dim strW As String
        l = strWUID.Length

        '文字中の数字を反対に入れる
        Dim strWork As String
        strWork = New String(" "c, l)
        Dim z As String
        For i = 1 To l
            strW = strWUID.Substring(i - 1, 1)
            ' Each digit d becomes 9 - d; for example, 2 becomes 7. The result is always a single
            ' digit, so it fills exactly one position.
            If IsNumeric(strW) Then
                Dim w As Integer
                w = Convert.ToInt32(strW)
                Dim w2 As Integer
                w2 = 9 - w
                z = w2.ToString.Trim
                Mid$(strWork, i, 1) = z.Substring(0, 1)
            Else
                ' moji is the amount added to the character code. It is 1 unless the check below
                ' sets it to 0.
                Dim moji As Integer
                moji = 1
                If strWork = "Z" Then
                    moji = 0
                End If
                ' A non-digit is replaced by the character with the next code; for example, A
                ' becomes B.
                z = Chr(Asc(strW) + moji)
                Mid$(strWork, i, 1) = z.Substring(0, 1)
            End If
        Next
        Dim strZ As String, strU As String, strX As String
        strZ = "" : strU = "" : strX = ""
        For i = 1 To intW1
            ' Int(Rnd() * 10) runs from 0 to 9, so codes 65 to 74 give the letters A to J. The
            ' suffix loop's base of 67 gives C to L.
            strZ = strZ & Chr(CInt(65 + Int(Rnd() * 10)))
        Next
        For i = 1 To intW2
            strU = strU & Chr(CInt(67 + Int(Rnd() * 10)))
        Next

        l = strWork.Length
        ' Copies strWork into strX from its last character to its first, reversing it.
        For i = l To 1 Step -1
            strX = strX & strWork.Substring(i - 1, 1)
        Next
        Create_Pass = strZ & strX & strU

    End Function
    ''' <summary>
    ''' Returns 0 when strWUPass matches the per-character transform of strWUID position by
    ''' position, and 1 otherwise. The comparison uses no reversal and no random letters. For
    ''' example, ID A12 with B87 passes: 1 + 8 and 2 + 7 both make 9, and B follows A. An empty
    ''' password, or one of a different length, fails at once.
    ''' </summary>
    Public Function Check_PassWord(ByRef strWUID As String, _
                                    ByRef strWUPass As String) As Integer
        '
        ' *********************************************
        ' * パスワードチェック
        ' *
        ' * パスワード規則は
        ' *  数値を９から引くことでパスワードとする
        ' *  "Z" が含まれる場合は　push文字　ord関数を使ってch関数で文字を取り出す
        ' *

        Check_PassWord = 1

        Dim i As Integer, l As Integer, n As Integer, m As Integer, z As Integer
        Dim z1 As String, z2 As String
        Try
            l = strWUID.Length
            If strWUPass.Length = 0 Then
                Check_PassWord = 1
                Exit Function
            Else
                If strWUID.Length <> strWUPass.Length Then
                    Check_PassWord = 1
                    Exit Function
                End If
            End If
            For i = 1 To l
                z1 = strWUID.Substring(i - 1, 1)
                z2 = strWUPass.Substring(i - 1, 1)
                ' A digit in the ID needs a digit in the password that adds up to 9 with it. A
                ' non-digit at that position makes Convert throw, and the catch returns 1.
                If IsNumeric(z1) Then
                    n = Convert.ToInt32(z1)
                    m = Convert.ToInt32(z2)
                    If n + m <> 9 Then
                        Check_PassWord = 1
                        Exit Function
                    End If
                Else
                    Dim moji As Integer
                    moji = 1
                    ' A Z in the ID must appear unchanged at the same position in the password.
                    If z1 = "Z" Then
                        moji = 0
                    End If
                    If z2 <> Chr(Asc(z1) + moji) Then
                        Check_PassWord = 1
                        Exit Function
                    End If
                End If
            Next
            intUserComplet = 1
            Check_PassWord = 0
        Catch ex As Exception
            Check_PassWord = 1
            intUserComplet = 0
        End Try

    End Function

    ''' <summary>
    ''' Returns the physical address of the first Ethernet interface whose name is one of the three
    ''' listed names, as hex digits without separators. Returns an empty string when no interface
    ''' matches.
    ''' </summary>
    Public Function Get_MacNumber() As String
        Dim ip_prop As IPGlobalProperties
        Dim net_infs() As Net.NetworkInformation.NetworkInterface
        Dim net_inf As Net.NetworkInformation.NetworkInterface
        Dim strMacAddress As String = ""

        'IPインターフェイス情報の取得
        ip_prop = Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties

        'ネットワークインターフェイス情報の取得
        net_infs = Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces

        'すべてのネットワークインターフェイスについて
        For Each net_inf In net_infs
            'イーサネットのインターフェイス('ローカルエリア接続,'イーサネット)を対象とする
            If net_inf.NetworkInterfaceType = Net.NetworkInformation.NetworkInterfaceType.Ethernet _
                     AndAlso (net_inf.Name = "ローカル エリア接続" Or net_inf.Name = "イーサネット" Or net_inf.Name = "Ethernet0") Then
                'MACアドレス(物理アドレス)の取得
                strMacAddress = net_inf.GetPhysicalAddress.ToString
                Exit For
            End If
        Next net_inf

        Return strMacAddress

    End Function

    ''' <summary>
    ''' Takes the first interface that is currently up, in the order GetAllNetworkInterfaces returns
    ''' them and whatever its type. Its result can therefore differ from Get_MacNumber's.
    ''' </summary>
    Public Function Get_MacNumber2() As String

        Dim strMacAddress As String = ""
        Dim ni As NetworkInterface
        Dim nics As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
        ' ネットワーク アダプター
        For Each ni In nics
            '動作中のインターフェイスの場合、設定
            If ni.OperationalStatus = Net.NetworkInformation.OperationalStatus.Up Then
                strMacAddress = ni.GetPhysicalAddress().ToString()
                Exit For
            End If
        Next
        Return strMacAddress

    End Function

    ''' <summary>
    ''' Reads the value saved by Put_UserNumber from HKEY_CURRENT_USER\Software\&lt;program
    ''' name&gt;\UserData. The program name is the running executable's file name without its folder
    ''' and extension. Returns an empty string when the key is missing or any step fails.
    ''' </summary>
    Public Function Get_UserNumber() As String
        Dim strW As String = ""
        Dim strWP As String = ""
        Try
            strW = System.Reflection.Assembly.GetExecutingAssembly().Location
            strWP = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            strW = strW.Replace(strWP & "\", "")
            ' Only the all-upper and all-lower spellings are removed, so a mixed-case extension
            ' such as .Exe stays in the key name.
            strW = strW.Replace(".EXE", "")
            strW = strW.Replace(".exe", "")

            'レジストリの読み取り
            Dim regkey As RegistryKey = _
                     Registry.CurrentUser.OpenSubKey("Software\" & strW & "\UserData", True)

            If regkey Is Nothing Then
                strWP = ""
            Else
                strWP = CStr(regkey.GetValue("UserData", "")) '第2引数はデフォルト値
                regkey.Close()
            End If
        Catch ex As Exception
            strWP = ""
        End Try

        Return strWP

    End Function
    ''' <summary>
    ''' Stores strWData under the same key that Get_UserNumber derives, creating the key if needed.
    ''' Any failure is swallowed, so the caller gets no sign that nothing was written.
    ''' </summary>
    Public Sub Put_UserNumber(ByRef strWData As String)

        Dim strW As String = ""
        Dim strWP As String = ""

        Try
            strW = System.Reflection.Assembly.GetExecutingAssembly().Location
            strWP = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            strW = strW.Replace(strWP & "\", "")
            strW = strW.Replace(".EXE", "")
            strW = strW.Replace(".exe", "")

            Dim regkey As RegistryKey = _
                    Registry.CurrentUser.CreateSubKey("Software\" & strW & "\UserData")
            regkey.SetValue("UserData", strWData)
            regkey.Close()
        Catch ex As Exception
            strWP = ""
        End Try

    End Sub


End Module
