' Shows billing records whose billed amount differs from the amount received, either for one
' patient number or for a list of family patient numbers, and can export the grid to CSV. On load,
' Set_Grid first builds the eight grid columns. A PostgreSQL query is then assembled from shared
' state (intNowData, strNowData, strFamily, intFamilyCodeCount) and run by Set_Data, which fills
' one row per record through the shared NpgsqlDataRdr. The header labels are copied from frmMain,
' and the export button writes whatever rows the grid holds at that moment.
Imports Npgsql
Public Class frmORCAMisyu
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Offers a save dialog in the application folder with the default name 未収詳細yyyyMMdd.csv, then
    ''' passes the grid to DGV2CSV; a return code of 0 is reported as success and anything else as
    ''' an error.
    ''' </summary>
    Private Sub cmdOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOut.Click
        Dim strFileName As String
        Dim strSelect As String
        Dim intRetCode As Integer
        strSelect = "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
        ' An empty grid exits before the dialog is shown, so nothing is written.
        If dgvData.Rows.Count = 0 Then
            Exit Sub
        End If
        strFileName = Save_FileName("未収詳細" & Date.Today.ToString("yyyyMMdd") & ".csv", Get_AppPath, strSelect, "保存するファイル名")
        ' An empty name from Save_FileName skips the export without a message.
        If strFileName.Length > 0 Then
            intRetCode = DGV2CSV(dgvData, strFileName)
            If intRetCode = 0 Then
                MessageBox.Show(strFileName & "で保存しました。", "CSV出力", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("エラーが発生しました。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub frmORCAMisyu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strWWSQL As String = ""
        Dim intRetCode As Integer
        Dim intI As Integer
        Dim strWWID As String
        'フォームのアイコンをセット
        Me.Icon = frmMain.Icon
        ' The columns must exist before Set_Data writes cells by index 0 to 7.
        intRetCode = Set_Grid()
        ' An intNowData of 0 selects single-patient mode keyed by strNowData; any other value uses
        ' the family list instead.
        If intNowData = 0 Then
            strWWSQL = "SELECT tbl_syunou_main.*,ptnum,name,kananame,sex,birthday"
            strWWSQL = strWWSQL & " FROM tbl_syunou_main INNER JOIN tbl_ptnum ON tbl_syunou_main.ptid=tbl_ptnum.ptid INNER JOIN tbl_ptinf ON tbl_ptnum.ptid=tbl_ptinf.ptid"
            ' Single quotes are doubled so a patient number containing ' stays inside the SQL
            ' literal. Only records where billed minus received is non-zero are kept, and those
            ' with denpjtikbn '3' are excluded.
            strWWSQL = strWWSQL & " Where ptnum='" & Replace(strNowData, "'", "''") & "' AND skymoney-nyukin_total<>0 AND denpjtikbn<>'3'"
            strWWSQL = strWWSQL & " ORDER BY sryymd"
        Else
            strWWID = ""
            ' Builds a comma-separated list of quoted numbers from strFamily, read from index 1 up
            ' to intFamilyCodeCount; for example, A and B give 'A','B'.
            For intI = 1 To intFamilyCodeCount
                If intI = 1 Then
                    strWWID = "'" & Replace(strFamily(intI), "'", "''") & "'"
                Else
                    strWWID = strWWID & ",'" & Replace(strFamily(intI), "'", "''") & "'"
                End If
            Next intI
            strWWSQL = "SELECT tbl_syunou_main.*,ptnum,name,kananame,sex,birthday"
            strWWSQL = strWWSQL & " FROM tbl_syunou_main INNER JOIN tbl_ptnum ON tbl_syunou_main.ptid=tbl_ptnum.ptid INNER JOIN tbl_ptinf ON tbl_ptnum.ptid=tbl_ptinf.ptid"
            strWWSQL = strWWSQL & " Where  ptnum IN (" & strWWID & ") "
            strWWSQL = strWWSQL & " AND skymoney-nyukin_total<>0 AND denpjtikbn<>'3'"
            ' Ordering by kana name first keeps each family member's records together, with each
            ' member's records sorted by treatment date.
            strWWSQL = strWWSQL & " ORDER BY kananame,sryymd"
        End If
        With frmMain
            lbCode.Text = .lbCode.Text
            lbName.Text = .lbName.Text
        End With
        ' The return code is not checked here because Set_Data shows its own error message.
        intRetCode = Set_Data(strWWSQL)
    End Sub

    ''' <summary>
    ''' Empties the grid, runs the query through Execute_QueryNpgSQL with argument 1, and reads the
    ''' shared NpgsqlDataRdr into columns 0 to 7. If an exception occurs, its message is shown and
    ''' any rows added so far stay in the grid.
    ''' </summary>
    Private Function Set_Data(ByVal strWWSQL As String) As Integer
        Set_Data = 0
        Dim intRetCode As Integer
        Dim intI As Integer
        Dim intRow As Integer
        Dim strSeiBetu As String
        Dim intSkyMoney As Integer = 0
        Dim intNyuMoney As Integer = 0
        Dim intMisyuuMoney As Integer = 0
        Try
            Cursor.Current = Cursors.WaitCursor
            With dgvData
                .Visible = False
                If .Rows.Count > 0 Then
                    ' Rows.Count is read once, when the loop starts. Removing index 0 that many
                    ' times empties the grid.
                    For intI = 1 To .Rows.Count
                        .Rows.RemoveAt(0)
                    Next intI
                End If
                .Visible = True
            End With
            intRetCode = Execute_QueryNpgSQL(strWWSQL, 1)
            ' A missing reader or an empty result leaves the grid empty with no message. The
            ' reader is closed only in this branch.
            If Not NpgsqlDataRdr Is Nothing AndAlso NpgsqlDataRdr.HasRows Then
                intRow = -1
                With dgvData
                    .Visible = False
                    Do While NpgsqlDataRdr.Read
                        intRow = intRow + 1
                        .Rows.Add()
                        .Rows(intRow).Cells(0).Value = NpgsqlDataRdr("ptnum").ToString.Trim
                        .Rows(intRow).Cells(1).Value = NpgsqlDataRdr("name").ToString.Trim
                        .Rows(intRow).Cells(2).Value = NpgsqlDataRdr("kananame").ToString.Trim
                        ' A sex value of "2" shows 女. Any other value, including empty, shows 男.
                        strSeiBetu = "男"
                        If NpgsqlDataRdr("sex").ToString = "2" Then
                            strSeiBetu = "女"
                        End If
                        .Rows(intRow).Cells(3).Value = strSeiBetu
                        .Rows(intRow).Cells(4).Value = Convert_ORCADate_Wareki2(NpgsqlDataRdr("sryymd").ToString.Trim)
                        ' The field is converted implicitly to Integer. A value that cannot
                        ' convert throws and lands in the Catch below.
                        intSkyMoney = NpgsqlDataRdr("skymoney")
                        .Rows(intRow).Cells(5).Value = intSkyMoney.ToString("#,##0")
                        intNyuMoney = NpgsqlDataRdr("nyukin_total")
                        .Rows(intRow).Cells(6).Value = intNyuMoney.ToString("#,##0")
                        ' For example, billed 5,000 and received 3,000 shows 2,000. An overpayment
                        ' shows a negative amount.
                        intMisyuuMoney = intSkyMoney - intNyuMoney
                        .Rows(intRow).Cells(7).Value = intMisyuuMoney.ToString("#,##0")
                        ' Lets the UI process messages during a long read while the grid is
                        ' hidden.
                        Application.DoEvents()
                    Loop
                    .Visible = True
                End With
                NpgsqlDataRdr.Close()
            End If
            Set_Data = 0
        Catch ex As Exception
            ' The grid visibility and the cursor are restored here, because the exception skipped
            ' the normal restore steps.
            dgvData.Visible = True
            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' Adds the eight columns in the fixed order that Set_Data fills by index. Returns 0 on
    ''' success, or -1 after showing the error.
    ''' </summary>
    Private Function Set_Grid() As Integer
        Set_Grid = 0
        Cursor.Current = Cursors.WaitCursor

        Try
            With dgvData
                .Visible = False
                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns.Add("column1", "患者番号")
                .Columns(0).HeaderText = "患者番号"
                .Columns(0).Width = 80
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns.Add("column2", "氏名")
                .Columns(1).HeaderText = "氏名"
                .Columns(1).Width = 130
                .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns.Add("column3", "フリガナ")
                .Columns(2).HeaderText = "フリガナ"
                .Columns(2).Width = 130
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns.Add("column4", "性別")
                .Columns(3).HeaderText = "性"
                .Columns(3).Width = 30
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns.Add("column5", "診療日")
                .Columns(4).HeaderText = "診療日"
                .Columns(4).Width = 90
                .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns.Add("column6", "請求金額")
                .Columns(5).HeaderText = "請求金額"
                .Columns(5).Width = 85
                .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                .Columns.Add("column7", "入金額")
                .Columns(6).HeaderText = "入金額"
                .Columns(6).Width = 85
                .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns.Add("column8", "未収金")
                .Columns(7).HeaderText = "未収金"
                .Columns(7).Width = 85
                .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                ' Freezing column 1 also freezes the column to its left, so the patient number and
                ' name stay visible during horizontal scrolling.
                .Columns(1).Frozen = True
                .Columns(1).DividerWidth = 1

                ' Sorting is disabled on every column so the rows keep the order set by the
                ' query's ORDER BY.
                For Each col As DataGridViewColumn In dgvData.Columns
                    'ソート禁止
                    col.SortMode = DataGridViewColumnSortMode.NotSortable
                Next

                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .Visible = True
            End With
            Set_Grid = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Set_Grid = -1
        End Try
    End Function
End Class
