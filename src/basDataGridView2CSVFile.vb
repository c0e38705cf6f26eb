Option Strict On
Imports System.IO
Imports system.Text.RegularExpressions
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.FileIO.TextFieldParser

Module basDataGridView2CSVFile

    ''' <summary>
    ''' Header captions recorded by CSV2DGV3 and CSV2DGV4, stored from index 1 (column 1) upward.
    ''' Index 0 is only ever cleared to an empty string. The fixed bounds 0 to 200 limit the
    ''' recorded captions to 200 columns.
    ''' </summary>
    Public strHeaderTitle(0 To 200) As String
    ''' <summary>
    ''' Number of columns built from the first CSV line by CSV2DGV3 or CSV2DGV4. It is reset to 0 at
    ''' the start of each of those calls, so it stays 0 when the file is empty or reading fails
    ''' before the first line.
    ''' </summary>
    Public intHeaderCount As Integer = 0
    Public intCellCount As Integer

    ''' <summary>
    ''' Loads every CSV line into a grid whose columns already exist, one grid row per line, with no
    ''' line treated as a header. The return value is the number of rows added, although the
    ''' variable holding it is named ColumnCount. An empty file also returns 0, so 0 does not by
    ''' itself mean an error. A line with more fields than the grid has columns throws; the catch
    ''' then returns 0 and leaves the rows added so far in place.
    ''' </summary>
    Public Function CSV2DGV(ByVal strWFile As String, _
                            ByVal objDGV As DataGridView) As Integer
        '
        ' * CSVﾌｧｲﾙを ﾃﾞｰﾀｸﾞﾘｯﾄﾞﾋﾞｭｰ表示をする
        ' * 引数:
        ' *     strWFile ....  [I/ ] 変換するCSVﾌｧｲﾙ名
        ' *     objDGV ....... [I/O] 出力用DataGridView
        ' * 戻り値:
        ' *     integer型  具体的には;
        ' *       0 ................ エラー発生
        ' *       1 〜 ................ 行数
        ' 
        CSV2DGV = 0

        '*** 宣言 ***
        Dim r, c As Integer
        Dim index, i, j As Integer
        Dim RowCount As Integer = 0
        Dim ColumnCount As Integer = 0
        i = 0
        j = 0
        Dim strFieldData As String = ""
        index = 0
        r = 0

        Try

            '[カーソルを砂時計にする]
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' The grid is hidden while its old rows are removed, so it is not repainted after each
            ' removal.
            With objDGV
                .Visible = False
                '一旦クリアーする
                If .Rows.Count > 0 Then
                    ' The upper bound .Rows.Count is read once when the For loop starts. Removing
                    ' index 0 that many times therefore empties the rows even though the count
                    ' shrinks on each pass.
                    For i = 1 To .Rows.Count
                        .Rows.RemoveAt(0)
                    Next
                End If
                .Visible = True
            End With

            ' The file is decoded as Shift_JIS. The Using block disposes the parser even when an
            ' exception leaves for the catch below.
            Using MyReader As TextFieldParser = _
                            New TextFieldParser(strWFile, _
                                    System.Text.Encoding.GetEncoding("Shift_JIS"))
            With MyReader
                .TextFieldType = FieldType.Delimited
                ' Comma is the only delimiter. The parser treats double quotes as field enclosures
                ' by default, so a quoted field can contain commas.
                .SetDelimiters(",")
                Dim currentRow As String()

                ' RowCount starts at -1 so that the first Rows.Add is filled at index 0. This
                ' indexing assumes the grid has no rows when the loop starts, which the clearing
                ' above arranges.
                RowCount = -1
                ColumnCount = 0
                '[ﾃﾞｰﾀｸﾞﾘｯﾄﾞﾋﾞｭｰに表示する]
                With objDGV
                    .Visible = False
                    ' Each pass parses one line into fields. The parser skips blank lines, so they
                    ' never create grid rows.
                    While Not MyReader.EndOfData
                        currentRow = MyReader.ReadFields()
                        ' c is the last field index. For example, the line a,b,c gives c = 2 and
                        ' fills cells 0 to 2.
                        c = currentRow.Length - 1
                        RowCount += 1
                        '[行数を追加する]
                        .Rows.Add()
                        For index = 0 To c
                            .Rows(RowCount).Cells(index).Value = currentRow(index)
                        Next
                        ' This counts added rows, and the count becomes the return value.
                        ColumnCount += 1
                        ' Lets the form handle pending messages between lines, so the window keeps
                        ' responding during a long load.
                        Application.DoEvents()
                    End While
                    .Visible = True
                    CSV2DGV = ColumnCount
                    '[ﾌｧｲﾙを閉じる]
                End With
                .Close()
            End With
            End Using

        Catch ex As Exception
            ' Makes the grid visible again in case the failure happened while it was hidden
            ' mid-load.
            objDGV.Visible = True
            CSV2DGV = 0
            Exit Function
        End Try

        Exit Function

    End Function


    ''' <summary>
    ''' Appends the lines of a CSV file to the grid's existing columns. The first line is always
    ''' discarded as a header, and lines judged empty are skipped. Unlike CSV2DGV, it does not clear
    ''' the grid first. Because cell values are written at row indexes counted from 0, it expects
    ''' the grid to start with no rows. Returns the number of rows added, or 0 on error or when
    ''' nothing qualifies.
    ''' </summary>
    Public Function CSV2DGV2(ByVal strWFile As String, _
                             ByVal objDGV As DataGridView) As Integer
        '
        ' * CSVﾌｧｲﾙを　ﾃﾞｰﾀｸﾞﾘｯﾄﾞﾋﾞｭｰ　に集約表示をする
        ' * 引数:
        ' *     strWFile ....  [I/ ] 変換するCSVﾌｧｲﾙ名
        ' *     objDGV ....... [I/O] 出力用DataGridView
        ' * 戻り値:
        ' *     integer型  具体的には;
        ' *       0 ................ エラー発生
        ' *       1 〜 ................ 行数
        ' 
        CSV2DGV2 = 0

        '*** 宣言 ***
        Dim r, c As Integer
        Dim index, i, j As Integer
        Dim RowCount As Integer = 0
        Dim ColumnCount As Integer = 0
        i = 0
        j = 0
        Dim strFieldData As String = ""
        index = 0
        r = 0
        ' Used as a flag despite its Integer type: 0 until the first line has been read and thrown
        ' away, then 1.
        Dim blnFirst As Integer = 0

        Try

            '[カーソルを砂時計にする]
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            Using MyReader As TextFieldParser = _
                            New TextFieldParser(strWFile, _
                                    System.Text.Encoding.GetEncoding("Shift_JIS"))
            With MyReader
                .TextFieldType = FieldType.Delimited
                .SetDelimiters(",")
                Dim currentRow As String()

                RowCount = -1
                ColumnCount = 0
                '[ﾃﾞｰﾀｸﾞﾘｯﾄﾞﾋﾞｭｰに表示する]
                With objDGV
                    .Visible = False
                    While Not MyReader.EndOfData
                        currentRow = MyReader.ReadFields()
                        ' The first line read is skipped entirely, whatever it holds.
                        If Not (blnFirst = 0) Then
                            c = currentRow.Length - 1
                            ' A line is kept only if its first field is non-blank after trimming
                            ' and, when it has more than one field, its second field is non-blank
                            ' too. For example, A and A,B are kept, while ,B and A, ,C are
                            ' skipped. The Or-else guard means a one-field line never reads
                            ' currentRow(1).
                            If currentRow(0).Trim.Length > 0 AndAlso _
                               (c = 0 OrElse currentRow(1).Trim.Length > 0) Then
                                RowCount += 1
                                '[行数を追加する]
                                .Rows.Add()
                                ' As in CSV2DGV, a line with more fields than the grid has columns
                                ' throws, and the function returns 0.
                                For index = 0 To c
                                    .Rows(RowCount).Cells(index).Value = currentRow(index)
                                Next
                                ColumnCount += 1
                            End If
                        Else
                            blnFirst = 1
                        End If
                        Application.DoEvents()
                    End While
                    .Visible = True
                    CSV2DGV2 = ColumnCount
                    '[ﾌｧｲﾙを閉じる]
                End With
                .Close()
            End With
            End Using

        Catch ex As Exception
            CSV2DGV2 = 0
            objDGV.Visible = True
            Exit Function
        End Try

        Exit Function

    End Function

    ''' <summary>
    ''' Rebuilds the grid layout from the file. Rows and columns are cleared, the first line fixes
    ''' the column count and captions, and later lines become rows. With blnHeader True, the first
    ''' line's fields become captions. With False, columns are captioned 1, 2, 3 and the first line
    ''' is also added as row 0, without the blank-field filter. Captions and the column count are
    ''' mirrored in strHeaderTitle and intHeaderCount. Returns the number of rows added, or 0 on
    ''' error or for an empty file.
    ''' </summary>
    Public Function CSV2DGV3(ByVal strWFile As String, _
                             ByVal objDGV As DataGridView, _
                             ByVal blnHeader As Boolean) As Integer
        '
        ' * CSVﾌｧｲﾙを ﾃﾞｰﾀｸﾞﾘｯﾄﾞﾋﾞｭｰ　に表示をする
        ' * レイアウト付き 
        ' * 引数:
        ' *     strWFile ....  [I/ ] 変換するCSVﾌｧｲﾙ名
        ' *     objDGV ....... [I/O] 出力用DataGridView
        ' *     blnHeader ......[I/ ] 1行目がヘッダー行か
        ' * 戻り値:
        ' *     integer型  具体的には;
        ' *       0 ................ エラー発生
        ' *       1 〜 ................ 行数
        ' *       
        ' * 備考:
        ' *
        ' * 列幅は表の幅を等分
        ' 
        CSV2DGV3 = 0

        '*** 宣言 ***
        Dim r, c As Integer
        Dim index, i, j As Integer
        Dim RowCount As Integer = 0
        Dim ColumnCount As Integer = 0
        Dim intW As Integer
        i = 0
        j = 0
        Dim strFieldData As String = ""
        index = 0
        r = 0
        Dim blnFirst As Integer = 0

        Try

            ' Clears captions from an earlier load, so none survive when the new file has fewer
            ' columns.
            For i = 0 To 200
                strHeaderTitle(i) = ""
            Next
            intHeaderCount = 0
            '[カーソルを砂時計にする]
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Clearing columns as well as rows lets the first line define a fresh layout.
            objDGV.Rows.Clear()
            objDGV.Columns.Clear()


            Using MyReader As TextFieldParser = _
                            New TextFieldParser(strWFile, _
                                    System.Text.Encoding.GetEncoding("Shift_JIS"))
            With MyReader

                .TextFieldType = FieldType.Delimited
                .SetDelimiters(",")
                Dim currentRow As String()

                RowCount = -1
                ColumnCount = 0
                '[ﾃﾞｰﾀｸﾞﾘｯﾄﾞﾋﾞｭｰに表示する]
                With objDGV
                    .Visible = False
                    While Not MyReader.EndOfData
                        currentRow = MyReader.ReadFields()
                        c = currentRow.Length - 1
                        ' blnFirst is 0 only while the first line is handled; that pass also
                        ' computes the equal column width from c before building the columns.
                        If blnFirst <> 0 Then
                            ' Same filter as CSV2DGV2: the first field must be non-blank, and so
                            ' must the second field when there is one.
                            If currentRow(0).Trim.Length > 0 AndAlso _
                               (c = 0 OrElse currentRow(1).Trim.Length > 0) Then
                                RowCount += 1
                                '[行数を追加する]
                                .Rows.Add()
                                ' Math.Min stops writing at the last column, so extra fields on
                                ' later lines are dropped instead of throwing. A shorter line
                                ' leaves its remaining cells empty. For example, with 3 columns a
                                ' 5-field line fills cells 0 to 2 only.
                                For index = 0 To Math.Min(c, .Columns.Count - 1)
                                    .Rows(RowCount).Cells(index).Value = currentRow(index)
                                Next
                                ColumnCount += 1
                            End If
                        Else
                            '列幅算出
                            intW = CInt(Math.Floor(.Width / (c + 1)))
                            '[最初の行で列を生成する]
                            For i = 0 To c
                                ' Column names and initial captions are column1, column2 and so
                                ' on, numbered from 1. The Columns index used on the following
                                ' lines runs from 0.
                                .Columns.Add("column" & (i + 1).ToString, "column" & (i + 1).ToString)
                                If blnHeader = False Then
                                    .Columns(i).HeaderText = (i + 1).ToString
                                    ' Captions are stored one slot above the column index, so
                                    ' column 0's caption goes to strHeaderTitle(1). A first line
                                    ' with more than 200 fields runs past the array, and the catch
                                    ' returns 0.
                                    strHeaderTitle(i + 1) = (i + 1).ToString
                                Else
                                    .Columns(i).HeaderText = currentRow(i)
                                    strHeaderTitle(i + 1) = currentRow(i)
                                End If
                                ' Every column gets the same width: the grid width divided by the
                                ' field count, rounded down. For example, a 500-pixel grid with 3
                                ' fields gives 166 per column, and the 2 leftover pixels are not
                                ' assigned.
                                .Columns(i).Width = intW
                                .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            Next

                            ' Without a header, the first line is data. No Math.Min is needed here
                            ' because the columns were just built from this same line.
                            If blnHeader = False Then
                                '１行目を展開する。
                                RowCount += 1
                                '[行数を追加する]
                                .Rows.Add()
                                For index = 0 To c
                                    .Rows(RowCount).Cells(index).Value = currentRow(index)
                                Next
                                ColumnCount += 1
                            End If
                            ' Set after the columns exist. For example, a 4-field first line sets
                            ' intHeaderCount to 4.
                            intHeaderCount = c + 1
                            blnFirst = 1
                        End If
                        Application.DoEvents()
                    End While
                    .Visible = True
                    CSV2DGV3 = ColumnCount
                    '[ﾌｧｲﾙを閉じる]
                End With
                .Close()
            End With
            End Using

        Catch ex As Exception
            CSV2DGV3 = 0
            objDGV.Visible = True
            Exit Function
        End Try

        Exit Function

    End Function

    ''' <summary>
    ''' Loads the file the same way as CSV2DGV3, clearing the grid and building columns, captions,
    ''' strHeaderTitle and intHeaderCount from the first line. The only difference is the filter for
    ''' later lines. A line is kept whenever its first field is non-blank after trimming, whatever
    ''' its second field holds. So A,,C is added here but skipped by CSV2DGV3. Returns the number of
    ''' rows added, or 0 on error or for an empty file.
    ''' </summary>
    Public Function CSV2DGV4(ByVal strWFile As String, _
                             ByVal objDGV As DataGridView, _
                             ByVal blnHeader As Boolean) As Integer
        '
        ' * CSVﾌｧｲﾙを ﾃﾞｰﾀｸﾞﾘｯﾄﾞﾋﾞｭｰ　に表示をする
        ' * レイアウト付き 
        ' * 引数:
        ' *     strWFile ....  [I/ ] 変換するCSVﾌｧｲﾙ名
        ' *     objDGV ....... [I/O] 出力用DataGridView
        ' *     blnHeader ......[I/ ] 1行目がヘッダー行か
        ' * 戻り値:
        ' *     integer型  具体的には;
        ' *       0 ................ エラー発生
        ' *       1 〜 ................ 行数
        ' *       
        ' * 備考:
        ' *
        ' * 列幅は表の幅を等分
        ' 
        CSV2DGV4 = 0

        '*** 宣言 ***
        Dim r, c As Integer
        Dim index, i, j As Integer
        Dim RowCount As Integer = 0
        Dim ColumnCount As Integer = 0
        Dim intW As Integer
        i = 0
        j = 0
        Dim strFieldData As String = ""
        index = 0
        r = 0
        Dim blnFirst As Integer = 0

        Try

            For i = 0 To 200
                strHeaderTitle(i) = ""
            Next
            intHeaderCount = 0
            '[カーソルを砂時計にする]
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            objDGV.Rows.Clear()
            objDGV.Columns.Clear()


            Using MyReader As TextFieldParser = _
                            New TextFieldParser(strWFile, _
                                    System.Text.Encoding.GetEncoding("Shift_JIS"))
            With MyReader

                .TextFieldType = FieldType.Delimited
                .SetDelimiters(",")
                Dim currentRow As String()

                RowCount = -1
                ColumnCount = 0
                '[ﾃﾞｰﾀｸﾞﾘｯﾄﾞﾋﾞｭｰに表示する]
                With objDGV
                    .Visible = False
                    While Not MyReader.EndOfData
                        currentRow = MyReader.ReadFields()
                        c = currentRow.Length - 1
                        If blnFirst <> 0 Then
                            ' Only the first field decides. For example, a line starting with a
                            ' space and then ,B is skipped because its first field trims to empty.
                            If currentRow(0).Trim.Length > 0 Then
                                RowCount += 1
                                '[行数を追加する]
                                .Rows.Add()
                                ' Fields beyond the columns built from the first line are dropped,
                                ' not written.
                                For index = 0 To Math.Min(c, .Columns.Count - 1)
                                    .Rows(RowCount).Cells(index).Value = currentRow(index)
                                Next
                                ColumnCount += 1
                            End If
                        Else
                            '列幅算出
                            intW = CInt(Math.Floor(.Width / (c + 1)))
                            '[最初の行で列を生成する]
                            For i = 0 To c
                                .Columns.Add("column" & (i + 1).ToString, "column" & (i + 1).ToString)
                                If blnHeader = False Then
                                    .Columns(i).HeaderText = (i + 1).ToString
                                    strHeaderTitle(i + 1) = (i + 1).ToString
                                Else
                                    .Columns(i).HeaderText = currentRow(i)
                                    strHeaderTitle(i + 1) = currentRow(i)
                                End If
                                .Columns(i).Width = intW
                                .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            Next

                            If blnHeader = False Then
                                '１行目を展開する。
                                RowCount += 1
                                '[行数を追加する]
                                .Rows.Add()
                                For index = 0 To c
                                    .Rows(RowCount).Cells(index).Value = currentRow(index)
                                Next
                                ColumnCount += 1
                            End If
                            ' Stays 0 when the file has no lines, because this branch never runs.
                            intHeaderCount = c + 1
                            blnFirst = 1
                        End If
                        Application.DoEvents()
                    End While
                    .Visible = True
                    CSV2DGV4 = ColumnCount
                    '[ﾌｧｲﾙを閉じる]
                End With
                .Close()
            End With
            End Using

        Catch ex As Exception
            CSV2DGV4 = 0
            objDGV.Visible = True
            Exit Function
        End Try

        Exit Function

    End Function
    ''' <summary>
    ''' Writes the whole grid, header captions included, to a text file. It uses the grid's
    ''' clipboard-format content instead of walking the cells, and the system clipboard itself is
    ''' not touched. Returns 0 on success. On failure it shows the exception message in a dialog and
    ''' returns -1, unlike the CSV2DGV functions, where 0 means failure.
    ''' </summary>
    Public Function DGV2CSV(ByVal objDGV As DataGridView, _
                            ByVal strWFile As String) As Integer

        DGV2CSV = 0

        Try
            '[カーソルを砂時計にする]
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Makes GetClipboardContent put the column captions as the first line of the output.
            objDGV.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
            ' Hidden so the row-header column is left out of the copied content. After the Try
            ' block it is set back to visible in both outcomes, whatever its value was before the
            ' call.
            objDGV.RowHeadersVisible = False
            ' GetClipboardContent covers only selected cells, so every cell is selected first. The
            ' user's earlier selection is replaced.
            objDGV.SelectAll()

            'クリップボード形式で取得
            Dim d As DataObject = objDGV.GetClipboardContent()

            'CSV形式としてテキストを取得
            Dim s As String = d.GetText(TextDataFormat.CommaSeparatedValue)

            'CSV形式のテキストをファイルに書き込む
            Dim sw As StreamWriter = _
                New StreamWriter(strWFile, False, _
                                System.Text.Encoding.Default)

            ' The CSV text is written unchanged in the system's default encoding, replacing any
            ' existing file because the append argument is False.
            sw.Write(s)

            sw.Close()

            DGV2CSV = 0

        Catch ex As System.Exception
            ' The cursor is reset before the dialog, so the message box is not shown under the
            ' wait cursor.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MessageBox.Show(ex.Message, "エラー発生:CSV出力", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
            DGV2CSV = -1
        End Try
        objDGV.RowHeadersVisible = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Function

    ''' <summary>
    ''' Adds intWRowCount equally wide, left-aligned columns, so that parameter is used as a column
    ''' count. Captions are 1, 2, 3 and so on, or the first intWRowCount entries of strWData when
    ''' blnHead is True, so strWData must then be at least that long. Columns are added after any
    ''' already present, so the indexes i - 1 match only on a grid with no columns. No return value
    ''' is assigned, so the function returns 0.
    ''' </summary>
    Private Function Set_Grid_Header(ByVal objWDGV As DataGridView, _
                         ByVal intWRowCount As Integer, _
                         ByVal strWData() As String, _
                         blnHead As Boolean) As Integer

        '[カーソルを砂時計にする]
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Width example: a 600-pixel grid with 4 columns gives 150 each. An intWRowCount of 0
        ' makes the division infinite, and CInt then throws to the caller.
        Dim intW As Integer = CInt(Math.Floor(objWDGV.Width / intWRowCount))
        With objWDGV
            For i As Integer = 1 To intWRowCount
                .Columns.Add("column" & i.ToString, "column" & i.ToString)
                If blnHead = False Then
                    .Columns(i - 1).HeaderText = i.ToString
                Else
                    .Columns(i - 1).HeaderText = strWData(i - 1)
                End If
                .Columns(i - 1).Width = intW
                .Columns(i - 1).DefaultCellStyle.Alignment = _
                    DataGridViewContentAlignment.MiddleLeft
            Next
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Function

End Module
