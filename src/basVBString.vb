Option Strict On
Option Explicit On

Imports System.Text
Imports System.Globalization

''' <summary>
''' VBの文字列操作関数を再現するモジュール
''' </summary>
Friend Module basVBString

    ''' <summary>
    ''' MIDB関数 VB.NET6以前で使えたVB独自関数
    ''' </summary>
    ''' <param name="stTarget">減らしたい文字列</param>
    ''' <param name="iStart">開始位置</param>
    ''' <param name="iByteSize">バイトサイズ</param>
    ''' <returns>切り取った文字列</returns>
    ''' <remarks>
    ''' 日本語などの半角、全角混じりで指定バイト数に切り詰める
    ''' シフト JIS のバイト数を取得することによって、日本語の場合でも
    ''' より正確に切り取れる
    ''' </remarks>
    Public Function WAKO_MidB(ByVal stTarget As String, ByVal iStart As Integer, ByVal iByteSize As Integer) As String

        Dim bcList As Byte()
        Dim scEncode As Encoding

        'シフト JIS に設定
        scEncode = Encoding.GetEncoding("Shift_JIS")
        bcList = scEncode.GetBytes(stTarget)

        ' iStart is 1-based as in MidB. For "ABあい", iStart 3 and iByteSize 2 give "あ".
        ' A slice that runs past the byte count gives the bytes that are there.
        Return scEncode.GetString(bcList, iStart - 1, Math.Min(iByteSize, bcList.Length - iStart + 1))

    End Function

    ''' <summary>
    ''' LEFTB関数 VB.NET6以前で使えたVB独自関数
    ''' </summary>
    ''' <param name="stTarget">減らしたい文字列</param>
    ''' <param name="iByteSize">バイトサイズ</param>
    ''' <returns>切り取った文字列</returns>
    ''' <remarks>
    ''' 日本語などの半角、全角混じりで指定バイト数に切り詰める
    ''' シフト JIS のバイト数を取得することによって、日本語の場合でも
    ''' より正確に切り取れる
    ''' </remarks>
    Public Function WAKO_LeftB(ByVal stTarget As String, ByVal iByteSize As Integer) As String

        Dim bcList As Byte()
        Dim scEncode As Encoding

        'シフト JIS に設定
        scEncode = Encoding.GetEncoding("Shift_JIS")
        bcList = scEncode.GetBytes(stTarget)

        ' An iByteSize larger than the byte count gives the whole string.
        Return scEncode.GetString(bcList, 0, Math.Min(iByteSize, bcList.Length))

    End Function

    ''' <summary>
    ''' RIGHTB関数 VB.NET6以前で使えたVB独自関数
    ''' </summary>
    ''' <param name="stTarget">減らしたい文字列</param>
    ''' <param name="iByteSize">バイトサイズ</param>
    ''' <returns>切り取った文字列</returns>
    ''' <remarks>
    ''' 日本語などの半角、全角混じりで指定バイト数に切り詰める
    ''' シフト JIS のバイト数を取得することによって、日本語の場合でも
    ''' より正確に切り取れる
    ''' </remarks>
    Public Function WAKO_RightB(ByVal stTarget As String, ByVal iByteSize As Integer) As String

        Dim bcList As Byte()
        Dim scEncode As Encoding

        'シフト JIS に設定
        scEncode = Encoding.GetEncoding("Shift_JIS")
        bcList = scEncode.GetBytes(stTarget)

        ' The start index is counted back from the end. For "ABあ" (4 bytes), iByteSize 2 starts at
        ' index 2 and gives "あ". An iByteSize larger than the byte count gives the whole string.
        iByteSize = Math.Min(iByteSize, bcList.Length)
        Return scEncode.GetString(bcList, bcList.Length - iByteSize, iByteSize)

    End Function

    ''' <summary>
    ''' LENB関数 VB.NET6以前で使えたVB独自関数
    ''' </summary>
    ''' <param name="stTarget">文字列</param>
    ''' <returns>バイト数</returns>
    ''' <remarks>
    ''' 日本語などの半角、全角混じりで指定バイト数を返す
    ''' シフト JIS のバイト数を返すことによって、日本語の場合でも
    ''' より正確な文字数を返す
    ''' </remarks>
    Public Function WAKO_LenB(ByVal stTarget As String) As Integer

        Dim bcList As Byte()
        Dim scEncode As Encoding

        'シフト JIS に設定
        scEncode = Encoding.GetEncoding("Shift_JIS")
        bcList = scEncode.GetBytes(stTarget)

        ' Half-width characters take 1 byte and full-width take 2, so "ABあ" gives 4.
        Return bcList.Length

    End Function

    ''' <summary>
    ''' LEN関数 VB.NET6以前でのByteを考慮して作成
    ''' </summary>
    ''' <param name="stTarget">文字列</param>
    ''' <returns>文字数</returns>
    Public Function WAKO_Length(ByVal stTarget As String) As Integer

        Dim scInfo As StringInfo

        scInfo = New StringInfo(stTarget)

        ' A base character plus a combining mark counts as one, so "か" followed by a combining
        ' dakuten gives 1 where String.Length gives 2.
        Return scInfo.LengthInTextElements

    End Function

End Module
