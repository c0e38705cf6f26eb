Imports Xunit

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
        IO.File.Delete(out)
        IO.File.Delete(csv)
        Harness.Run(
            Sub()
                Within(Of ZenginAdd.frmBunkatu)(
                    Sub(f)
                        FileChoice = Sample(Folder & "/result1.txt")
                        f.cmdSansyo.PerformClick()
                        f.cmdGet.PerformClick()
                        Assert.Equal("読込みデータ  2件", f.GroupBox2.Text)
                        Assert.Equal({"101-ﾎﾝﾃﾝ", "202-ｼﾃﾝ"}, f.cmbBunkatu.Items.Cast(Of String))
                        f.cmbBunkatu.SelectedIndex = 1
                        f.cmdCut.PerformClick()
                        Assert.Equal("対象データ 1件", f.GroupBox3.Text)
                        Assert.Equal("20200002", f.dgvData2.Rows(0).Cells(11).Value)
                        f.cmdCreate.PerformClick()
                        FileChoice = csv
                        f.cmdOut.PerformClick()
                    End Sub)
                ShowMain().cmdBunkatu.PerformClick()
            End Sub)
        Assert.Equal({"分割データを作成し保存しました。", csv & "に保存しました。"}, Messages)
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
                        f.cmbBunkatu.Text = "999-ﾅｼ"
                        f.cmdCut.PerformClick()
                        Assert.Equal("対象データ 0件", f.GroupBox3.Text)
                        f.cmdCreate.PerformClick()
                        f.cmdOut.PerformClick()
                    End Sub)
                ShowMain().cmdBunkatu.PerformClick()
            End Sub)
        Assert.Equal({"データを分割取得してから実行して下さい。", "データを分割してから実行して下さい。"}, Messages)
    End Sub
End Class
