''' <summary>
''' Splits a loaded account-transfer result file by a code embedded in each row's customer number
''' and writes the matching rows out again. cmdSansyo picks the file. cmdGet reads the file's header
''' into shared strUserBank* globals and its rows into dgvData. cmdCut then copies into dgvData2
''' only the rows whose customer-number slice equals the code chosen in cmbBunkatu. cmdCreate builds
''' a text file from dgvData2 and cmdOut saves dgvData2 as CSV, both named after the stored combo
''' text. Both grids share one 14-column layout that the copy and file steps address by index, so
''' its order must stay fixed.
''' </summary>
Public Class frmBunkatu

    ' The combo text that the rows in dgvData2 were extracted for; 作成 and CSV出力 name their files after it.
    Private strCutText As String = ""

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Writes the rows extracted into dgvData2 to a text file in strUserBankSaveForder, named from
    ''' the part of strCutText after the first hyphen. Any exception, including one from the delete,
    ''' is reported in a message box rather than propagated.
    ''' </summary>
    Private Sub cmdCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreate.Click
        Try
            Dim intRead As Integer
            Dim strArray() As String
            ' Nothing has been extracted yet, or the last extraction matched no rows, so there is
            ' nothing to write.
            If dgvData2.Rows.Count = 0 Then
                MessageBox.Show("データを分割取得してから実行して下さい。", _
                                "開始チェック", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Dim strWcode As String = strCutText
            ' Split keeps every hyphen-separated piece, so only the second one names the file:
            ' strCutText "01-本店-A" gives "分割データ-本店.txt", and the "-A" part is dropped.
            strArray = strWcode.Split("-"c)
            ' A combo text without a hyphen gives a one-element array. ReDim Preserve grows it to
            ' two so that index 1 exists, and "05" becomes "分割データ-未定ファイル.txt".
            If strArray.Length < 2 Then
                ReDim Preserve strArray(1)
                strArray(1) = "未定ファイル"
            End If
            ' An existing file of the same name is only replaced after the user agrees; answering
            ' No leaves it untouched and writes nothing.
            If File_Found(strUserBankSaveForder & "\分割データ-" & strArray(1) & ".txt") = True Then
                If MessageBox.Show("作成済みのファイルがあります。消去しますか？", _
                                   "消去確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                    Windows.Forms.DialogResult.Yes Then
                    ''削除
                    System.IO.File.Delete(strUserBankSaveForder & "\分割データ-" & strArray(1) & ".txt")
                Else
                    '消去しなければ終了
                    Exit Sub
                End If
            End If
            ' These indices follow the dgvData2 layout from Set_Grid2: 11 顧客番号, 1 銀行コード, 3 支店コード,
            ' 6 口座種別, 7 口座番号, 8 口座名義人, 9 引落額計 and 10 新規. Reordering the grid columns would feed
            ' the wrong cells here.
            intRead = Create_ZenginFD_Gassan(dgvData2, 11, 1, 3, 6, _
                                             7, 8, 9, -1, 10, _
                                             strUserBankSaveForder & "\分割データ-" & strArray(1) & ".txt")
            ' A return of 0 is the success case; any other value is reported as a failure.
            If intRead = 0 Then
                MessageBox.Show("分割データを作成し保存しました。", "処理完了", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("作成・保存できませんでした。", "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            MessageBox.Show("作成・保存できませんでした。" & vbCrLf & ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Extracts into dgvData2 the rows of dgvData whose customer-number slice equals the code
    ''' chosen in cmbBunkatu, and shows the match count in GroupBox3's caption.
    ''' </summary>
    Private Sub cmdCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCut.Click
        Dim intRead As Integer
        Dim strArray() As String
        If cmbBunkatu.Text.Length = 0 Then Exit Sub
        Dim strWcode As String = cmbBunkatu.Text
        ' Only the text before the first hyphen is used as the code, so "01-本店" searches for "01".
        ' A typed text with no hyphen is used whole.
        strArray = strWcode.Split("-"c)
        intRead = Copy_dgvData(strArray(0))
        ' Stored after the copy, even when it matched nothing. Changing the combo afterwards does
        ' not change the stored text until the next cut.
        strCutText = strWcode
        GroupBox3.Text = "対象データ " & intRead & "件"

    End Sub

    ''' <summary>
    ''' Loads the file named in txtFileName, reading the header first and then the data rows into
    ''' dgvData. Exceptions are swallowed, so a failed read shows no message. dgvData2 is not
    ''' touched, so rows from an earlier cut stay until cmdCut runs again.
    ''' </summary>
    Private Sub cmdGet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGet.Click
        Try
            If txtFileName.Text.Length = 0 Then Exit Sub
            Dim intRead As Integer
            Dim strFileName As String = txtFileName.Text

            ' The return value is overwritten below without being checked; only the strZenginHead*
            ' fields set by the header read are used.
            intRead = Get_ZenginFDHead(strFileName)

            ' Copies the header fields into the shared strUserBank* globals and
            ' strNowBankHikiotoshiDay, replacing whatever they held before this file was read.
            strNowBankHikiotoshiDay = strZenginHeadHikiotoshi
            strUserBankSyubetuCodde = strZenginHeadSyubetu
            strUserBankItakuNumber = strZenginHeadItakuCode
            strUserBankItakuName = strZenginHeadItakuName
            strUserBankCode = strZenginHeadBankCode
            strUserBankShitenCode = strZenginHeadShitenCode
            strUserBankKozaSyubetu = strZenginHeadYokinSyumoku
            strUserBankKozaNumber = strZenginHeadYokinNumber

            ' The count returned here is the one shown in GroupBox2's caption.
            intRead = Get_ZenginFDData2Dgv(txtFileName.Text, dgvData)
            GroupBox2.Text = "読込みデータ  " & intRead & "件"

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves dgvData2 as a CSV file at a path the user picks, suggesting a name built from
    ''' strCutText and the current time. Exceptions are swallowed without a message.
    ''' </summary>
    Private Sub cmdOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOut.Click
        Try
            Dim intRead As Integer
            Dim strFileName As String
            Dim strSaveFileName As String
            Dim strArray() As String
            If dgvData2.Rows.Count = 0 Then
                MessageBox.Show("データを分割してから実行して下さい。", "開始チェック", MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Dim strWcode As String = strCutText
            strArray = strWcode.Split("-"c)
            ' Without a hyphen the name part is empty, so the suggested name has two hyphens in a
            ' row before the timestamp. cmdCreate substitutes 未定ファイル in the same case.
            If strArray.Length < 2 Then
                ReDim Preserve strArray(1)
                strArray(1) = ""
            End If
            If dgvData2.Rows.Count > 0 Then
                ' The yyyyMMdd-HHmmss stamp makes suggestions made in different seconds differ, so
                ' repeated exports do not propose the same name.
                strSaveFileName = "口座引落し分割-" & strArray(1) & "-" & Date.Now.ToString("yyyyMMdd-HHmmss") & ".csv"
                strFileName = Save_FileName(strSaveFileName, Get_AppPath2, _
                                            "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*", "保存ファイル名")
                ' An empty name from Save_FileName skips the save without a message.
                If strFileName.Length > 0 Then
                    intRead = DGV2CSV(dgvData2, strFileName)
                    ' DGV2CSV returning 0 is treated as success.
                    If intRead = 0 Then
                        MessageBox.Show(strFileName & "に保存しました。", "保存完了", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("保存できません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Lets the user pick the input file, passing strUserBankFileName and Get_AppPath2 to
    ''' Get_FileName. The chosen path only lands in txtFileName and is read when cmdGet runs; an
    ''' empty result leaves the text box as it was.
    ''' </summary>
    Private Sub cmdSansyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSansyo.Click
        Dim strFileName As String
        Dim strFilter As String

        strFilter = "すべてのファイル(*.*)|*.*"
        strFileName = Get_FileName(strUserBankFileName, Get_AppPath2(), strFilter, "口座振替結果ファイルの指定")
        If strFileName.Length > 0 Then
            txtFileName.Text = strFileName
        End If
    End Sub


    ''' <summary>
    ''' Fills cmbBunkatu from slots 1 to 15 of strBunkatuCode and strBunkatuName, then builds both
    ''' grid layouts. Set_Grid and Set_Grid2 add columns each time they run, so they are called
    ''' here, once per form instance.
    ''' </summary>
    Private Sub frmBunkatu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intRead As Integer
        Dim intCnt As Integer = 0
        Dim strCmb1 As String

        Me.Icon = frmMain.Icon

        '拠点コンボボックス
        For intCnt = 1 To 15
            ' Slots with an empty code are skipped, so the combo can hold fewer than 15 entries.
            ' Each entry has the "code-name" form that cmdCut and cmdCreate split on the hyphen.
            If strBunkatuCode(intCnt).Length > 0 Then
                strCmb1 = strBunkatuCode(intCnt) & "-" & strBunkatuName(intCnt)
                cmbBunkatu.Items.Add(strCmb1)
            End If
        Next

        intRead = Set_Grid()
        intRead = Set_Grid2()

    End Sub
    ''' <summary>
    ''' Clears dgvData2, then appends a copy of cells 0 to 13 of every dgvData row whose code slice
    ''' equals strWCode, and returns how many rows were copied. Any exception returns 0, even if
    ''' some rows were already copied into dgvData2.
    ''' </summary>
    Private Function Copy_dgvData(ByVal strWCode As String) As Integer
        Dim intRet As Integer = 0
        Dim intWptr As Integer = -1
        Dim intWptrMax As Integer
        Dim intCnt As Integer
        Dim strKyoutenCode As String
        Dim strWork(15) As String
        Try
            With dgvData2
                .Visible = False
                ' The loop bound is fixed at the starting count, and each pass removes the current
                ' first row, so every row goes. Hiding the grid meanwhile keeps it from painting
                ' after each removal.
                If .Rows.Count > 0 Then
                    For intCnt = 1 To .Rows.Count
                        .Rows.RemoveAt(0)
                    Next
                End If
                .Visible = True
            End With
            With dgvData
                intWptrMax = .Rows.Count - 1
                For intCnt = 0 To intWptrMax
                    ' A cell whose Value is Nothing makes ToString throw, which ends the whole
                    ' copy with a return of 0.
                    strWork(11) = .Rows(intCnt).Cells(11).Value.ToString.Trim
                    ' A customer number shorter than intBunkatuStart + intBunkatuLen gives a shorter
                    ' code, which does not match.
                    strKyoutenCode = Mid(strWork(11), intBunkatuStart + 1, intBunkatuLen)
                    ' Mid is 1-based, so intBunkatuStart acts as a 0-based offset. With customer
                    ' number "1234567890", intBunkatuStart 2 and intBunkatuLen 3, the slice is
                    ' "345", and only the combo code "345" matches.
                    If strKyoutenCode = strWCode Then
                        ' intWptr starts at -1 and is raised before each Add, so it holds the
                        ' index of the row just appended.
                        intWptr = intWptr + 1
                        dgvData2.Rows.Add()
                        ' Cells are copied by position, so both grids must keep the same column
                        ' order, which Set_Grid and Set_Grid2 define identically.
                        dgvData2.Rows(intWptr).Cells(0).Value = .Rows(intCnt).Cells(0).Value
                        dgvData2.Rows(intWptr).Cells(1).Value = .Rows(intCnt).Cells(1).Value
                        dgvData2.Rows(intWptr).Cells(2).Value = .Rows(intCnt).Cells(2).Value
                        dgvData2.Rows(intWptr).Cells(3).Value = .Rows(intCnt).Cells(3).Value
                        dgvData2.Rows(intWptr).Cells(4).Value = .Rows(intCnt).Cells(4).Value
                        dgvData2.Rows(intWptr).Cells(5).Value = .Rows(intCnt).Cells(5).Value
                        dgvData2.Rows(intWptr).Cells(6).Value = .Rows(intCnt).Cells(6).Value
                        dgvData2.Rows(intWptr).Cells(7).Value = .Rows(intCnt).Cells(7).Value
                        dgvData2.Rows(intWptr).Cells(8).Value = .Rows(intCnt).Cells(8).Value
                        dgvData2.Rows(intWptr).Cells(9).Value = .Rows(intCnt).Cells(9).Value
                        dgvData2.Rows(intWptr).Cells(10).Value = .Rows(intCnt).Cells(10).Value
                        dgvData2.Rows(intWptr).Cells(11).Value = .Rows(intCnt).Cells(11).Value
                        dgvData2.Rows(intWptr).Cells(12).Value = .Rows(intCnt).Cells(12).Value
                        dgvData2.Rows(intWptr).Cells(13).Value = .Rows(intCnt).Cells(13).Value
                    End If
                    ' Lets the form process pending window messages after each source row, so it
                    ' keeps repainting during a long copy.
                    Application.DoEvents()
                Next
            End With
            ' intWptr is the last filled index, so adding 1 gives the row count. When nothing
            ' matches it stays at -1 and the function returns 0.
            intRet = intWptr + 1
        Catch ex As Exception
            intRet = 0
        End Try

        Return intRet
    End Function
    ''' <summary>
    ''' Defines dgvData's 14 columns. The indices in the trailing comments are the ones Copy_dgvData
    ''' reads and cmdCreate passes on, so columns must not be inserted or reordered here. Exceptions
    ''' are swallowed, and the wait cursor is reset after the Try in either case.
    ''' </summary>
    Private Function Set_Grid() As Integer
        Try
            Cursor.Current = Cursors.WaitCursor
            With dgvData
                .RowTemplate.Height = 22
                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column1", "区分")                     '0
                .Columns(0).HeaderText = "区分"
                .Columns(0).Width = 45
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column12", "銀行コード")              '1
                .Columns(1).HeaderText = "銀行コード"
                .Columns(1).Width = 80
                .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column3", "銀行名")                   '2
                .Columns(2).HeaderText = "銀行名"
                .Columns(2).Width = 110
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column4", "支店コード")               '3
                .Columns(3).HeaderText = "支店コード"
                .Columns(3).Width = 80
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column5", "支店名")                   '4
                .Columns(4).HeaderText = "支店名"
                .Columns(4).Width = 110
                .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column6", "dummy")                    '5
                .Columns(5).HeaderText = "dummy"
                .Columns(5).Width = 50
                .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' Columns 5 and 13 hold data from the file but are hidden from the user;
                ' Copy_dgvData still copies them to dgvData2.
                .Columns(5).Visible = False

                .Columns.Add("column7", "口座種別")                 '6
                .Columns(6).HeaderText = "口座種別"
                .Columns(6).Width = 75
                .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column8", "口座番号")                 '7
                .Columns(7).HeaderText = "口座番号"
                .Columns(7).Width = 80
                .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column9", "口座名義人")               '8
                .Columns(8).HeaderText = "口座名義人"
                .Columns(8).Width = 120
                .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column10", "引落額計")                '9
                .Columns(9).HeaderText = "引落額計"
                .Columns(9).Width = 100
                .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column11", "新規")                    '10
                .Columns(10).HeaderText = "新規"
                .Columns(10).Width = 45
                .Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column12", "顧客番号")                '11
                .Columns(11).HeaderText = "顧客番号"
                .Columns(11).Width = 130
                .Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column13", "結果")                    '12
                .Columns(12).HeaderText = "結果"
                .Columns(12).Width = 45
                .Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column14", "dummy2")          '13
                .Columns(13).HeaderText = "dummy2"
                .Columns(13).Width = 50
                .Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(13).Visible = False

            End With
            Dim col As DataGridViewColumn
            ' Header clicks cannot reorder rows, so the grid keeps the order in which the rows
            ' were loaded.
            For Each col In dgvData.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            dgvData.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvData.Visible = True
        Catch ex As Exception

        End Try
        Cursor.Current = Cursors.Default
    End Function
    ''' <summary>
    ''' Gives dgvData2 the same 14-column layout as dgvData, column for column, because Copy_dgvData
    ''' copies cells between them by index. A change to one layout needs the same change in the
    ''' other.
    ''' </summary>
    Private Function Set_Grid2() As Integer
        Try
            Cursor.Current = Cursors.WaitCursor
            With dgvData2
                .RowTemplate.Height = 22
                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column1", "区分")                     '0
                .Columns(0).HeaderText = "区分"
                .Columns(0).Width = 45
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column12", "銀行コード")              '1
                .Columns(1).HeaderText = "銀行コード"
                .Columns(1).Width = 80
                .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column3", "銀行名")                   '2
                .Columns(2).HeaderText = "銀行名"
                .Columns(2).Width = 110
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column4", "支店コード")               '3
                .Columns(3).HeaderText = "支店コード"
                .Columns(3).Width = 80
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column5", "支店名")                   '4
                .Columns(4).HeaderText = "支店名"
                .Columns(4).Width = 110
                .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column6", "dummy")                    '5
                .Columns(5).HeaderText = "dummy"
                .Columns(5).Width = 50
                .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(5).Visible = False

                .Columns.Add("column7", "口座種別")                 '6
                .Columns(6).HeaderText = "口座種別"
                .Columns(6).Width = 75
                .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column8", "口座番号")                 '7
                .Columns(7).HeaderText = "口座番号"
                .Columns(7).Width = 80
                .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column9", "口座名義人")               '8
                .Columns(8).HeaderText = "口座名義人"
                .Columns(8).Width = 120
                .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column10", "引落額計")                '9
                .Columns(9).HeaderText = "引落額計"
                .Columns(9).Width = 100
                .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column11", "新規")                    '10
                .Columns(10).HeaderText = "新規"
                .Columns(10).Width = 45
                .Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column12", "顧客番号")                '11
                .Columns(11).HeaderText = "顧客番号"
                .Columns(11).Width = 130
                .Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column13", "結果")                    '12
                .Columns(12).HeaderText = "結果"
                .Columns(12).Width = 45
                .Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' Column 13 is hidden here as in dgvData, but Copy_dgvData still fills it, so the
                ' extracted rows carry all 14 cells.
                .Columns.Add("column14", "dummy2")          '13
                .Columns(13).HeaderText = "dummy2"
                .Columns(13).Width = 50
                .Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(13).Visible = False

            End With
            Dim col As DataGridViewColumn
            For Each col In dgvData2.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            ' Full-row selection and disabled sorting match dgvData, so the extracted rows stay in
            ' the order they were copied.
            dgvData2.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvData2.Visible = True
        Catch ex As Exception

        End Try
        Cursor.Current = Cursors.Default
    End Function

End Class
