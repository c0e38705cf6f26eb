Imports Xunit

Public Class SettingsTests
    Private ReadOnly Folder As String = ZenginAdd.basNetKyoutuu.Get_AppPath2()

    Public Sub New()
        WriteSettings()
    End Sub

    <Fact>
    Public Sub OptionSavesAllFieldsAndTheNextStartShowsThem()
        Harness.Run(
            Sub()
                Within(Of ZenginAdd.frmOption)(
                    Sub(f)
                        Assert.Equal({"0000000001", "ﾃｽﾄ", "0005", "001", "1-普通預金", "0000001", "GASSAN.TXT", "DS", "91", Folder},
                                     {f.txtUserBankItakuNumber.Text, f.txtUserBankItakuName.Text, f.txtUserBankCode.Text,
                                      f.txtUserBankShitenCode.Text, f.cmbUserBankKozaSyubetu.Text, f.txtUserBankKozaNumber.Text,
                                      f.txtUserBankFileName.Text, f.txtUserBankDataSet.Text, f.txtUserBankSyubetuCode.Text,
                                      f.txtUserBankSaveForder.Text})
                        f.txtUserBankItakuNumber.Text = "9876543210"
                        f.txtUserBankItakuName.Text = "ｼｮｳｼﾞｬ"
                        f.txtUserBankCode.Text = "0009"
                        f.txtUserBankShitenCode.Text = "321"
                        f.cmbUserBankKozaSyubetu.Text = "2-当座預金"
                        f.txtUserBankKozaNumber.Text = "7777777"
                        FileChoice = "/tmp"
                        f.cmdForder.PerformClick()
                        f.cmdSave.PerformClick()
                    End Sub)
                Dim main = ShowMain()
                main.mnuToolOption.PerformClick()
                main.Close()
                Assert.Empty(Messages)
                OnDialog = Nothing
                main = ShowMain()
                Assert.Equal({"9876543210", "ｼﾖｳｼﾞﾔ", "0009", "321", "当座", "7777777"},
                             {main.lbItakuCode.Text, main.lbItakuName.Text, main.lbBankCode.Text,
                              main.lbShitenCode.Text, main.lbKozaCode.Text, main.lbKozaNumber.Text})
            End Sub)
        Dim ini = IO.File.ReadAllText(IniPath())
        Assert.Contains("UserBankKozaSyubetu=2" & vbCrLf, ini)
        Assert.Contains("UserBankSaveForder=/tmp" & vbCrLf, ini)
    End Sub

    <Fact>
    Public Sub OptionStopsAtTheFirstFailedCheckAndCancelStoresNothing()
        Dim before = IO.File.ReadAllText(IniPath())
        Harness.Run(
            Sub()
                Within(Of ZenginAdd.frmOption)(
                    Sub(f)
                        For Each bad In {f.txtUserBankItakuNumber, f.txtUserBankItakuName, f.txtUserBankCode,
                                         f.txtUserBankShitenCode, f.txtUserBankKozaNumber}
                            Dim good = bad.Text
                            bad.Text = If(bad Is f.txtUserBankItakuName, "ﾃｽﾄ株式会社", good.Substring(1))
                            f.cmdSave.PerformClick()
                            bad.Text = good
                        Next
                        f.cmdCancel.PerformClick()
                    End Sub)
                ShowMain().mnuToolOption.PerformClick()
            End Sub)
        Assert.Equal({"委託者コードを10桁で指定して下さい。", "委託者名は半角カナで指定して下さい。", "銀行コードを4桁で指定して下さい。",
                      "支店コードを3桁で指定して下さい。", "口座番号を7桁で指定して下さい。"}, Messages)
        Assert.Equal(before, IO.File.ReadAllText(IniPath()))
    End Sub

    <Fact>
    Public Sub SplitSettingsAreStoredAndReadAtTheNextStart()
        IO.File.WriteAllText(Folder & "/cut.dat", "")
        Try
            Harness.Run(
                Sub()
                    Within(Of ZenginAdd.frmOptionBunkatu)(
                        Sub(f)
                            Assert.Equal({"101", "ﾎﾝﾃﾝ", "202", "ｼﾃﾝ", "", "0", "3"},
                                         {f.txtNumber01.Text, f.txtName01.Text, f.txtNumber02.Text, f.txtName02.Text,
                                          f.txtNumber12.Text, f.txtStart.Text, f.txtLength.Text})
                            f.txtNumber12.Text = "12"
                            f.txtName12.Text = "ｼﾞｭｳﾆ"
                            f.txtStart.Text = "2"
                            f.txtLength.Text = "2"
                            f.cmdSave.PerformClick()
                        End Sub)
                    Dim main = ShowMain()
                    Assert.True(main.cmdBunkatu.Visible)
                    main.mnuToolBunkatu.PerformClick()
                    main.Close()
                    Within(Of ZenginAdd.frmOptionBunkatu)(
                        Sub(f)
                            Assert.Equal({"12", "ｼﾞｭｳﾆ", "2", "2"}, {f.txtNumber12.Text, f.txtName12.Text, f.txtStart.Text, f.txtLength.Text})
                        End Sub)
                    Array.Clear(ZenginAdd.basZenginAdd.strBunkatuCode, 0, 16)
                    ShowMain().mnuToolBunkatu.PerformClick()
                End Sub)
        Finally
            IO.File.Delete(Folder & "/cut.dat")
        End Try
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub SplitSettingsRefuseANonNumericStartOrLength()
        Dim before = IO.File.ReadAllText(IniPath())
        IO.File.WriteAllText(Folder & "/cut.dat", "")
        Try
            Harness.Run(
                Sub()
                    Within(Of ZenginAdd.frmOptionBunkatu)(
                        Sub(f)
                            f.txtStart.Text = "a"
                            f.cmdSave.PerformClick()
                            f.txtStart.Text = "0"
                            f.txtLength.Text = ""
                            f.cmdSave.PerformClick()
                            Assert.True(f.Visible)
                        End Sub)
                    ShowMain().mnuToolBunkatu.PerformClick()
                End Sub)
        Finally
            IO.File.Delete(Folder & "/cut.dat")
        End Try
        Assert.Equal({"開始位置は数字を指定して下さい。", "長さは数字を指定して下さい。"}, Messages)
        Assert.Equal(before, IO.File.ReadAllText(IniPath()))
    End Sub
End Class
