''' <summary>
''' Lets the user view and edit bank transfer settings that are held in shared fields outside this
''' form. On load, those fields are copied into the controls. On save, the inputs are checked, the
''' name's small kana are converted, the values are copied back, and Put_Sys_Bank is called before
''' the form closes. Cancel closes the form without touching the shared fields. The folder button
''' only fills the save-folder text box.
''' </summary>
Public Class frmOption
    ' キャンセルのクリック
    Private Sub cmdCancel_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    ' 保存先のクリック
    Private Sub cmdForder_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles cmdForder.Click
        Dim strForder As String = ""

        Try
            ' データを保存するフォルダー
            strForder = Get_Forder("データを保存するフォルダー", Get_AppPath2())

            ' Only a non-empty result replaces the text, so an empty return keeps the folder
            ' already shown.
            If strForder.Length > 0 Then
                Me.txtUserBankSaveForder.Text = strForder
            End If
        Catch ex As Exception
            ' Any exception from choosing the folder is shown as a warning, and the text box is
            ' left as it was.
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    ' 設定の保存
    Private Sub cmdSave_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim lngResult As Integer

        ' チェック
        ' 委託者コードは１０桁
        If Me.txtUserBankItakuNumber.Text.Length <> 10 Then
            ' These checks compare character counts only, so a 10-character code passes whatever
            ' its characters are. The first failing check shows its message and exits before any
            ' shared field is assigned, so nothing is saved.
            MessageBox.Show("委託者コードを10桁で指定して下さい。", "入力チェック", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' 委託者名は半角カナ
        If Is_KatakanaHalf(Me.txtUserBankItakuName.Text) = False Then
            MessageBox.Show("委託者名は半角カナで指定して下さい。", "入力チェック", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' 委託者名の小文字カナを変換
        Me.txtUserBankItakuName.Text = Convert_KomojiKana(Me.txtUserBankItakuName.Text)
        ' 銀行コードは４桁
        If Me.txtUserBankCode.Text.Length <> 4 Then
            MessageBox.Show("銀行コードを4桁で指定して下さい。", "入力チェック", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' 支店コードは３桁
        If Me.txtUserBankShitenCode.Text.Length <> 3 Then
            MessageBox.Show("支店コードを3桁で指定して下さい。", "入力チェック", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' 預金口座は７桁
        If Me.txtUserBankKozaNumber.Text.Length <> 7 Then
            MessageBox.Show("口座番号を7桁で指定して下さい。", "入力チェック", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' 組み込み領域に格納
        strUserBankItakuNumber = Me.txtUserBankItakuNumber.Text
        ' This copies the text after small-kana conversion, because the text box was overwritten
        ' with the converted name after the kana check.
        strUserBankItakuName = Me.txtUserBankItakuName.Text
        strUserBankCode = Me.txtUserBankCode.Text
        strUserBankShitenCode = Me.txtUserBankShitenCode.Text
        ' If the combo text matches neither label, the account type keeps its previous value.
        If Me.cmbUserBankKozaSyubetu.Text = "1-普通預金" Then
            strUserBankKozaSyubetu = "1"
        ElseIf Me.cmbUserBankKozaSyubetu.Text = "2-当座預金" Then
            strUserBankKozaSyubetu = "2"
        End If
        strUserBankKozaNumber = Me.txtUserBankKozaNumber.Text
        strUserBankFileName = Me.txtUserBankFileName.Text
        strUserBankDataSet = Me.txtUserBankDataSet.Text
        strUserBankSyubetuCodde = Me.txtUserBankSyubetuCode.Text
        strUserBankSaveForder = Me.txtUserBankSaveForder.Text

        ' ユーザー登録情報の保存
        lngResult = Put_Sys_Bank()

        ' The form closes whatever value Put_Sys_Bank returned.
        Me.Close()

    End Sub
    ' フォームのロード
    Private Sub frmOption_Load(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reuses the main form's icon so both windows look the same.
        Me.Icon = frmMain.Icon

        ' 組み込み領域から読込
        Me.txtUserBankItakuNumber.Text = strUserBankItakuNumber
        Me.txtUserBankItakuName.Text = strUserBankItakuName
        Me.txtUserBankCode.Text = strUserBankCode
        Me.txtUserBankShitenCode.Text = strUserBankShitenCode
        ' A stored value other than "1" or "2" leaves the combo box text unchanged.
        If strUserBankKozaSyubetu = "1" Then
            Me.cmbUserBankKozaSyubetu.Text = "1-普通預金"
        ElseIf strUserBankKozaSyubetu = "2" Then
            Me.cmbUserBankKozaSyubetu.Text = "2-当座預金"
        End If
        Me.txtUserBankKozaNumber.Text = strUserBankKozaNumber
        Me.txtUserBankFileName.Text = strUserBankFileName
        Me.txtUserBankDataSet.Text = strUserBankDataSet
        Me.txtUserBankSyubetuCode.Text = strUserBankSyubetuCodde
        Me.txtUserBankSaveForder.Text = strUserBankSaveForder
    End Sub
End Class
