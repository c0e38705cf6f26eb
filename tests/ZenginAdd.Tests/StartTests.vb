Imports Xunit

Public Class StartTests
    <Fact>
    Public Sub TrialDialogLeadsToMainWindowWithStoredSettings()
        ' These settings reappear on the main window: 種別 91 shows in lbDataKubun, and 預金種目 1 shows
        ' as 普通 rather than as its digit.
        WriteIni("UserBankItakuNumber=1234567890", "UserBankItakuName=ﾃｽﾄｼｮｳｼﾞ", "UserBankCode=0001",
                 "UserBankShitenCode=123", "UserBankKozaSyubetu=1", "UserBankKozaNumber=7654321",
                 "UserBankSyubetuCodde=91")
        Dim trial As Form = Nothing
        Harness.Run(
            Sub()
                ' The dialog handler keeps whichever form comes up, so the test can check
                ' afterwards that it was frmKaniPass.
                OnDialog = Function(f)
                               trial = f
                               Return Later(f)
                           End Function
                Dim main = ShowMain()
                Assert.IsType(Of ZenginAdd.frmKaniPass)(trial)
                ' A title ending in 試用中 shows that the program went on in trial mode after that
                ' dialog.
                Assert.EndsWith(" - 試用中", main.Text)
                Assert.Equal("91", main.lbDataKubun.Text)
                Assert.Equal("1234567890", main.lbItakuCode.Text)
                Assert.Equal("ﾃｽﾄｼｮｳｼﾞ", main.lbItakuName.Text)
                Assert.Equal("0001", main.lbBankCode.Text)
                Assert.Equal("123", main.lbShitenCode.Text)
                Assert.Equal("普通", main.lbKozaCode.Text)
                Assert.Equal("7654321", main.lbKozaNumber.Text)
                Assert.Equal(14, main.dgvData.Columns.Count)
            End Sub)
    End Sub
End Class
