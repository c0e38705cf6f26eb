' Loads a bank transfer result file into a grid, shows its header values (data type, consignor
' code and name, bank, branch, account type and number, withdrawal day) in labels, and then writes
' either a transfer data file or a CSV export from the grid. The form and the helper routines
' share module-level state: the strUserBank* values are copied into the labels at load and by the
' initial-values button, and written back from the labels before a file is created, while
' Get_ZenginFDHead fills the strZenginHead* values that the get button reads. Load must run first:
' it gates the session on the frmKaniPass dialog, loads the bank settings, then builds the grid
' columns. A file has to be loaded into the grid before create or export will run.
Imports System.Data.SqlServerCe

Public Class frmMain


    ''' <summary>
    ''' Opens the split dialog modally; the button is only made visible when cut.dat exists at load.
    ''' Dispose follows ShowDialog because a form shown modally is hidden, not disposed, when it
    ''' closes.
    ''' </summary>
    Private Sub cmdBunkatu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBunkatu.Click
        Dim frmNewForm As New frmBunkatu
        frmNewForm.ShowInTaskbar = False
        frmNewForm.ShowDialog(Me)
        frmNewForm.Dispose()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Validates the grid and the withdrawal day, copies the label values into the strUserBank*
    ''' globals, clears any earlier output file, then builds the transfer file from the grid rows.
    ''' </summary>
    Private Sub cmdCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreate.Click
        Dim intOut As Integer
        Dim ret As Boolean

        Try
            'チェック
            If dgvData.Rows.Count = 0 Then
                MessageBox.Show("データを取得してから実行して下さい。", "開始チェック", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Only the length is checked, so any four characters pass and "525" is rejected.
            If txtHikiotoshiDay.Text.Length <> 4 Then
                MessageBox.Show("引落日を正しく指定して下さい。", "開始チェック", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            strNowBankHikiotoshiDay = txtHikiotoshiDay.Text


            ' The globals are overwritten here, before the overwrite prompt, so they keep these
            ' label values even if the user then cancels; cmdInitial later restores from them.
            strUserBankSyubetuCodde = lbDataKubun.Text
            strUserBankItakuNumber = lbItakuCode.Text
            strUserBankItakuName = lbItakuName.Text

            strUserBankCode = lbBankCode.Text       '銀行コード
            strUserBankShitenCode = lbShitenCode.Text     '支店コード

            ' Any label text other than 普通 maps to "2", which matches the "1" to 普通, else 当座
            ' mapping used when filling the label.
            If lbKozaCode.Text = "普通" Then
                strUserBankKozaSyubetu = "1"     '口座種別（1:普通,2:当座)
            Else
                strUserBankKozaSyubetu = "2"     '口座種別（1:普通,2:当座)
            End If
            strUserBankKozaNumber = lbKozaNumber.Text   '口座番号


            ' The output path is the configured save folder plus the configured file name;
            ' answering No leaves the existing file untouched and aborts the run.
            If File_Found(strUserBankSaveForder & "\" & strUserBankFileName) Then
                ret = MessageBox.Show("作成済みのファイルがあります。消去しますか？", "消去確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
                If ret Then
                    System.IO.File.Delete(strUserBankSaveForder & "\" & strUserBankFileName)
                Else
                    Exit Sub
                End If
            End If


            ' The integer arguments line up with Set_Grid's column indexes (11 顧客番号, 1 銀行コード, 3
            ' 支店コード, 6 口座種別, 7 口座番号, 8 口座名義人, 9 引落額計, 10 新規), so inserting or reordering grid
            ' columns needs matching changes here.
            intOut = Create_ZenginFD_Gassan(dgvData, 11, 1, 3, 6, 7, 8, 9, -1, 10, strUserBankSaveForder & "\" & strUserBankFileName)
            ' Only a return of 0 counts as success; any other value shows the failure message.
            ret = intOut = 0
            If ret Then
                MessageBox.Show("振替用データを作成し保存しました。", "処理完了", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("作成・保存できませんでした。", "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If


        Catch ex As Exception
            MessageBox.Show("作成・保存できませんでした。" & vbCrLf & ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the chosen file into the grid, and first reads its header into the labels when the
    ''' header box is ticked; errors are caught without a message.
    ''' </summary>
    Private Sub cmdGet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGet.Click
        Dim intOutRec As Integer
        Dim strFileFullName As String

        Try

            ' An empty path does nothing, so the button is a no-op until a file is chosen.
            If txtFileName.Text.Length = 0 Then
                Exit Sub
            End If

            strFileFullName = txtFileName.Text
            If chkHead.Checked Then
                ' Get_ZenginFDHead fills the strZenginHead* globals that the following lines copy
                ' into the labels and the withdrawal day box.
                intOutRec = Get_ZenginFDHead(strFileFullName)
                'データ区分
                lbDataKubun.Text = strZenginHeadSyubetu
                '委託者コード
                lbItakuCode.Text = strZenginHeadItakuCode
                '委託者名
                lbItakuName.Text = strZenginHeadItakuName
                '銀行コード
                lbBankCode.Text = strZenginHeadBankCode
                '支店コード
                lbShitenCode.Text = strZenginHeadShitenCode
                '引落日
                txtHikiotoshiDay.Text = strZenginHeadHikiotoshi
                '預金種目
                If strZenginHeadYokinSyumoku = "1" Then
                    lbKozaCode.Text = "普通"
                Else
                    lbKozaCode.Text = "当座"
                End If
                '口座番号
                lbKozaNumber.Text = strZenginHeadYokinNumber

            End If

            '結果ファイルの読み込み
            intOutRec = Get_ZenginFDData2Dgv2(txtFileName.Text, dgvData, chkClear.Checked)

            ' Both boxes are unticked after each load, so the next load reads the header or passes
            ' the clear flag only if the user ticks them again.
            chkHead.Checked = False
            chkClear.Checked = False

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Restores the labels from the strUserBank* globals, which hold the loaded bank settings or,
    ''' after a create attempt, the label values copied in that attempt.
    ''' </summary>
    Private Sub cmdInitial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInitial.Click
        '初期値を設定
        lbDataKubun.Text = strUserBankSyubetuCodde
        lbItakuCode.Text = strUserBankItakuNumber
        lbItakuName.Text = strUserBankItakuName

        lbBankCode.Text = strUserBankCode
        lbShitenCode.Text = strUserBankShitenCode
        '口座種別
        If strUserBankKozaSyubetu = "1" Then
            lbKozaCode.Text = "普通"
        Else
            lbKozaCode.Text = "当座"
        End If
        lbKozaNumber.Text = strUserBankKozaNumber

    End Sub

    ''' <summary>
    ''' Exports the grid to a CSV file chosen in a save dialog under the application folder.
    ''' </summary>
    Private Sub cmdOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOut.Click
        Dim intOUT As Integer
        Dim strFileName As String
        Dim strFileFullName As String

        Try

            '開始チェック 
            If dgvData.Rows.Count = 0 Then
                MessageBox.Show("データを取得してから実行して下さい。", "開始チェック", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            If dgvData.Rows.Count > 0 Then

                ' The name includes the date and the 24-hour time.
                strFileName = "口座引落し一覧-" & Date.Now.ToString("yyyyMMdd-HHmmss") & ".csv"
                ' The yyyyMMdd-HHmmss stamp gives a default name that sorts chronologically and
                ' changes every second; an empty result is treated as no choice and skips the
                ' export.
                strFileFullName = Save_FileName(strFileName, Get_AppPath2, "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*", "保存ファイル名")

                If strFileFullName.Length > 0 Then
                    ' DGV2CSV returns 0 on success, which selects the completion message.
                    intOUT = DGV2CSV(dgvData, strFileFullName)

                    If intOUT = 0 Then
                        MessageBox.Show(strFileFullName & "に保存しました。", "保存完了", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("保存できません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick the result file, proposing the configured file name in the application
    ''' folder.
    ''' </summary>
    Private Sub cmdSansyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSansyo.Click
        Dim strFilter As String
        Dim strFileName As String

        strFilter = "すべてのファイル(*.*)|*.*"

        strFileName = Get_FileName(strUserBankFileName, Get_AppPath2, strFilter, "口座振替結果ファイルの指定")

        ' The text box is only replaced when a name comes back, so cancelling keeps the previous
        ' path.
        If strFileName.Length > 0 Then
            txtFileName.Text = strFileName

        End If

    End Sub

    ''' <summary>
    ''' Runs the licence dialog, loads the bank settings, builds the grid and fills the labels, in
    ''' that order; errors are caught without a message.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intOutRec As Integer = 0
        Dim frmNewForm As frmKaniPass
        Try

            ' The manual menu is enabled only when manual.pdf sits in the application folder.
            mnuHelpManual.Enabled = System.IO.File.Exists(Get_AppPath2() & "\manual.pdf")

            ' These globals are set before frmKaniPass is shown so they are in place while it
            ' runs.
            intFreeDay = 21
            strProductID1 = "HF"
            strProductID2 = "FH"
            '登録キー生成方式の選択
            intPassHoushiki = 1
            strMemberHP = "http://www.vendor.example/pass/member_zenginadd.htm"

            frmNewForm = New frmKaniPass
            frmNewForm.ShowInTaskbar = False
            frmNewForm.ShowDialog(Me)
            frmNewForm.Dispose()
            ' A value of -1 ends the process at once with End, so no later load step runs; 0 marks
            ' the title as a trial.
            If intUserComplet = -1 Then
                End
            End If

            If intUserComplet = 0 Then
                Me.Text = Me.Text & " - 試用中"
            End If

            'ユーザー銀行設定
            intOutRec = Get_Sys_Bank()

            intOutRec = Set_Grid()

            '----
            'ユーザーの銀行設定を表示
            lbDataKubun.Text = strUserBankSyubetuCodde
            lbItakuCode.Text = strUserBankItakuNumber
            lbItakuName.Text = strUserBankItakuName
            '銀行
            lbBankCode.Text = strUserBankCode
            lbShitenCode.Text = strUserBankShitenCode
            '口座種別
            If strUserBankKozaSyubetu = "1" Then
                lbKozaCode.Text = "普通"
            Else
                lbKozaCode.Text = "当座"
            End If
            lbKozaNumber.Text = strUserBankKozaNumber

            ' The split button, its menu item and the split settings are only used when cut.dat
            ' exists in the application folder.
            If File_Found(Get_AppPath2() & "\cut.dat") Then
                cmdBunkatu.Visible = True
                mnuToolBunkatu.Visible = True
                intOutRec = Get_Sys_Bunkatu()
            End If

        Catch ex As Exception

        End Try

    End Sub


    Private Sub mnuFileEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileEnd.Click
        Me.Close()
    End Sub

    Private Sub mnuHelp_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
        Dim frmNewForm As New frmAbout2
        frmNewForm.ShowInTaskbar = False
        frmNewForm.ShowDialog(Me)
        frmNewForm.Dispose()
    End Sub

    Private Sub mnuHelp_Manual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpManual.Click
        ' Opens the manual with the program associated with PDF files.
        Process.Start(Get_AppPath2() & "\manual.pdf")
    End Sub

    Private Sub mnuHelpVerUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpVerUp.Click
        Dim intOut As Integer = 0
        ' The update address is stored in the global before Auto_Update runs; its result is not
        ' used.
        strUpdateURL = "http://www.vendor.example/update/ZenginAdd.html"
        intOut = Auto_Update()
    End Sub

    Private Sub mnuToolBunkatu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolBunkatu.Click
        Dim frmNewForm As New frmOptionBunkatu
        frmNewForm.ShowInTaskbar = False
        frmNewForm.ShowDialog(Me)
        frmNewForm.Dispose()
    End Sub

    Private Sub mnuTool_Option_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolOption.Click
        Dim frmNewForm As New frmOption
        frmNewForm.ShowInTaskbar = False
        frmNewForm.ShowDialog(Me)
        frmNewForm.Dispose()
    End Sub

    ''' <summary>
    ''' Adds the fourteen grid columns in a fixed order; other code addresses them by index, so the
    ''' positions are part of the contract. Columns 5 and 13 are hidden. Columns are appended on
    ''' each call, so it runs once, from Load. It always returns 0, and the wait cursor is reset
    ''' after the Try even when an error is caught.
    ''' </summary>
    Private Function Set_Grid() As Integer
        Try
            Dim c As DataGridViewColumn
            Cursor.Current = Cursors.WaitCursor
            With dgvData
                '行の高さの設定
                .RowTemplate.Height = 22

                '列見出しの設定
                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                '表示する項目の設定----------------------------
                .Columns.Add("column1", "区分")
                .Columns(0).HeaderText = "区分"
                .Columns(0).Width = 45
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column12", "銀行コード")
                .Columns(1).HeaderText = "銀行コード"
                .Columns(1).Width = 80
                .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column3", "銀行名")
                .Columns(2).HeaderText = "銀行名"
                .Columns(2).Width = 110
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column4", "支店コード")
                .Columns(3).HeaderText = "支店コード"
                .Columns(3).Width = 80
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column5", "支店名")
                .Columns(4).HeaderText = "支店名"
                .Columns(4).Width = 110
                .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column6", "dummy")
                .Columns(5).HeaderText = "dummy"
                .Columns(5).Width = 50
                .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(5).Visible = False

                .Columns.Add("column7", "口座種別")
                .Columns(6).HeaderText = "口座種別"
                .Columns(6).Width = 75
                .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                .Columns.Add("column8", "口座番号")
                .Columns(7).HeaderText = "口座番号"
                .Columns(7).Width = 80
                .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                .Columns.Add("column9", "口座名義人")
                .Columns(8).HeaderText = "口座名義人"
                .Columns(8).Width = 120
                .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column10", "引落額計")
                .Columns(9).HeaderText = "引落額計"
                .Columns(9).Width = 100
                .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column11", "新規")
                .Columns(10).HeaderText = "新規"
                .Columns(10).Width = 45
                .Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column12", "顧客番号")
                .Columns(11).HeaderText = "顧客番号"
                .Columns(11).Width = 120
                .Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column13", "結果")
                .Columns(12).HeaderText = "結果"
                .Columns(12).Width = 45
                .Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column14", "dummy2")
                .Columns(13).HeaderText = "dummy2"
                .Columns(13).Width = 50
                .Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(13).Visible = False

            End With

            'ソート不能とする
            For Each c In dgvData.Columns
                ' With sorting off, clicking a header cannot reorder rows, so the grid keeps the
                ' order the loader produced, and the create and export routines read the rows in
                ' that order.
                c.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            '行全体選択
            dgvData.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            'リスト表示
            dgvData.Visible = True

        Catch ex As Exception

        End Try
        Cursor.Current = Cursors.Default
        Return 0
    End Function

End Class
