Imports Npgsql

''' <summary>
''' Finds ORCA patients whose name or kana holds the typed text. The chosen patient's number is
''' left in strNowORCAkanjyaCode ("" when cancelled).
''' </summary>
Public Class frmPatientSearchORCA

    Private Sub frmPatientSearchORCA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = frmMain.Icon
        ' Cleared on load so that closing the window without choosing also leaves "" for the
        ' caller.
        strNowORCAkanjyaCode = ""
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim strSex As String

        ' Blank text is refused before querying, since it would become the pattern "%%" and match
        ' every patient.
        If txtName.Text.Trim.Length = 0 Then
            MessageBox.Show("氏名またはカナを入力して下さい。", "氏名検索", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Try
            Cursor.Current = Cursors.WaitCursor
            dgvData.Rows.Clear()
            ' The text becomes one parameter used for both LIKE tests, e.g. 山田 gives %山田%;
            ' Create_NpgsqlCommand first closes any reader left open on the shared connection.
            Using cmd As NpgsqlCommand = Create_NpgsqlCommand("SELECT ptnum,name,kananame,sex,birthday FROM tbl_ptinf INNER JOIN tbl_ptnum ON tbl_ptinf.ptid=tbl_ptnum.ptid" _
                    & " WHERE name LIKE @p0 OR kananame LIKE @p0 ORDER BY kananame", "%" & txtName.Text.Trim & "%")
                Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
                    Do While rdr.Read()
                        strSex = "男"
                        ' Sex code "2" shows as 女; any other value shows as 男.
                        If rdr("sex").ToString = "2" Then strSex = "女"
                        dgvData.Rows.Add(rdr("ptnum").ToString.Trim, rdr("name").ToString.Trim, rdr("kananame").ToString.Trim, strSex, Convert_ORCADate_Wareki2(rdr("birthday").ToString))
                    Loop
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        ' Reset after the Try so the cursor comes back even when the query failed.
        Cursor.Current = Cursors.Default

        ' Rows were cleared before the query, so this message also follows an error.
        If dgvData.Rows.Count = 0 Then
            MessageBox.Show("該当する患者がいません。", "氏名検索", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        If dgvData.CurrentRow Is Nothing Then Exit Sub
        ' Column 0 holds the ptnum, trimmed when the row was added.
        strNowORCAkanjyaCode = dgvData.CurrentRow.Cells(0).Value
        Me.Close()
    End Sub

    Private Sub dgvData_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvData.CellDoubleClick
        ' RowIndex is -1 for a header double-click, which selects nothing.
        If e.RowIndex >= 0 Then cmdSelect.PerformClick()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        strNowORCAkanjyaCode = ""
        Me.Close()
    End Sub

End Class
