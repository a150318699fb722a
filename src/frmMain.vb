' Links patients in the PostgreSQL patient tables (tbl_ptinf joined to tbl_ptnum) into families
' under a representative patient, and shows each family. Loading the form runs the pass dialog and
' reads the settings. It then opens the local database (the ADO path when intDBType is 1,
' otherwise the Compact path), opens the shared Npgsql connection and builds the grid columns. A
' search resolves or registers the family for a patient code, then fills the representative
' labels, the member rows and, last, each row's last-visit date and unpaid amount. Row buttons
' read the selected row's cells and pass values to dialogs only through module-level variables
' assigned just before ShowDialog.
Imports System.IO
Imports Npgsql

Public Class frmMain
    ''' <summary>
    ''' Copies the current row's patient number (cell 0), name (cell 1) and ptid (cell 9) into
    ''' strNowData, strNowName and strNowID, and sets intNowData to 0 before opening the dialog
    ''' modally; these assignments are the only handoff, so they must come before ShowDialog.
    ''' </summary>
    Private Sub cmdByomeiDrug_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdByomeiDrug.Click
        Dim FCode As String = ""
        Dim Name As String = ""
        Dim id As String = ""

        ' Returns early on an empty grid so that Rows(xxRow) is never indexed with no rows.
        If dgvData.Rows.Count = 0 Then
            Exit Sub
        End If

        With dgvData
            Dim xxRow As Integer
            ' The row of the current cell; with FullRowSelect from Set_Grid this is the
            ' highlighted row.
            xxRow = .CurrentCellAddress.Y

            FCode = .Rows(xxRow).Cells(0).Value
            Name = .Rows(xxRow).Cells(1).Value
            id = .Rows(xxRow).Cells(9).Value
        End With

        strNowData = FCode
        intNowData = 0

        strNowName = Name
        strNowID = id

        Dim FORM As New frmORCAByomeiDrug
        FORM.ShowInTaskbar = False
        FORM.ShowDialog(Me)
        FORM.Dispose()
    End Sub

    ''' <summary>
    ''' Removes the link between the selected member and the representative in lbCode, after one
    ''' confirmation, or two when the row is the representative. The grid row is removed locally,
    ''' without a requery.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim xxResult As Integer
        Dim xxRow As Integer
        Dim FCode As String = ""
        Dim Name As String = ""
        Dim id As String = ""

        Try
            If dgvData.Rows.Count = 0 Then
                Exit Sub
            End If

            With dgvData
                ' The row index is captured before the message boxes, and the same index is used
                ' later by RemoveAt.
                xxRow = .CurrentCellAddress.Y

                FCode = .Rows(xxRow).Cells(0).Value
                Name = .Rows(xxRow).Cells(1).Value
                id = .Rows(xxRow).Cells(9).Value
            End With

            ' Matching the representative's own number asks first whether to go on, since that row
            ' is the representative itself.
            If FCode = lbCode.Text Then
                If MessageBox.Show("代表者のデータです。処理を続行しますか？", "代表者除外", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                    Exit Sub
                End If
            End If

            If MessageBox.Show(Name & " 様のデータを除外しますか？", "除外確認", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                Exit Sub
            End If

            ' Code1 is the member's number and Code2 the representative's. Single quotes are
            ' doubled to keep each value inside its literal, e.g. ab'c becomes 'ab''c'.
            Dim wwSQL As String = "DELETE FROM 家族 WHERE Code1='" & Replace(FCode, "'", "''") & "' AND Code2='" & Replace(lbCode.Text, "'", "''") & "'"
            ' intDBType 1 selects the ADO-type helper and any other value the Compact helper; the
            ' same split appears throughout this form.
            If intDBType = 1 Then
                xxResult = Execute_Query(wwSQL, 0)
            Else
                xxResult = Execute_Query_Compact(wwSQL, 0)
            End If

            ' Only a return of 0 counts as success; any other value leaves the grid unchanged.
            If xxResult = 0 Then
                dgvData.Rows.RemoveAt(xxRow)

                MessageBox.Show("正常に除外しました。", "除外", _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("除外できませんでした。", "除外エラー", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch Err As Exception
            MessageBox.Show(Err.Message, "エラー", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Exit Sub
        End Try
    End Sub

    Private Sub cmdEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEnd.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the unpaid-detail dialog for one member, with strNowData set to that member's number
    ''' and intNowData set to 0.
    ''' </summary>
    Private Sub cmdMisyu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMisyu.Click
        Dim FCode As String = ""
        Dim intMisyu As Integer = 0

        If dgvData.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim xxRow As Integer
        With dgvData
            xxRow = .CurrentCellAddress.Y

            ' Cell 6 holds the amount that Set_Data_Detail formatted with "#,##0"; a zero amount
            ' is written as "0".
            intMisyu = .Rows(xxRow).Cells(6).Value
            FCode = .Rows(xxRow).Cells(0).Value
        End With

        If intMisyu = 0 Then
            MessageBox.Show("未収金はありません。", "未収詳細", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub
        End If

        ' Single-patient mode: the patient number with intNowData 0. cmdMisyuAll uses an empty
        ' code with intNowData 1 instead.
        strNowData = FCode
        intNowData = 0

        Dim FORM As New frmORCAMisyu
        FORM.ShowInTaskbar = False
        FORM.ShowDialog(Me)
        FORM.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the unpaid-detail dialog for the whole family, with an empty strNowData and intNowData
    ''' set to 1.
    ''' </summary>
    Private Sub cmdMisyuAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMisyuAll.Click
        If dgvData.Rows.Count = 0 Then
            Exit Sub
        End If

        ' lbMisyu holds the family total from Set_Data_Detail, which writes exactly "0" when the
        ' total is zero; that is the string tested here.
        If lbMisyu.Text = "0" Then
            MessageBox.Show("未収金はありません。", "未収詳細", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub
        End If

        strNowData = ""
        intNowData = 1

        Dim FORM As New frmORCAMisyu
        FORM.ShowInTaskbar = False
        FORM.ShowDialog(Me)
        FORM.Dispose()
    End Sub

    ''' <summary>
    ''' Loads the family of the patient in txtSCode. If no family record exists and a representative
    ''' code is in txtSCode2, it may first register the link, then redraws everything.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim xxResult As Integer

        Dim ORCAPTID As String = ""
        Dim ORCAPTID2 As String = ""
        Dim DaihyoCode As String
        Dim DaihyoCode2 As String
        Dim wwSQL As String = ""
        Dim wwWhere As String = ""
        Dim wwOrder As String = ""
        Dim wwStr As String

        If Me.txtSCode.Text.Length = 0 Then
            Exit Sub
        End If

        ' Clears the grid and labels first, so an early exit below leaves an empty screen rather
        ' than the previous family.
        xxResult = Clear_Family_Data()

        ' Both typed codes go through Create_OrcaKanjyaCode, and only the results are compared and
        ' stored.
        ORCAPTID = Create_OrcaKanjyaCode(txtSCode.Text)
        ORCAPTID2 = Create_OrcaKanjyaCode(txtSCode2.Text)

        Dim xx As Integer
        If intDBType = 1 Then
            DaihyoCode = Get_Family_Data(ORCAPTID)
        Else
            DaihyoCode = Get_Family_Data_Compact(ORCAPTID)
        End If

        ' Taken only when the patient has no family record and a representative code was typed.
        ' With no record and no representative code, the Else branch below reports that nothing is
        ' registered.
        If DaihyoCode.Length = 0 AndAlso txtSCode2.Text.Length > 0 Then
            If ORCAPTID = ORCAPTID2 Then
                '代表者と検索対象者が同じなら最初に代表者登録するので検知しない
            Else
                '-> 代表者を調べる
                If intDBType = 1 Then
                    ' The representative must already have its own family entry; otherwise
                    ' registration stops here.
                    DaihyoCode2 = Get_Family_Data_Daihyo(ORCAPTID2)
                Else
                    DaihyoCode2 = Get_Family_Data_Compact_Daihyo(ORCAPTID2)
                End If
                If DaihyoCode2.Length = 0 Then
                    '代表登録されていない場合は中止
                    MessageBox.Show("代表者患者が代表登録されていません。", "Family登録", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If

            '患者台帳とORCAを比較
            xxResult = ORCA_Get_PatientData_Family(ORCAPTID, ORCAPTID2)
            If strORCAPatientCode.Length > 0 AndAlso strORCAPatientCode2.Length > 0 Then
                If MessageBox.Show("登録しますか？", "登録確認", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                    If intDBType = 1 Then
                        ' Writes the new member–representative link, only after the user confirms.
                        xxResult = Put_Family_Data(ORCAPTID, ORCAPTID2)
                    Else
                        xxResult = Put_Family_Data_Compact(ORCAPTID, ORCAPTID2)
                    End If
                Else
                    Exit Sub
                End If

            ElseIf strORCAPatientCode.Length > 0 AndAlso strORCAPatientCode2.Length = 0 Then
                MessageBox.Show("代表患者番号がORCAに未登録です。", "患者エラー", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub

            ElseIf strORCAPatientCode.Length = 0 AndAlso strORCAPatientCode2.Length > 0 Then
                MessageBox.Show("患者番号がORCA未登録です。", "患者エラー", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else
            If DaihyoCode.Length = 0 Then
                MessageBox.Show("ファミリー情報未登録です。", "未登録", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If

        ' With no representative typed, the stored representative is used instead. A typed
        ' representative is kept even when a stored one exists.
        If ORCAPTID2.Length = 0 AndAlso DaihyoCode.Length > 0 Then
            ORCAPTID2 = DaihyoCode
        End If

        If intDBType = 1 Then
            ' The loop below reads strFamily(1 To intFamilyCodeCount), so these must be filled by
            ' the time it runs; this call comes right before it.
            xxResult = Set_Family_Data(ORCAPTID, ORCAPTID2)
        Else
            xxResult = Set_Family_Data_Compact(ORCAPTID, ORCAPTID2)
        End If

        '代表者
        xxResult = Set_Data_Daihyou(ORCAPTID2)

        wwStr = "SELECT tbl_ptinf.*,tbl_ptnum.ptnum FROM tbl_ptinf INNER JOIN tbl_ptnum ON tbl_ptinf.ptid=tbl_ptnum.ptid "
        wwWhere = ""
        ' Builds a quoted IN list; for example, codes 00012 and 00034 give WHERE ptnum IN
        ' ('00012','00034').
        For xx = 1 To intFamilyCodeCount
            If xx = 1 Then
                wwWhere = "'" & Replace(strFamily(xx), "'", "''") & "'"
            Else
                wwWhere = wwWhere & ",'" & Replace(strFamily(xx), "'", "''") & "'"
            End If
        Next xx
        If wwWhere.Length > 0 Then
            wwWhere = " WHERE ptnum IN (" & wwWhere & ")"
        Else
            ' With no family codes, a fixed ptnum value keeps the WHERE clause in place.
            wwWhere = " WHERE ptnum='AAAA'"
        End If
        ' Rows come in kananame order, and Set_Grid makes columns unsortable, so this order stays.
        wwOrder = " ORDER BY kananame"

        wwSQL = wwStr & wwWhere & wwOrder
        ' Set_Data must run before Set_Data_Detail, because the detail pass walks the rows this
        ' creates.
        xxResult = Set_Data(wwSQL)

        '家族
        xxResult = Set_Data_Detail()
    End Sub

    ''' <summary>
    ''' strNowORCAkanjyaCode is cleared before the dialog, so a dialog that sets nothing leaves
    ''' txtSCode unchanged.
    ''' </summary>
    Private Sub cmdSearchName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchName.Click
        strNowORCAkanjyaCode = ""

        Dim FORM As New frmPatientSearchORCA
        FORM.ShowInTaskbar = False
        FORM.ShowDialog(Me)
        FORM.Dispose()

        If strNowORCAkanjyaCode.Length > 0 Then
            txtSCode.Text = strNowORCAkanjyaCode
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as cmdSearchName_Click, but the chosen code goes to the representative field
    ''' txtSCode2.
    ''' </summary>
    Private Sub cmdSearchName2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchName2.Click
        strNowORCAkanjyaCode = ""

        Dim FORM As New frmPatientSearchORCA
        FORM.ShowInTaskbar = False
        FORM.ShowDialog(Me)
        FORM.Dispose()

        If strNowORCAkanjyaCode.Length > 0 Then
            txtSCode2.Text = strNowORCAkanjyaCode
        End If
    End Sub

    ''' <summary>
    ''' Startup order matters: the pass check, then settings, then the local database, then the
    ''' Npgsql connection, then the grid and an optional startup search. An exception in any step
    ''' jumps to the Catch and skips every later step, including Set_Grid.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim xxResult As Integer
        Dim cmdLine As String

        Try
            Dim FORM As frmKaniPass
            intFreeDay = 21
            strProductID1 = "DG5"
            strProductID2 = "PW"
            intPassHoushiki = 1
            strMemberHP = "http://www.vendor.example/pass/member_orca_family.htm" '「こちら」のリンク先(変更予定)

            ' intUserComplet is tested right after this modal dialog, and its value decides below
            ' whether the application ends, runs in trial mode or runs normally.
            FORM = New frmKaniPass
            FORM.ShowInTaskbar = False
            FORM.ShowDialog(Me)
            FORM.Dispose()

            cmdLine = Get_CommandLine()
            ' A Debug55 token on the command line sets full mode and the debug flag and is
            ' removed. Whatever remains becomes the startup patient code; for example, "Debug55
            ' 123" leaves "123".
            If cmdLine.Length > 0 AndAlso cmdLine.IndexOf("Debug55") >= 0 Then
                intUserComplet = 1
                intDedbugMode = 1
                cmdLine = cmdLine.Replace("Debug55", "").Trim
            End If
            strStartUpCommand = cmdLine

            ' A value of -1 ends the process at once with End; 0 appends the trial suffix to the
            ' title.
            If intUserComplet = -1 Then
                End
            ElseIf intUserComplet = 0 Then
                Me.Text = Me.Text & " - 試用中"
            End If

            'SYS取得
            xxResult = Get_Sys()

            'DBタイプ
            xxResult = Get_Sys_DBType()

            strDefaultFileName = "orcafamily.sdf"

            If intDBType = 1 Then
                xxResult = Get_SysADO()
            Else
                xxResult = Get_Sys_Compact()
            End If

            ' When neither a server nor a Compact database file is configured, the settings dialog
            ' opens before any connection is attempted.
            If strDBFilename.Length = 0 AndAlso strDBFileNameCE.Length = 0 Then
                MessageBox.Show("データベースの設定を行って下さい。", "初回起動", _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)

                frmOptionDB3.ShowDialog(Me)
            End If

            'DB接続
            If intDBType = 1 Then
                ' The connection string is built from the settings read just above, so Get_SysADO
                ' or Get_Sys_Compact must run first.
                strConnectionString = Create_Connection()
                xxResult = DB_Open_SQL()
            Else
                strConnectionStringCE = Create_Connection_Compact()
                xxResult = DB_Open_Compact()
            End If

            'ORCA
            xxResult = Get_Sys_ORCA2()

            ' The manual menu item is enabled only when manual.pdf sits in the application folder,
            ' which mnuHelpManual_Click opens.
            mnuHelpManual.Enabled = File.Exists(Get_AppPath() & "\manual.pdf")

            'ORCA DB
            If strORCAIPAddress.Length = 0 Then
                MessageBox.Show("ORCAの接続設定を行って下さい。", "初回起動", _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                frmORCASetting2_2.ShowDialog(Me)
            End If
            ' Built after the setting prompt, so values entered in that dialog can be used.
            strNpgsqlConnection = Create_Connection_Npgsql2()

            '-> Npgsql
            NpgsqlConn = New NpgsqlConnection(strNpgsqlConnection)
            NpgsqlCmd = New NpgsqlCommand

            '-> ORCA Connect
            NpgsqlConn.Open()

            '-> Grid
            xxResult = Set_Grid()

            'Command
            If strStartUpCommand.Length > 0 Then
                txtSCode.Text = strStartUpCommand
                ' Runs the same search as the button, using the code taken from the command line.
                cmdSearch.PerformClick()
            End If
        Catch errNpgsql As Exception
            ' Only this specific connection-failure text sets NpgsqlConnOpen to False; any other
            ' error shows its raw message.
            If errNpgsql.Message.IndexOf("接続の確立に失敗") > 0 Then
                MessageBox.Show("ORCAに接続できません。", "ORCA接続エラー", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                NpgsqlConnOpen = False

            Else
                MessageBox.Show(errNpgsql.Message, "エラー", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Try
    End Sub

    Private Sub mnuCreateHoken_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCreateHoken.Click

    End Sub

    Private Sub mnuCreateTel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCreateTel.Click
        Dim FORM As New frmCreateTel
        FORM.ShowInTaskbar = False
        FORM.ShowDialog(Me)
        FORM.Dispose()
    End Sub

    Private Sub mnuFileEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileEnd.Click
        Me.Close()
    End Sub

    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
        Dim FORM As New frmAbout2
        FORM.ShowInTaskbar = False
        FORM.ShowDialog(Me)
        FORM.Dispose()
    End Sub

    Private Sub mnuHelpManual_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelpManual.Click
        ' Opens manual.pdf with its associated program; the menu item was enabled only if the file
        ' existed at load.
        System.Diagnostics.Process.Start(Get_AppPath() + "\manual.pdf")
    End Sub

    Private Sub mnuToolDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolDB.Click
        Dim FORM As New frmOptionDB3
        FORM.ShowInTaskbar = False

        FORM.ShowDialog(Me)
        FORM.Dispose()
    End Sub

    Private Sub mnuToolOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolOption.Click

    End Sub

    Private Sub mnuToolORCA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolORCA.Click
        Dim FORM As New frmORCASetting2_2
        FORM.ShowInTaskbar = False
        FORM.ShowDialog(Me)
        FORM.Dispose()
    End Sub

    ''' <summary>
    ''' Empties the grid and all representative labels and resets the unpaid total's colour. It
    ''' always returns 0.
    ''' </summary>
    Private Function Clear_Family_Data() As Integer
        Dim intRow As Integer = 0

        Cursor.Current = Cursors.WaitCursor
        With dgvData
            ' The grid is hidden while rows are removed, to avoid repainting after each removal.
            .Visible = False

            If .Rows.Count > 0 Then
                ' RemoveAt(0) runs once per original row count, so each pass removes the current
                ' first row; three rows take three passes.
                For intRow = 1 To .Rows.Count
                    .Rows.RemoveAt(0)
                Next intRow
            End If
            .Visible = True
        End With

        lbCode.Text = ""
        lbName.Text = ""
        lbKana.Text = ""
        lbSex.Text = ""
        lbZip.Text = ""
        lbTel.Text = ""
        lbAddress1.Text = ""
        lbAddress2.Text = ""

        lbMisyu.Text = ""
        lbMisyu.ForeColor = Color.Black
        Cursor.Current = Cursors.Default

        Return 0
    End Function

    ''' <summary>
    ''' Runs strWWSQL through Execute_QueryNpgSQL and fills one grid row per record from the shared
    ''' NpgsqlDataRdr. It fills cells 0–4 and 7–9 and leaves the last-visit (5) and unpaid (6) cells
    ''' to Set_Data_Detail.
    ''' </summary>
    Private Function Set_Data(ByVal strWWSQL As String) As Integer
        Dim intRow As Integer = 0
        Dim intResult As Integer
        Dim wwRow As Integer = 0
        Dim strSex As String
        Dim strWarekiDate As String

        Try
            Cursor.Current = Cursors.WaitCursor
            With dgvData
                .Visible = False

                'グリッド数字のクリア
                If .Rows.Count > 0 Then
                    For intRow = 1 To .Rows.Count
                        .Rows.RemoveAt(0)
                    Next intRow
                End If
                .Visible = True
            End With

            '該当データ読み込み
            intResult = Execute_QueryNpgSQL(strWWSQL, 1)
            If Not NpgsqlDataRdr Is Nothing AndAlso NpgsqlDataRdr.HasRows = True Then
                ' Starts at -1 so the first Rows.Add pairs with index 0. This holds because the
                ' grid was emptied above, so each added row is the last one.
                wwRow = -1

                With dgvData
                    .Visible = False

                    While NpgsqlDataRdr.Read = True
                        wwRow = wwRow + 1

                        .Rows.Add()
                        .Rows(wwRow).Cells(0).Value = NpgsqlDataRdr("ptnum").ToString.Trim '患者番号
                        .Rows(wwRow).Cells(1).Value = NpgsqlDataRdr("name").ToString.Trim '氏名
                        .Rows(wwRow).Cells(2).Value = NpgsqlDataRdr("kananame").ToString.Trim 'フリガナ
                        strSex = "男"
                        ' A sex value of "2" shows 女; any other value, including empty, shows 男.
                        If NpgsqlDataRdr("sex").ToString = "2" Then
                            strSex = "女"
                        End If
                        .Rows(wwRow).Cells(3).Value = strSex '性別
                        ' The birthday string is passed to Convert_ORCADate_Wareki2 and the
                        ' converted result is shown.
                        strWarekiDate = Convert_ORCADate_Wareki2(NpgsqlDataRdr("birthday").ToString)
                        .Rows(wwRow).Cells(4).Value = strWarekiDate '生年月日
                        ' The address cell joins home_adrs and home_banti with no separator, each
                        ' trimmed.
                        .Rows(wwRow).Cells(7).Value = NpgsqlDataRdr("home_adrs").ToString.Trim & NpgsqlDataRdr("home_banti").ToString.Trim '住所
                        .Rows(wwRow).Cells(8).Value = NpgsqlDataRdr("home_tel1").ToString.Trim '電話番号
                        ' Cell 9 keeps the internal ptid that the row buttons read back as id.
                        .Rows(wwRow).Cells(9).Value = NpgsqlDataRdr("ptid").ToString.Trim

                        ' Lets the UI process messages after each row during a long read.
                        Application.DoEvents()
                    End While
                    .Visible = True
                End With

                ' The reader is closed only inside the HasRows branch.
                NpgsqlDataRdr.Close()

            End If

            intResult = 0
        Catch Err As Exception
            dgvData.Visible = True
            Cursor.Current = Cursors.Default

            MessageBox.Show(Err.Message, "エラー発生", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        Cursor.Current = Cursors.Default
        Return intResult
    End Function

    ''' <summary>
    ''' Looks up one patient by number and fills the representative labels from the first matching
    ''' record. When nothing matches, the labels keep the blank values from Clear_Family_Data.
    ''' </summary>
    Private Function Set_Data_Daihyou(ByVal strWCode As String) As Integer

        Dim intResult As Integer
        Dim strSex As String
        Dim wwSQL As String
        Try
            Cursor.Current = Cursors.WaitCursor

            '該当データ読み込み
            wwSQL = "SELECT tbl_ptinf.* FROM tbl_ptinf INNER JOIN tbl_ptnum ON tbl_ptinf.ptid=tbl_ptnum.ptid WHERE ptnum='" _
                & Replace(strWCode, "'", "''") & "'"

            intResult = Execute_QueryNpgSQL(wwSQL, 1)
            If Not NpgsqlDataRdr Is Nothing AndAlso NpgsqlDataRdr.HasRows = True Then
                If NpgsqlDataRdr.Read = True Then
                    ' lbCode shows the code passed in, not a column from the reader.
                    ' cmdDelete_Click compares rows against it and uses it as Code2.
                    lbCode.Text = strWCode '患者番号
                    lbName.Text = NpgsqlDataRdr("name").ToString.Trim
                    lbKana.Text = NpgsqlDataRdr("kananame").ToString.Trim
                    strSex = "男"
                    If NpgsqlDataRdr("sex").ToString = "2" Then
                        strSex = "女"
                    End If
                    lbSex.Text = strSex

                    lbZip.Text = NpgsqlDataRdr("home_post").ToString.Trim
                    lbTel.Text = NpgsqlDataRdr("home_tel1").ToString.Trim
                    lbAddress1.Text = NpgsqlDataRdr("home_adrs").ToString.Trim
                    lbAddress2.Text = NpgsqlDataRdr("home_banti").ToString.Trim
                    Application.DoEvents()
                End If
            End If

            ' Blanks the total until Set_Data_Detail writes it, so cmdMisyuAll sees "" rather than
            ' "0" in between.
            lbMisyu.Text = ""

            intResult = 0
        Catch Err As Exception
            dgvData.Visible = True
            Cursor.Current = Cursors.Default

            MessageBox.Show(Err.Message, "エラー発生", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        Cursor.Current = Cursors.Default
        Return intResult
    End Function

    ''' <summary>
    ''' For each grid row, writes the last-visit date and unpaid amount looked up by the patient
    ''' number in cell 0, and sums the amounts into the family total.
    ''' </summary>
    Private Function Set_Data_Detail() As Integer
        Dim intCount As Integer
        Dim intRow As Integer = 0
        Dim intMisyuTotal As Integer = 0
        Dim intMisyu As Integer = 0
        intCount = dgvData.RowCount

        For intRow = 0 To intCount - 1
            With dgvData
                Dim ORCAPTID As String = .Rows(intRow).Cells(0).Value
                Dim LastDay As String
                LastDay = ORCA_GetLastDay_Ptnum2(ORCAPTID, "")
                ' An empty result leaves cell 5 blank rather than writing an empty date.
                If LastDay.Length > 0 Then
                    .Rows(intRow).Cells(5).Value = LastDay
                End If

                intMisyu = ORCA_Get_Misyukin(ORCAPTID)
                ' Formatted with a thousands separator; for example, 3500 shows as "3,500".
                .Rows(intRow).Cells(6).Value = intMisyu.ToString("#,##0")
                intMisyuTotal = intMisyuTotal + intMisyu

            End With
        Next intRow

        ' For example, 1200 + 0 + 3500 gives "4,700" in red; a zero total gives "0" in black, the
        ' value cmdMisyuAll checks.
        lbMisyu.Text = intMisyuTotal.ToString("#,##0")
        If intMisyuTotal <> 0 Then lbMisyu.ForeColor = Color.Red Else lbMisyu.ForeColor = Color.Black

        Return 0
    End Function

    ''' <summary>
    ''' Adds the ten grid columns at fixed indexes that every other method uses: 0 number, 1 name, 2
    ''' kana, 3 sex, 4 birth date, 5 last visit, 6 unpaid, 7 address, 8 phone, 9 ptid. Columns.Add
    ''' appends, so a second call would add duplicate columns; frmMain_Load is the one caller shown.
    ''' </summary>
    Private Function Set_Grid() As Integer
        Dim column As DataGridViewColumn

        Cursor.Current = Cursors.WaitCursor
        Try
            With dgvData
                .Visible = False

                '列をDataGridViewColumnクラス　で作成　(一つの列を作成)
                '.Columns がすでに定義されていたら削除する
                '   それが代入の作業
                '利用には、　それぞれの列を名称や変数名をつけて、取り扱う
                '行数の指定は  プロパティコレクションのRowCountで指定する
                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter '行のデフォルト設定（中央寄せ）

                .Columns.Add("column1", "患者番号")
                .Columns(0).HeaderText = "患者番号"
                .Columns(0).Width = 80
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column2", "氏名")
                .Columns(1).HeaderText = "氏名"
                .Columns(1).Width = 140
                .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column3", "フリガナ")
                .Columns(2).HeaderText = "フリガナ"
                .Columns(2).Width = 160
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column4", "性別")
                .Columns(3).HeaderText = "性"
                .Columns(3).Width = 30
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter '行のデフォルト設定（中央寄せ）

                .Columns.Add("column5", "生年月日")
                .Columns(4).HeaderText = "生年月日"
                .Columns(4).Width = 85
                .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column6", "最終来院日")
                .Columns(5).HeaderText = "最終来院日"
                .Columns(5).Width = 90
                .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column7", "未収金")
                .Columns(6).HeaderText = "未収金"
                .Columns(6).Width = 90
                ' Unpaid amounts are right-aligned so that the formatted numbers line up.
                .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                .Columns.Add("column8", "住所")
                .Columns(7).HeaderText = "住所"
                .Columns(7).Width = 160
                .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column9", "電話番号")
                .Columns(8).HeaderText = "電話番号"
                .Columns(8).Width = 100
                .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column10", "ID")
                .Columns(9).HeaderText = "ID"
                .Columns(9).Width = 20
                .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' Freezing column 1 also freezes column 0 to its left, so the number and name stay
                ' visible while scrolling sideways.
                .Columns(1).Frozen = True  '横スクロールバーを表示しても固定して表示される
                .Columns(1).DividerWidth = 1

            End With

            '選択を解除しないとならない為
            '   列数をループしてHeaderCellのソートモードをNotSortableに設定する（最初からソートをかけておくと選択・解除が動作する）
            With dgvData
                For Each column In .Columns
                    column.SortMode = DataGridViewColumnSortMode.NotSortable
                Next

                'クリック（選択）の動作は、デフォルトはセル選択モードなので行モードに変更する
                dgvData.SelectionMode = DataGridViewSelectionMode.FullRowSelect

                dgvData.Visible = True
            End With

            ' Returns 0 on success and -1 after showing any error.
            Return 0
        Catch Err As Exception
            MessageBox.Show(Err.Message, "エラー発生", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Return -1
        End Try

    End Function

End Class
