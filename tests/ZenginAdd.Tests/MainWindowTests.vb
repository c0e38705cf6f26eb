Imports Xunit

Public Class MainWindowTests
    Private ReadOnly Folder As String = ZenginAdd.basNetKyoutuu.Get_AppPath2()

    Public Sub New()
        WriteSettings()
    End Sub

    <Fact>
    Public Sub ReadFillsHeaderLabelsAndGridInFileOrder()
        Dim file = Sample(Folder & "/result1.txt")
        Harness.Run(
            Sub()
                Dim main = ShowMain()
                ' Set before the click, so the Harness answers the open-file dialog with this
                ' path.
                FileChoice = file
                main.cmdSansyo.PerformClick()
                Assert.Equal(file, main.txtFileName.Text)
                main.cmdGet.PerformClick()
                ' The account type code, 2 here, shows as 当座, and the name label carries padding,
                ' hence the Trim.
                Assert.Equal({"91", "1234567890", "ｶ)ﾃｽﾄ", "0009", "321", "0125", "当座", "1112223"},
                             {main.lbDataKubun.Text, main.lbItakuCode.Text, main.lbItakuName.Text.Trim(), main.lbBankCode.Text,
                              main.lbShitenCode.Text, main.txtHikiotoshiDay.Text, main.lbKozaCode.Text, main.lbKozaNumber.Text})
                ' Column 11 holds each row's customer number; the rows keep the file's order.
                Assert.Equal({"10100001", "20200002"}, main.dgvData.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(11).Value)))
                ' The amount comes out zero-padded to ten digits: 1500 as 0000001500.
                Assert.Equal({"ﾔﾏﾀﾞ ﾀﾛｳ", "1000001", "0000001500"}, {main.dgvData.Rows(0).Cells(8).Value, main.dgvData.Rows(0).Cells(7).Value, main.dgvData.Rows(0).Cells(9).Value})
                Assert.False(main.chkHead.Checked)
                Assert.False(main.chkClear.Checked)
            End Sub)
    End Sub

    <Fact>
    Public Sub SecondReadAppendsItsRowsAndAnEmptyNameReadsNothing()
        Dim second = Folder & "/result2.txt"
        ZenginFile.Write(second, Header("9999999999", "ﾍﾞﾂ", "0301", "0002", "999", "1", "9999999"),
                         Data("0002", "303", "1", "3000003", "ｻﾄｳ", 100, "0", "30300003", "0"), Trailer(1, 100), EndRecord())
        Harness.Run(
            Sub()
                Dim main = ShowMainWithSample()
                main.txtFileName.Text = second
                main.cmdGet.PerformClick()
                Assert.Equal({"10100001", "20200002", "30300003"}, main.dgvData.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(11).Value)))
                ' The labels keep the first file's header; only rows are appended.
                Assert.Equal("1234567890", main.lbItakuCode.Text)
                ' An empty file name reads nothing and leaves the three rows.
                main.txtFileName.Text = ""
                main.cmdGet.PerformClick()
                Assert.Equal(3, main.dgvData.Rows.Count)
            End Sub)
    End Sub

    ''' <summary>Shows the main window with the sample file read into it.</summary>
    Private Function ShowMainWithSample() As ZenginAdd.frmMain
        Dim main = ShowMain()
        main.txtFileName.Text = Sample(Folder & "/result1.txt")
        main.cmdGet.PerformClick()
        Return main
    End Function

    <Fact>
    Public Sub CreateReplacesTheOldFileWithHeaderRowsTrailerAndEnd()
        Dim out = Folder & "/GASSAN.TXT"
        ' An existing output file makes Create ask before deleting it; the queued Yes answers
        ' that, and the success box gets the default OK.
        IO.File.WriteAllText(out, "old")
        Harness.Run(
            Sub()
                Dim main = ShowMainWithSample()
                ' This day, not the file's 0125, goes into the header written below.
                main.txtHikiotoshiDay.Text = "0210"
                Answers.Enqueue(DialogResult.Yes)
                main.cmdCreate.PerformClick()
                Assert.Equal({"作成済みのファイルがあります。消去しますか？", "振替用データを作成し保存しました。"}, Messages)
            End Sub)
        ' The trailer holds the row count and the total: 2 rows, 1500 + 2500 = 4000.
        Assert.Equal({Header("1234567890", "ｶ)ﾃｽﾄ", "0210", "0009", "321", "2", "1112223"),
                      Data("0001", "101", "1", "1000001", "ﾔﾏﾀﾞ ﾀﾛｳ", 1500, "0", "10100001", "0"),
                      Data("0001", "202", "2", "2000002", "ｽｽﾞｷ ﾊﾅｺ", 2500, "1", "20200002", "0"),
                      Trailer(2, 4000), EndRecord()}, ZenginFile.Read(out))
        ' Five records of 122 bytes each, so nothing of the three-byte old content is left over.
        Assert.Equal(5 * 122, New IO.FileInfo(out).Length)
    End Sub

    <Fact>
    Public Sub CreateFitsAFullWidthNameIntoItsThirtyBytes()
        Dim out = Folder & "/GASSAN.TXT"
        ' Deleted, so Create asks no question and the success text is the only message.
        IO.File.Delete(out)
        Dim name = "山田　花子"
        Dim record = Data("0001", "101", "1", "1000001", "", 1500, "0", "10100001", "0").Remove(50, 30).Insert(50, name & Space(20))
        ZenginFile.Write(Folder & "/wide.txt", Header("1234567890", "ｶ)ﾃｽﾄ", "0125", "0009", "321", "2", "1112223"), record, Trailer(1, 1500), EndRecord())
        Harness.Run(
            Sub()
                Dim main = ShowMain()
                main.txtFileName.Text = Folder & "/wide.txt"
                main.cmdGet.PerformClick()
                main.cmdCreate.PerformClick()
                Assert.Equal({"振替用データを作成し保存しました。"}, Messages)
            End Sub)
        ' Record 1 must come back unchanged, so the name was neither cut nor padded past its
        ' field.
        Assert.Equal(record, ZenginFile.Read(out)(1))
        Assert.Equal(4 * 122, New IO.FileInfo(out).Length)
    End Sub

    <Fact>
    Public Sub CreateStopsWithoutRowsOrFourCharacterDayAndKeepsTheOldFileOnNo()
        Dim out = Folder & "/GASSAN.TXT"
        IO.File.WriteAllText(out, "old")
        Harness.Run(
            Sub()
                Dim main = ShowMain()
                ' Before any read, Create refuses with the first message; the three-character day
                ' then gives the second.
                main.cmdCreate.PerformClick()
                main.txtFileName.Text = Sample(Folder & "/result1.txt")
                main.cmdGet.PerformClick()
                main.txtHikiotoshiDay.Text = "021"
                main.cmdCreate.PerformClick()
                main.txtHikiotoshiDay.Text = "0210"
                ' No keeps the old file, and no message follows the question.
                Answers.Enqueue(DialogResult.No)
                main.cmdCreate.PerformClick()
                ' An old file that cannot be deleted (immutable) stops the create with its reason.
                Diagnostics.Process.Start("chattr", "+i " & out).WaitForExit()
                Answers.Enqueue(DialogResult.Yes)
                Try
                    main.cmdCreate.PerformClick()
                Finally
                    ' Cleared even if the click throws, so later tests can overwrite or delete the
                    ' file.
                    Diagnostics.Process.Start("chattr", "-i " & out).WaitForExit()
                End Try
                Assert.Equal({"データを取得してから実行して下さい。", "引落日を正しく指定して下さい。",
                              "作成済みのファイルがあります。消去しますか？", "作成済みのファイルがあります。消去しますか？"}, Messages.Take(4))
                ' The failure text goes on past a line break, so only its start is checked.
                Assert.StartsWith("作成・保存できませんでした。" & vbCrLf, Messages(4))
            End Sub)
        ' Neither the No nor the failed delete touched the file.
        Assert.Equal("old", IO.File.ReadAllText(out))
    End Sub

    <Fact>
    Public Sub CsvOutWritesTheVisibleColumnsToTheChosenFile()
        Dim csv = Folder & "/out.csv"
        IO.File.Delete(csv)
        Harness.Run(
            Sub()
                Dim main = ShowMain()
                ' Without a read, CSV output refuses with the same message as Create.
                main.cmdOut.PerformClick()
                Assert.Equal({"データを取得してから実行して下さい。"}, Messages)
                main.txtFileName.Text = Sample(Folder & "/result1.txt")
                main.cmdGet.PerformClick()
                ' The save dialog is answered with this path.
                FileChoice = csv
                main.cmdOut.PerformClick()
                Assert.Equal(csv & "に保存しました。", Messages.Last())
            End Sub)
        Dim lines = IO.File.ReadAllLines(csv)
        ' One line of column titles and one line per grid row.
        Assert.Equal(3, lines.Length)
        Assert.Contains("区分,銀行コード,銀行名,支店コード,支店名,", lines(0))
        Assert.Contains(",2,2000002,ｽｽﾞｷ ﾊﾅｺ,0000002500,1,20200002,0,", lines(2))
    End Sub

    <Fact>
    Public Sub InitialPutsTheStoredSettingsBackAfterARead()
        Harness.Run(
            Sub()
                Dim main = ShowMainWithSample()
                Assert.Equal("1234567890", main.lbItakuCode.Text)
                ' The stored settings replace what the read put into the labels; account type 1
                ' shows as 普通.
                main.cmdInitial.PerformClick()
                Assert.Equal({"91", "0000000001", "ﾃｽﾄ", "0005", "001", "普通", "0000001"},
                             {main.lbDataKubun.Text, main.lbItakuCode.Text, main.lbItakuName.Text, main.lbBankCode.Text,
                              main.lbShitenCode.Text, main.lbKozaCode.Text, main.lbKozaNumber.Text})
            End Sub)
    End Sub

    <Fact>
    Public Sub CloseButtonAndFileMenuEndTheProgram()
        Harness.Run(
            Sub()
                Dim main = ShowMain()
                main.cmdClose.PerformClick()
                Assert.True(main.IsDisposed)
                ' Closing disposed the first form, so My.Forms hands out a new frmMain here, which
                ' the menu then ends too.
                main = ShowMain()
                main.mnuFileEnd.PerformClick()
                Assert.True(main.IsDisposed)
            End Sub)
    End Sub
End Class
