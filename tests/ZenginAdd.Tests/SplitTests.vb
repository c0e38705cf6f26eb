Imports Xunit

''' <summary>
''' xUnit calls Dispose after each test, so the empty cut.dat written by the constructor lasts only
''' one test.
''' </summary>
Public Class SplitTests
    Implements IDisposable

    Private ReadOnly Folder As String = ZenginAdd.basNetKyoutuu.Get_AppPath2()

    Public Sub New()
        WriteSettings()
        IO.File.WriteAllText(Folder & "/cut.dat", "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(Folder & "/cut.dat")
    End Sub

    <Fact>
    Public Sub SplitCopiesTheBranchRowsAndWritesThemAsAZenginFileAndCsv()
        Dim out = Folder & "/分割データ-ｼﾃﾝ.txt"
        Dim csv = Folder & "/split.csv"
        ' Both outputs are deleted first, so Create asks no overwrite question and Messages holds
        ' only the two success texts.
        IO.File.Delete(out)
        IO.File.Delete(csv)
        Harness.Run(
            Sub()
                Within(Of ZenginAdd.frmBunkatu)(
                    Sub(f)
                        ' A customer number shorter than the code's start and length matches no code.
                        ZenginFile.Write(Folder & "/result3.txt", Header("1234567890", "ｶ)ﾃｽﾄ", "0125", "0009", "321", "2", "1112223"),
                                         Data("0001", "303", "1", "3000003", "ｻﾄｳ", 700, "0", "3", "0"),
                                         Data("0001", "202", "2", "2000002", "ｽｽﾞｷ ﾊﾅｺ", 2500, "1", "20200002", "0"), Trailer(2, 3200), EndRecord())
                        FileChoice = Folder & "/result3.txt"
                        f.cmdSansyo.PerformClick()
                        f.cmdGet.PerformClick()
                        ' Both rows are read, the short-numbered one too.
                        Assert.Equal("読込みデータ  2件", f.GroupBox2.Text)
                        ' Each entry is a settings code and its name joined by a hyphen, in slot
                        ' order.
                        Assert.Equal({"101-ﾎﾝﾃﾝ", "202-ｼﾃﾝ"}, f.cmbBunkatu.Items.Cast(Of String))
                        f.cmbBunkatu.SelectedIndex = 1
                        ' A row is copied when its customer number, from position 0 for 3
                        ' characters, equals 202: 20200002 gives 202 and matches.
                        f.cmdCut.PerformClick()
                        Assert.Equal("対象データ 1件", f.GroupBox3.Text)
                        Assert.Equal("20200002", f.dgvData2.Rows(0).Cells(11).Value)
                        ' The file is named after the branch that the rows were extracted for.
                        f.cmbBunkatu.SelectedIndex = 0
                        f.cmdCreate.PerformClick()
                        FileChoice = csv
                        ' The CSV save dialog is answered with csv.
                        f.cmdOut.PerformClick()
                    End Sub)
                ShowMain().cmdBunkatu.PerformClick()
            End Sub)
        Assert.Equal({"分割データを作成し保存しました。", csv & "に保存しました。"}, Messages)
        ' Only the extracted row goes out, under the header of the file read and a trailer of 1
        ' row totalling 2500.
        Assert.Equal({Header("1234567890", "ｶ)ﾃｽﾄ", "0125", "0009", "321", "2", "1112223"),
                      Data("0001", "202", "2", "2000002", "ｽｽﾞｷ ﾊﾅｺ", 2500, "1", "20200002", "0"),
                      Trailer(1, 2500), EndRecord()}, ZenginFile.Read(out))
        Assert.Contains(",2,2000002,ｽｽﾞｷ ﾊﾅｺ,0000002500,1,20200002,0,", IO.File.ReadAllLines(csv)(1))
    End Sub

    <Fact>
    Public Sub CreateAndCsvAskForExtractedRowsFirst()
        Harness.Run(
            Sub()
                Within(Of ZenginAdd.frmBunkatu)(
                    Sub(f)
                        f.txtFileName.Text = Sample(Folder & "/result1.txt")
                        f.cmdGet.PerformClick()
                        ' 999 begins neither customer number, so the cut finds nothing.
                        f.cmbBunkatu.Text = "999-ﾅｼ"
                        f.cmdCut.PerformClick()
                        Assert.Equal("対象データ 0件", f.GroupBox3.Text)
                        ' Create and CSV output each refuse with a message of their own, in this
                        ' order.
                        f.cmdCreate.PerformClick()
                        f.cmdOut.PerformClick()
                    End Sub)
                ShowMain().cmdBunkatu.PerformClick()
            End Sub)
        Assert.Equal({"データを分割取得してから実行して下さい。", "データを分割してから実行して下さい。"}, Messages)
    End Sub

    <Fact>
    Public Sub SplitSettingsAreStoredAndReadAtTheNextStart()
        Harness.Run(
            Sub()
                Within(Of ZenginAdd.frmOptionBunkatu)(
                    Sub(f)
                        ' The two codes from WriteSettings fill slots 01 and 02; slot 12 starts
                        ' empty.
                        Assert.Equal({"101", "ﾎﾝﾃﾝ", "202", "ｼﾃﾝ", "", "0", "3"},
                                     {f.txtNumber01.Text, f.txtName01.Text, f.txtNumber02.Text, f.txtName02.Text,
                                      f.txtNumber12.Text, f.txtStart.Text, f.txtLength.Text})
                        f.txtNumber12.Text = "12"
                        f.txtName12.Text = "ｼﾞｭｳﾆ"
                        ' Comes back as 2 at the next start, as checked below.
                        f.txtStart.Text = "2.0"
                        f.txtLength.Text = "2"
                        f.cmdSave.PerformClick()
                    End Sub)
                Dim main = ShowMain()
                Assert.True(main.cmdBunkatu.Visible)
                ' Opens the dialog while the first Within is still in place, so the steps above
                ' run here.
                main.mnuToolBunkatu.PerformClick()
                main.Close()
                ' Replaces the handler before the next start opens the dialog again.
                Within(Of ZenginAdd.frmOptionBunkatu)(
                    Sub(f)
                        Assert.Equal({"12", "ｼﾞｭｳﾆ", "2", "2"}, {f.txtNumber12.Text, f.txtName12.Text, f.txtStart.Text, f.txtLength.Text})
                    End Sub)
                ' Clears the in-memory codes, so what the next dialog shows has to come back from
                ' the settings file when the main window starts again.
                Array.Clear(ZenginAdd.basZenginAdd.strBunkatuCode, 0, 16)
                ShowMain().mnuToolBunkatu.PerformClick()
            End Sub)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub SplitSettingsRefuseANonNumericStartOrLength()
        Dim before = IO.File.ReadAllText(IniPath())
        Harness.Run(
            Sub()
                Within(Of ZenginAdd.frmOptionBunkatu)(
                    Sub(f)
                        f.txtNumber01.Text = "999"
                        f.txtStart.Text = "a"
                        f.cmdSave.PerformClick()
                        f.txtStart.Text = "0"
                        f.txtLength.Text = ""
                        f.cmdSave.PerformClick()
                        ' Each refused save shows its message and leaves the dialog open.
                        Assert.True(f.Visible)
                    End Sub)
                ShowMain().mnuToolBunkatu.PerformClick()
            End Sub)
        Assert.Equal({"開始位置は数字を指定して下さい。", "長さは数字を指定して下さい。"}, Messages)
        Assert.Equal(before, IO.File.ReadAllText(IniPath()))
        ' The refused saves left the in-memory code unchanged as well as the file, though the
        ' field read 999.
        Assert.Equal("101", ZenginAdd.basZenginAdd.strBunkatuCode(1))
    End Sub
End Class
