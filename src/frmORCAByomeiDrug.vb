''' <summary>
''' Shows the current patient's registered disease names in one grid and the drug lines from the
''' patient's most recent prescription day in a second grid. On load, the form first builds the
''' columns of both grids. Set_Data then fills the disease grid from tbl_ptbyomei.
''' ORCA_GetZenkaiSyohoDay3 supplies the prescription day, which is shown in lbDrugDay. When a day
''' is found, Set_Data2 reads lbDrugDay back and fills the drug grid in two query passes. Every
''' query goes through Execute_QueryNpgSQL, and its rows are read from the shared NpgsqlDataRdr, so
''' each result must be consumed before the next query runs.
''' </summary>
Public Class frmORCAByomeiDrug
    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The order matters: both grids need their columns before any cells are written by index, and
    ''' lbDrugDay must hold the prescription day before Set_Data2 runs, because Set_Data2 reads the
    ''' date from the label text.
    ''' </summary>
    Private Sub frmORCAByomeiDrug_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Dim ret As Integer
        Dim strSQL As String = ""
        Dim drugDay As String = ""

        '   フォームのアイコンをメイン画面用と共通のものとする（カスタマイズ物は除く）。
        Me.Icon = frmMain.Icon

        ' strNowData is shown as the patient code and is also the value the disease query filters
        ' on, while Set_Data2 filters on strNowID.
        lbCode.Text = strNowData
        lbName.Text = strNowName
        lbDrugDay.Text = ""

        ret = Set_Grid()
        ret = Set_Grid2()

        ' The join to tbl_ptnum lets the query filter by patient number instead of the internal
        ' ptid. Single quotes are doubled so the number can sit inside the SQL string literal.
        strSQL = "select tbl_ptnum.ptnum,  tbl_ptbyomei.* from tbl_ptbyomei INNER JOIN tbl_ptnum ON tbl_ptbyomei.ptid=tbl_ptnum.ptid WHERE ptnum='" & Replace(strNowData, "'", "''") & "'"
        ret = Set_Data(strSQL)

        ' Today's date is passed in yyyy/MM/dd form, and the result is handled as a string that
        ' may carry a time part.
        drugDay = ORCA_GetZenkaiSyohoDay3(strNowData, "", Date.Today.ToString("yyyy/MM/dd"))
        ' A value such as "yyyy/MM/dd 0:00:00" becomes "yyyy/MM/dd", which is the form Set_Data2
        ' expects when it slices the date.
        drugDay = drugDay.Replace("0:00:00", "").Trim
        lbDrugDay.Text = drugDay

        ' An empty string means no earlier prescription day was returned, so the drug grid keeps
        ' its columns but gets no rows.
        If drugDay.Length > 0 Then
            ret = Set_Data2()
        End If
    End Sub
    ''' <summary>
    ''' Empties dgvData, runs the given query, and adds one grid row per result row. Returns 0 when
    ''' no exception occurs and -1 when one is caught and shown in a message box.
    ''' </summary>
    Private Function Set_Data(strWSQL As String) As Integer
        Dim ret As Integer = -1
        Dim loadcnt As Integer
        Dim i As Integer = 0

        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            With Me.dgvData
                ' The grid is hidden while it is emptied so that it does not repaint after every
                ' removal.
                .Visible = False

                If .Rows.Count > 0 Then
                    ' The loop count is fixed from the starting row count, and index 0 is removed
                    ' each time. With 3 rows, three removals leave the grid empty.
                    For loadcnt = 1 To .Rows.Count
                        .Rows.RemoveAt(0)
                    Next
                End If
                .Visible = True
            End With

            ret = Execute_QueryNpgSQL(strWSQL, 1)

            If NpgsqlDataRdr Is Nothing = False AndAlso NpgsqlDataRdr.HasRows = True Then
                ' Starting at -1 means the first increment points at row 0, the row that the first
                ' Rows.Add creates.
                i = -1  'インデックス
                With Me.dgvData
                    .Visible = False

                    Do Until NpgsqlDataRdr.Read = False
                        i = i + 1
                        .Rows.Add()

                        '1列目  Header
                        If IsDBNull(NpgsqlDataRdr("syubyoflg")) = False Then
                            ' Only a flag of "1" marks the main disease. Any other value leaves
                            ' column 0 blank.
                            If NpgsqlDataRdr("syubyoflg").ToString.Trim = "1" Then .Rows(i).Cells(0).Value = "主"
                        End If
                        '2列目  名称
                        If IsDBNull(NpgsqlDataRdr("byomei")) = False Then
                            If NpgsqlDataRdr("byomei").ToString.Trim.Length > 0 Then .Rows(i).Cells(1).Value = NpgsqlDataRdr("byomei").ToString.Trim
                        End If
                        '3列目  開始日
                        If IsDBNull(NpgsqlDataRdr("sryymd")) = False Then
                            If NpgsqlDataRdr("sryymd").ToString.Trim.Length > 0 Then .Rows(i).Cells(2).Value = Convert_ORCADate_Wareki2(NpgsqlDataRdr("sryymd"))
                        End If
                        '4列目  終了日
                        If IsDBNull(NpgsqlDataRdr("tenkiymd")) = False Then
                            If NpgsqlDataRdr("tenkiymd").ToString.Trim.Length > 0 Then .Rows(i).Cells(3).Value = Convert_ORCADate_Wareki2(NpgsqlDataRdr("tenkiymd"))
                        End If
                        '5列目  転帰区分 tenkikbn
                        If IsDBNull(NpgsqlDataRdr("tenkikbn")) = False Then
                            If NpgsqlDataRdr("tenkikbn").ToString.Trim.Length > 0 Then
                                ' Outcome codes 1, 2, 3 and 8 are shown as text. Any other
                                ' non-blank code leaves column 4 empty.
                                If NpgsqlDataRdr("tenkikbn").ToString.Trim = "1" Then
                                    .Rows(i).Cells(4).Value = "治癒"
                                ElseIf NpgsqlDataRdr("tenkikbn").ToString.Trim = "2" Then
                                    .Rows(i).Cells(4).Value = "死亡"
                                ElseIf NpgsqlDataRdr("tenkikbn").ToString.Trim = "3" Then
                                    .Rows(i).Cells(4).Value = "中止"
                                ElseIf NpgsqlDataRdr("tenkikbn").ToString.Trim = "8" Then
                                    .Rows(i).Cells(4).Value = "移行"
                                End If
                            End If
                        End If

                    Loop
                    .Visible = True
                End With
                NpgsqlDataRdr.Close()
                Me.dgvData.Focus()

            End If

            ' This is reached only when nothing above threw, so the -1 from the declaration stays
            ' for the error path.
            ret = 0
        Catch ex As Exception
            ' The exception may have struck while the grid was hidden, so it is made visible again
            ' before the error is shown.
            Me.dgvData.Visible = True
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Return ret

    End Function
    ''' <summary>
    ''' Works in two passes for the day in lbDrugDay. The first pass collects up to 20 zainum
    ''' values, with their zaikaisu, that have a non-zero day column in tbl_sryact_main. The second
    ''' pass reads the drug lines for those zainum from tbl_sryact and fills dgvData2. The return
    ''' value is 0 in every case.
    ''' </summary>
    Private Function Set_Data2() As Integer
        Dim ret As Integer
        Dim strSQL As String
        ' The arrays have 21 elements, but only indexes 1 to 20 are used. Slot n holds the nth
        ' zainum read, together with its zaikaisu.
        Dim aryZaiNum() As String = New String(20) {}
        Dim aryZaiKaisu() As String = New String(20) {}
        Dim strSQL3 As String
        Dim strSQL4 As String
        Dim strSQL5 As String
        Dim strSQL6 As String
        Dim strWork As String = ""
        ' The first pass accepts only these three srykbn codes, although the grid fill below also
        ' maps 46, 47 and 48.
        Dim strWhereKbn As String = "(srykbn='21' or srykbn='22' or srykbn='23')"
        Dim strprtDay As String
        Dim kind As Integer
        Dim xx As Integer
        Dim tmpZaiNum As Integer = 0
        Dim cnt1 As Integer = 0
        Dim cnt2 As Integer = 0
        Dim tmpCnt As Integer
        Dim intRp As Integer
        Dim tmpCode As String = ""
        Dim Dsuryo As Decimal = 0

        ' "yyyy/MM/dd" becomes "yyyyMMdd". The first six characters give sryym, and the last two
        ' give the day: "05" parses to 5, which selects column day_5.
        strprtDay = lbDrugDay.Text.Replace("/", "")

        xx = 0
        tmpZaiNum = 0
        cnt1 = 0
        cnt2 = 0
        tmpCode = ""
        Dsuryo = 0
        ' tbl_sryacct_main has one day_N column per day of the month. A non-zero value on the
        ' dispensing day selects that zainum.
        strSQL = "select zainum,hkncombi,zaikaisu" &
                " from tbl_sryacct_main" &
                " where ptid=" & strNowID & " AND " & strWhereKbn &
                                " AND sryym='" & strprtDay.Substring(0, 6) & "' AND day_" & Integer.Parse(strprtDay.Substring(6, 2)).ToString & "<>0" &
                                " ORDER BY zainum "

        ret = Execute_QueryNpgSQL(strSQL, 1)
        For r As Integer = 1 To 20
            aryZaiNum(r) = ""
            aryZaiKaisu(r) = ""
        Next
        tmpCnt = 0
        strWork = ""

        If NpgsqlDataRdr Is Nothing = False AndAlso NpgsqlDataRdr.HasRows = True Then
            Do Until NpgsqlDataRdr.Read = False
                tmpCnt = tmpCnt + 1
                ' Rows past the twentieth are still read, but they are dropped from both the
                ' arrays and the IN list.
                If tmpCnt <= 20 Then
                    aryZaiNum(tmpCnt) = NpgsqlDataRdr("zainum").ToString
                    aryZaiKaisu(tmpCnt) = NpgsqlDataRdr("zaikaisu").ToString
                    ' strWork becomes a comma list for the IN clause. For example, zainum 3 and 7
                    ' give "3,7".
                    If strWork.Length = 0 Then
                        strWork = NpgsqlDataRdr("zainum").ToString
                    Else
                        strWork = strWork & "," & NpgsqlDataRdr("zainum").ToString
                    End If
                End If
            Loop
        End If

        ' No zainum on that day leaves no drugs to list, and an empty IN list is not valid SQL.
        If strWork.Length = 0 Then Return 0
        ' Each of the five selects takes one code, quantity and count slot (1 to 5) of tbl_sryact
        ' and joins it to tbl_tensu for the name and unit. Rows whose slot code has no tbl_tensu
        ' match drop out of that select.
        strSQL = "SELECT DISTINCT tbl_sryact.sryka,tbl_sryact.ptid, tbl_sryact.sryym, tbl_sryact.srykbn,tbl_sryact.zainum, tbl_sryact.srycd1 AS DCode , tbl_tensu.name AS Dname, tbl_sryact.srysuryo1 AS DSURYO, tbl_tensu.taniname AS Dtani, tbl_sryact.srykaisu1 AS DKAISU FROM tbl_sryact INNER JOIN tbl_tensu ON tbl_sryact.srycd1 = tbl_tensu.srycd where ptid=" & strNowID & " AND  sryym ='" & strprtDay.Substring(0, 6) & "' AND zainum IN (" & strWork & ")"
        strSQL3 = "SELECT DISTINCT tbl_sryact.sryka,tbl_sryact.ptid, tbl_sryact.sryym, tbl_sryact.srykbn,tbl_sryact.zainum, tbl_sryact.srycd2 AS DCode , tbl_tensu.name AS Dname, tbl_sryact.srysuryo2 AS DSURYO, tbl_tensu.taniname AS Dtani, tbl_sryact.srykaisu2 AS DKAISU FROM tbl_sryact INNER JOIN tbl_tensu ON tbl_sryact.srycd2 = tbl_tensu.srycd where ptid=" & strNowID & " AND sryym ='" & strprtDay.Substring(0, 6) & "' AND zainum IN (" & strWork & ")"
        strSQL4 = "SELECT DISTINCT tbl_sryact.sryka,tbl_sryact.ptid, tbl_sryact.sryym, tbl_sryact.srykbn,tbl_sryact.zainum, tbl_sryact.srycd3 AS DCode , tbl_tensu.name AS Dname, tbl_sryact.srysuryo3 AS DSURYO, tbl_tensu.taniname AS Dtani, tbl_sryact.srykaisu3 AS DKAISU FROM tbl_sryact INNER JOIN tbl_tensu ON tbl_sryact.srycd3 = tbl_tensu.srycd where ptid=" & strNowID & " AND sryym ='" & strprtDay.Substring(0, 6) & "' AND zainum IN (" & strWork & ")"
        strSQL5 = "SELECT DISTINCT tbl_sryact.sryka,tbl_sryact.ptid, tbl_sryact.sryym, tbl_sryact.srykbn,tbl_sryact.zainum, tbl_sryact.srycd4 AS DCode , tbl_tensu.name AS Dname, tbl_sryact.srysuryo4 AS DSURYO, tbl_tensu.taniname AS Dtani, tbl_sryact.srykaisu4 AS DKAISU FROM tbl_sryact INNER JOIN tbl_tensu ON tbl_sryact.srycd4 = tbl_tensu.srycd where ptid=" & strNowID & " AND sryym ='" & strprtDay.Substring(0, 6) & "' AND zainum IN (" & strWork & ")"
        strSQL6 = "SELECT DISTINCT tbl_sryact.sryka,tbl_sryact.ptid, tbl_sryact.sryym, tbl_sryact.srykbn,tbl_sryact.zainum, tbl_sryact.srycd5 AS DCode , tbl_tensu.name AS Dname, tbl_sryact.srysuryo5 AS DSURYO, tbl_tensu.taniname AS Dtani, tbl_sryact.srykaisu5 AS DKAISU FROM tbl_sryact INNER JOIN tbl_tensu ON tbl_sryact.srycd5 = tbl_tensu.srycd where ptid=" & strNowID & " AND sryym ='" & strprtDay.Substring(0, 6) & "' AND zainum IN (" & strWork & ")"
        ' UNION ALL stacks the five slot results, so one tbl_sryact row can yield up to five drug
        ' lines. DISTINCT works only inside each select, and the final ORDER BY sorts the whole
        ' union by zainum.
        strWork = strSQL & " UNION ALL " & strSQL3 & " UNION ALL " & strSQL4 & " UNION ALL " & strSQL5 & " UNION ALL " & strSQL6 & " ORDER BY zainum"

        ret = Execute_QueryNpgSQL(strWork, 1)

        If NpgsqlDataRdr Is Nothing = False AndAlso NpgsqlDataRdr.HasRows = True Then
            xx = 0
            ' kind stays 1 throughout this method, so the Rp numbers come from cnt1.
            kind = 1

            With dgvData2
                Do Until NpgsqlDataRdr.Read = False
                    xx = xx + 1

                    ' Rows are added only when the counter passes the current row count. Any
                    ' existing rows are overwritten rather than cleared.
                    If xx > .Rows.Count Then
                        .Rows.Add()
                    End If

                    ' Because rows arrive sorted by zainum, each new zainum raises the Rp number.
                    ' For example, zainum 3, 3, 7 give Rp 1, 1, 2. tmpZaiNum starts at 0, so the
                    ' first row begins Rp 1.
                    If tmpZaiNum = Integer.Parse(NpgsqlDataRdr("zainum").ToString) Then

                    Else
                        tmpZaiNum = Integer.Parse(NpgsqlDataRdr("zainum").ToString)

                        If kind = 1 Then
                            cnt1 = cnt1 + 1
                        Else
                            cnt2 = cnt2 + 1
                        End If
                    End If


                    If IsDBNull(NpgsqlDataRdr("srykbn")) = False Then
                        ' The pairs 21/46, 22/47 and 23/48 map to the three category marks. Any
                        ' other code leaves column 0 blank.
                        If NpgsqlDataRdr("srykbn").ToString = "21" Or NpgsqlDataRdr("srykbn").ToString = "46" Then
                            .Rows(xx - 1).Cells(0).Value = "内"
                        ElseIf NpgsqlDataRdr("srykbn").ToString = "22" Or NpgsqlDataRdr("srykbn").ToString = "47" Then
                            .Rows(xx - 1).Cells(0).Value = "屯"
                        ElseIf NpgsqlDataRdr("srykbn").ToString = "23" Or NpgsqlDataRdr("srykbn").ToString = "48" Then
                            .Rows(xx - 1).Cells(0).Value = "外"
                        End If
                    End If
                    If kind = 1 Then
                        intRp = cnt1
                    Else
                        intRp = cnt2
                    End If

                    .Rows(xx - 1).Cells(1).Value = intRp.ToString

                    If IsDBNull(NpgsqlDataRdr("DCode")) = False Then
                        .Rows(xx - 1).Cells(2).Value = NpgsqlDataRdr("DCode").ToString
                        tmpCode = NpgsqlDataRdr("DCode").ToString
                    Else
                        tmpCode = ""
                        .Rows(xx - 1).Cells(2).Value = ""
                    End If

                    If IsDBNull(NpgsqlDataRdr("Dtani")) = False Then
                        .Rows(xx - 1).Cells(5).Value = NpgsqlDataRdr("Dtani").ToString
                    Else
                        .Rows(xx - 1).Cells(5).Value = ""
                    End If

                    If IsDBNull(NpgsqlDataRdr("Dname")) = False Then
                        .Rows(xx - 1).Cells(3).Value = NpgsqlDataRdr("DName").ToString
                    Else
                        .Rows(xx - 1).Cells(3).Value = ""
                    End If
                    ' Codes starting with 6 or 7 show their own DSURYO. A whole value prints
                    ' without decimals (3 gives "3"), and a fractional one prints with two (1.5
                    ' gives "1.50"). Other codes show the zaikaisu saved for the same zainum in
                    ' the first pass, or 1 if it is not found.
                    If tmpCode.Length <> 0 AndAlso (tmpCode.Substring(0, 1) = "6" Or tmpCode.Substring(0, 1) = "7") Then
                        Dsuryo = Decimal.Parse(NpgsqlDataRdr("DSuryo").ToString)

                        If Dsuryo = Decimal.Truncate(Dsuryo) Then
                            .Rows(xx - 1).Cells(4).Value = Dsuryo.ToString("#,##0")
                        Else
                            .Rows(xx - 1).Cells(4).Value = Dsuryo.ToString("#,##0.00")
                        End If
                    Else

                        Dsuryo = 1
                        ' tmpCnt is reused here as the slot index, searching slots 1 to 20 for the
                        ' row's zainum.
                        For tmpCnt = 1 To 20
                            If aryZaiNum(tmpCnt) = NpgsqlDataRdr("zainum").ToString() Then
                                Dsuryo = Decimal.Parse(aryZaiKaisu(tmpCnt))
                                Exit For
                            End If
                        Next
                        .Rows(xx - 1).Cells(4).Value = Dsuryo.ToString("#,##0")
                    End If
                    ' The form keeps handling window messages between rows while the grid fills.
                    System.Windows.Forms.Application.DoEvents()
                Loop

                NpgsqlDataRdr.Close()
            End With
        End If

        Return 0
    End Function
    ''' <summary>
    ''' Adds the five columns of dgvData in the order Set_Data writes Cells(0) to Cells(4): main
    ''' flag, name, start, end and outcome. Returns -1 if an exception is caught and shown.
    ''' </summary>
    Private Function Set_Grid() As Integer
        Dim ret As Integer = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            With dgvData
                .Visible = False

                .RowTemplate.Height = 21
                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column1", "主病名")
                .Columns(0).HeaderText = "主病名"
                .Columns(0).Width = 60
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column2", "名称")
                .Columns(1).HeaderText = "名称"
                .Columns(1).Width = 320
                .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column3", "開始日")
                .Columns(2).HeaderText = "開始日"
                .Columns(2).Width = 90
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column4", "終了日")
                .Columns(3).HeaderText = "終了日"
                .Columns(3).Width = 90
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column5", "転記")
                .Columns(4).HeaderText = "転記"
                .Columns(4).Width = 90
                .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            End With

            ' Sorting is turned off so that rows stay in the order the reader returned them.
            For Each c As DataGridViewColumn In Me.dgvData.Columns
                c.SortMode = DataGridViewColumnSortMode.NotSortable
            Next c

            Me.dgvData.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            Me.dgvData.Visible = True

            ret = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ret = -1
        End Try
        Return ret
    End Function
    ''' <summary>
    ''' Adds the six columns of dgvData2 in the order Set_Data2 writes them: category, Rp, code,
    ''' name, quantity and unit. It has no Try block, so any exception goes to the caller.
    ''' </summary>
    Private Function Set_Grid2() As Integer
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        With Me.dgvData2
            .Visible = False

            .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add("column1", "区分")
            .Columns(0).HeaderText = "区"
            .Columns(0).Width = 40
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns.Add("column2", "Rp")
            .Columns(1).HeaderText = "Rp"
            .Columns(1).Width = 30
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns.Add("column3", "コード")
            .Columns(2).HeaderText = "コード"
            .Columns(2).Width = 105
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            .Columns.Add("column4", "薬品名")
            .Columns(3).HeaderText = "薬品名"
            .Columns(3).Width = 300
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            .Columns.Add("column5", "数量")
            .Columns(4).HeaderText = "数量"
            .Columns(4).Width = 80
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns.Add("column6", "単位")
            .Columns(5).HeaderText = "単位"
            .Columns(5).Width = 70
            .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        End With

        For Each c As DataGridViewColumn In Me.dgvData2.Columns
            c.SortMode = DataGridViewColumnSortMode.NotSortable
        Next c

        Me.dgvData2.Visible = True


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Return 0
    End Function
End Class
