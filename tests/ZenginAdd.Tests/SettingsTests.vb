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
                ' Registered before the main window opens; the Option dialog opens from the menu
                ' below, and the trial dialog is passed with Later.
                Within(Of ZenginAdd.frmOption)(
                    Sub(f)
                        ' These are the values that WriteSettings put into the settings file, with
                        ' account type 1 shown as 1-普通預金.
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
                        ' Answers the folder dialog that cmdForder opens.
                        FileChoice = "/tmp"
                        f.cmdForder.PerformClick()
                        f.cmdSave.PerformClick()
                    End Sub)
                Dim main = ShowMain()
                main.mnuToolOption.PerformClick()
                main.Close()
                ' A save that passes every check shows no message.
                Assert.Empty(Messages)
                ' Reset so that ShowMain installs plain Later again; any other dialog would now go
                ' unanswered and fail the test.
                OnDialog = Nothing
                main = ShowMain()
                ' The main window shows the saved name with ｮ and ｬ as the full-size ﾖ and ﾔ.
                Assert.Equal({"9876543210", "ｼﾖｳｼﾞﾔ", "0009", "321", "当座", "7777777"},
                             {main.lbItakuCode.Text, main.lbItakuName.Text, main.lbBankCode.Text,
                              main.lbShitenCode.Text, main.lbKozaCode.Text, main.lbKozaNumber.Text})
            End Sub)
        Dim ini = IO.File.ReadAllText(IniPath())
        ' The combo's 2-当座預金 is stored as its code 2, and the chosen folder as picked.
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
                        ' Each field in turn is broken, saved and put back, so each save fails on
                        ' that field alone: numbers lose their first digit, and the name gets
                        ' full-width characters.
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
        ' The whole file is compared, so neither a refused save nor the cancel may have written a
        ' line.
        Assert.Equal(before, IO.File.ReadAllText(IniPath()))
    End Sub
End Class
