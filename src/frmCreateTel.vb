''' <summary>
''' Dialog that, after a Yes/No confirmation, rebuilds the 家族 table from patient records read
''' through Npgsql. Household heads and their home phones come first, non-head patients sharing a
''' head's phone are staged in 作業用世帯主電話, and a final join adds their member rows. The result code
''' picks the closing message.
''' </summary>
Public Class frmCreateTel

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStart.Click

        Dim lngResult As Int32

        If MessageBox.Show("現在のデータを削除後、新規にファミリー情報を作成しますか？", "作成開始確認", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Disabled while the rebuild runs. Its loops call DoEvents, which would otherwise let a
        ' second click start another rebuild.
        cmdStart.Enabled = False
        If intDBType = 1 Then
        Else
            'compact
            lngResult = Create_Data_Compact()

        End If
        cmdStart.Enabled = True
       
        ' A result of 0 closes the form with a success message. Any other value leaves the form
        ' open, so the user can retry or cancel.
        If lngResult = 0 Then
            MessageBox.Show("データを作成しました。", "作成完了", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Else
            MessageBox.Show("データを作成に失敗しました。", "作成エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub frmCreateTel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = frmMain.Icon

    End Sub


    ''' <summary>
    ''' Rebuilds 家族 from scratch and returns 0, or -1 when a DELETE or an INSERT reports -1. Heads
    ''' become representatives first, and members are then linked to them by phone in a final join.
    ''' </summary>
    Private Function Create_Data_Compact() As Integer

        Dim lngResult As Int32

        Dim strSQLh As String = ""
        Dim strSQLb As String = ""

        Dim strWCode As String = ""
        Dim strWTel As String = ""

        ' Both tables are emptied before anything is read. A later failure therefore leaves 家族
        ' empty or only partly rebuilt.
        strSQLb = "DELETE FROM 作業用世帯主電話"
        lngResult = Execute_Query_Compact(strSQLb, 0)

        If lngResult = -1 Then
            Create_Data_Compact = -1
            Exit Function
        End If

        strSQLb = "DELETE FROM 家族"
        lngResult = Execute_Query_Compact(strSQLb, 0)

        If lngResult = -1 Then
            Create_Data_Compact = -1
            Exit Function
        End If

        'まず作業用に世帯主を抽出
        strSQLb = "select ptnum,home_tel1 from tbl_ptinf INNER JOIN tbl_ptnum ON tbl_ptinf.ptid = tbl_ptnum.ptid where setainusi=name"
        ' A patient counts as a household head when setainusi equals name. Each head becomes a row
        ' with Code1 and Code2 both set to its ptnum.
        lngResult = Execute_QueryNpgSQL(strSQLb, 1)

        If (NpgsqlDataRdr IsNot Nothing) AndAlso NpgsqlDataRdr.HasRows Then
            Do While NpgsqlDataRdr.Read()
                strSQLh = "INSERT INTO 家族(Code1,Code2,Tel)"
                strWCode = Replace(NpgsqlDataRdr("ptnum").ToString.Trim, "'", "''")
                ' A blank phone is written as SQL NULL rather than as an empty string. NULL never
                ' matches in the final join, so such a head gets no members.
                strWTel = "NULL"
                If NpgsqlDataRdr("home_tel1").ToString.Trim.Length > 0 Then
                    strWTel = "'" & Replace(NpgsqlDataRdr("home_tel1").ToString.Trim, "'", "''") & "'"
                End If
                strSQLb = " Values ('" & strWCode & "','" & strWCode & "'," & strWTel & ")"
                lngResult = Execute_Query_Compact(strSQLh + strSQLb, 0)
                If lngResult = -1 Then
                    Create_Data_Compact = -1
                    Exit Function
                End If
                System.Windows.Forms.Application.DoEvents()
            Loop
        Else
            ' Returns 0, so the caller reports success, even though both tables were already
            ' emptied above.
            MessageBox.Show("代表者の情報がありませんでした。", "処理データなし", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Create_Data_Compact = 0
            Exit Function

        End If

        'ここから家族分
        strSQLb = "select ptnum,home_tel1,setainusi,name from tbl_ptinf INNER JOIN tbl_ptnum ON tbl_ptinf.ptid = tbl_ptnum.ptid where home_tel1 IN (select home_tel1 from tbl_ptinf where setainusi=name AND home_tel1<>'')"
        lngResult = Execute_QueryNpgSQL(strSQLb, 1)

        If (NpgsqlDataRdr IsNot Nothing) AndAlso NpgsqlDataRdr.HasRows Then
            Do While NpgsqlDataRdr.Read()
                ' Heads also satisfy the phone subquery. They are skipped here because the first
                ' pass already wrote their rows.
                If NpgsqlDataRdr("setainusi").ToString.Trim = NpgsqlDataRdr("name").ToString.Trim Then

                Else
                    strSQLh = "INSERT INTO 作業用世帯主電話(Code,自宅電話)"
                    strWCode = Replace(NpgsqlDataRdr("ptnum").ToString.Trim, "'", "''")
                    strWTel = "NULL"
                    If NpgsqlDataRdr("home_tel1").ToString.Trim.Length > 0 Then
                        strWTel = "'" & Replace(NpgsqlDataRdr("home_tel1").ToString.Trim, "'", "''") & "'"
                    End If
                    strSQLb = " Values ('" & strWCode & "'," & strWTel & ")"
                    lngResult = Execute_Query_Compact(strSQLh + strSQLb, 0)
                    If lngResult = -1 Then
                        Create_Data_Compact = -1
                        Exit Function
                    End If
                End If
                System.Windows.Forms.Application.DoEvents()
            Loop
        End If

        '最後に家族をセット
        strSQLh = "INSERT INTO 家族(Code1,Code2,Tel)"
        ' At this point 家族 holds only head rows. Each staged member takes Code2 from every head
        ' row with the same phone. For example, head A and member B on one phone yield (B,A,tel)
        ' alongside (A,A,tel). A member whose phone is shared by two heads gets a row under each.
        strSQLb = " SELECT 作業用世帯主電話.Code, 家族.Code2,作業用世帯主電話.自宅電話 FROM 家族 INNER JOIN 作業用世帯主電話 ON 家族.Tel = 作業用世帯主電話.自宅電話"
        lngResult = Execute_Query_Compact(strSQLh + strSQLb, 0)

        ' The final statement's result is returned as is, and the caller treats only 0 as success.
        Create_Data_Compact = lngResult

    End Function


End Class
