Imports System.Data
Imports System.Text
Imports ORCA_Family.Tests.Program

''' <summary>One test a job of shared/JOBS.md, through the started program's windows.</summary>
<TestFixture>
Public Class JobTests

    ''' <summary>
    ''' NUnit runs this before every test, so each test starts from the same family however earlier
    ''' tests changed 家族. SetFamily takes (member, representative) pairs: 00001 is its own
    ''' representative, and 00002 and 00003 belong to it.
    ''' </summary>
    <SetUp>
    Public Sub CompactFamilyOfYamada()
        SetFamily("00001", "00001", "00002", "00001", "00003", "00001")
    End Sub

    <Test>
    Public Sub Job01_StartsBehindTheLicenceDialogInTheTrial()
        ' FreeDayText was read from lbFreeDay of the licence dialog during the one-time start,
        ' before cmdTrial was pressed.
        Assert.That(FreeDayText, Does.Contain("21"))
        Assert.That(Window.Text, Iz.EqualTo("ORCA Family管理 - 試用中"))

        ' The second reply answers the refusal message box. Because the message box then became
        ' lastActed, the licence form counts as a new top dialog when it shows again, and the
        ' third step can press cmdEnd on it.
        Dim shown = Dialogs.Run(Sub() Call New frmKaniPass().ShowDialog(),
            Sub(f)
                Ctl(f, "txtPass").Text = "any-password"
                Click(f, "cmdEntry")
            End Sub,
            Reply(DialogResult.OK),
            Sub(f) Click(f, "cmdEnd"))
        Assert.That(shown(1), Iz.EqualTo("登録エラー: パスワードが正しくありません。"))
        Assert.That(shown(2), Does.StartWith("ORCA Family管理 ライセンス"), "the dialog stays open after the refusal")
        ' intUserComplet is shared program state in this test process, so it is set back to 0
        ' after the check.
        Assert.That(intUserComplet, Iz.EqualTo(-1))
        intUserComplet = 0

        ' In mode "end" the child presses cmdEnd on the licence dialog. The main window's Shown
        ' handler writes "shown", so its absence shows that the window never appeared.
        Dim child = RunChild("end", "")
        Assert.That(child.Item1, Iz.EqualTo(0))
        Assert.That(child.Item2, Does.Not.Contain("shown"), "closing the licence dialog ends the program")
    End Sub

    <Test>
    Public Sub Job02_CommandLinePatientIsSearchedAtStart()
        ' The argument reaches the program's own Main. The grid printed at Shown is the family of
        ' 00002 in the same order Job04 gets. Lines are joined with vbLf because the child runs
        ' under mono on a Unix host.
        Dim child = RunChild("startup", "00002")
        Assert.That(child.Item2, Does.Contain("shown" & vbLf & "row 00003" & vbLf & "row 00001" & vbLf & "row 00002" & vbLf))
    End Sub

    <Test>
    Public Sub Job03_FirstStartAndMenusSaveTheSettingsThatTheProgramConnectsWith()
        Dim fileCE As String = ""
        Dim address As String = ""
        ' FirstStart holds every dialog shown during the one-time start, as "caption: text".
        Assert.That(FirstStart, Has.Member("初回起動: データベースの設定を行って下さい。"))
        Assert.That(FirstStart, Has.Member("初回起動: ORCAの接続設定を行って下さい。"))
        Assert.That(Get_IniString("DB", "FileCE"), Iz.EqualTo(FamilyFile))
        Assert.That(Get_IniString("ORCA", "Port"), Iz.EqualTo(PgPort))
        ' Both connections being open shows that the answers given to the two settings screens
        ' were saved and used.
        Assert.That(NpgsqlConn.State, Iz.EqualTo(ConnectionState.Open))
        Assert.That(SqlCeConn.State, Iz.EqualTo(ConnectionState.Open))

        ' Each screen is read and then cancelled. On the ORCA screen txtDatabase is changed before
        ' Cancel, so the ini check afterwards shows that Cancel saves nothing.
        Dialogs.Run(Sub() Window.mnuToolDB.PerformClick(),
            Sub(f)
                fileCE = Ctl(f, "txtFileCE").Text
                Click(f, "cmdCancel")
            End Sub)
        Dialogs.Run(Sub() Window.mnuToolORCA.PerformClick(),
            Sub(f)
                address = Ctl(f, "txtAddress").Text
                Ctl(f, "txtDatabase").Text = "changed"
                Click(f, "cmdCancel")
            End Sub)
        Assert.That(fileCE, Iz.EqualTo(FamilyFile))
        Assert.That(address, Iz.EqualTo("127.0.0.1"))
        Assert.That(Get_IniString("ORCA", "Database"), Iz.EqualTo("orca_test"))
    End Sub

    <Test>
    Public Sub Job04_SearchShowsTheFamily()
        ' No dialog is expected, so Run returns an empty list. The header shows representative
        ' 00001, the family that patient 2 belongs to in the SetUp rows.
        Assert.That(Dialogs.Run(Search("2", "")), Iz.Empty)
        Assert.That(Window.lbCode.Text, Iz.EqualTo("00001"))
        Assert.That(Window.lbName.Text, Iz.EqualTo("山田 太郎"))
        Assert.That(GridColumn(Window.dgvData, 0), Iz.EqualTo({"00003", "00001", "00002"}))
        Assert.That(GridColumn(Window.dgvData, 4), Iz.EqualTo({"H10.03.15", "S40.04.12", "S43.07.01"}))
        Assert.That(GridColumn(Window.dgvData, 5), Iz.EqualTo({"R08.11.05", "R08.11.02", "R08.12.01"}))
        ' The unpaid column adds up to the header total, 500 + 0 + 2,000 = 2,500, which is shown
        ' in red.
        Assert.That(GridColumn(Window.dgvData, 6), Iz.EqualTo({"500", "0", "2,000"}))
        Assert.That(Window.lbMisyu.Text, Iz.EqualTo("2,500"))
        Assert.That(Window.lbMisyu.ForeColor, Iz.EqualTo(Drawing.Color.Red))

        ' Patient 4 has no 家族 row, so one message box comes up and is answered OK.
        Assert.That(Dialogs.Run(Search("4", ""), Reply(DialogResult.OK)), Iz.EqualTo({"未登録: ファミリー情報未登録です。"}))
    End Sub

    <Test>
    Public Sub Job05_RegistersARepresentativeThenAMember()
        ' Called with no pairs, SetFamily only deletes, leaving 家族 empty. Each unknown search then
        ' asks to register, and Yes inserts the typed pair.
        SetFamily()
        Assert.That(Dialogs.Run(Search("1", "1"), Reply(DialogResult.Yes)), Iz.EqualTo({"登録確認: 登録しますか？"}))
        Dialogs.Run(Search("2", "1"), Reply(DialogResult.Yes))
        Assert.That(FamilyRows(), Iz.EqualTo({"00001>00001", "00002>00001"}))
        Assert.That(GridColumn(Window.dgvData, 0), Iz.EqualTo({"00001", "00002"}))
    End Sub

    <Test>
    Public Sub Job06_NameSearchFillsThePatientOrRepresentativeNumber()
        Window.txtSCode.Text = ""
        Window.txtSCode2.Text = ""
        ' Each name search opens the patient search form. ChooseFirst fills that form's number box
        ' from the first match.
        Dialogs.Run(Sub() Window.cmdSearchName.PerformClick(), ChooseFirst("ハナコ"))
        Dialogs.Run(Sub() Window.cmdSearchName2.PerformClick(), ChooseFirst("太郎"))
        Assert.That(Window.txtSCode.Text, Iz.EqualTo("00002"))
        Assert.That(Window.txtSCode2.Text, Iz.EqualTo("00001"))
    End Sub

    ''' <summary>Searches frmPatientSearchORCA for the text and chooses the first patient found.</summary>
    Private Shared Function ChooseFirst(ByVal text As String) As Action(Of Form)
        ' The first row is made the current cell, as a click does, before cmdSelect is pressed.
        Return Sub(f)
                   Ctl(f, "txtName").Text = text
                   Click(f, "cmdSearch")
                   Dim grid = CType(Ctl(f, "dgvData"), DataGridView)
                   grid.CurrentCell = grid.Rows(0).Cells(0)
                   Click(f, "cmdSelect")
               End Sub
    End Function

    <Test>
    Public Sub Job07_RemovesAMember()
        ' Run with no steps still watches for dialogs: any dialog that appears is cancelled and
        ' recorded.
        Dialogs.Run(Search("1", ""))
        SelectRow("00002")
        ' The confirmation is answered Yes and the completion message OK. The removed member then
        ' leaves both the grid and the table.
        Assert.That(Dialogs.Run(Sub() Window.cmdDelete.PerformClick(), Reply(DialogResult.Yes), Reply(DialogResult.OK)),
                    Iz.EqualTo({"除外確認: 山田 花子 様のデータを除外しますか？", "除外: 正常に除外しました。"}))
        Assert.That(GridColumn(Window.dgvData, 0), Iz.EqualTo({"00003", "00001"}))
        Assert.That(FamilyRows(), Iz.EqualTo({"00001>00001", "00003>00001"}))
    End Sub

    <Test>
    Public Sub Job08_UnpaidDetailsOfAMemberAndOfTheFamily()
        ' The detail forms are modal, so their rows are captured inside the steps before f.Close
        ' lets Run return.
        Dim member As String() = Nothing
        Dim family As String() = Nothing
        Dialogs.Run(Search("1", ""))
        SelectRow("00002")
        Dialogs.Run(Sub() Window.cmdMisyu.PerformClick(),
            Sub(f)
                member = UnpaidRows(f)
                f.Close()
            End Sub)
        Dialogs.Run(Sub() Window.cmdMisyuAll.PerformClick(),
            Sub(f)
                family = UnpaidRows(f)
                f.Close()
            End Sub)
        ' Member 00002 owes 3,000 - 1,000 = 2,000. The family view adds the second unpaid bill of
        ' 00003 from OwnRows (500 billed, 0 paid), giving 2,500 altogether as in the main window.
        Assert.That(member, Iz.EqualTo({"00002 R08.11.10 3,000 1,000 2,000"}))
        Assert.That(family, Iz.EqualTo({"00003 R08.11.05 500 0 500", "00002 R08.11.10 3,000 1,000 2,000"}))

        SelectRow("00001")
        ' Patient 00001 has nothing unpaid, so a message box appears instead of the detail form.
        Assert.That(Dialogs.Run(Sub() Window.cmdMisyu.PerformClick(), Reply(DialogResult.OK)), Iz.EqualTo({"未収詳細: 未収金はありません。"}))
    End Sub

    Private Shared Function UnpaidRows(ByVal f As Form) As String()
        Dim grid = CType(Ctl(f, "dgvData"), DataGridView)
        ' Columns 0, 4, 5, 6 and 7 match the CSV header: patient number, day, billed, paid and
        ' unpaid.
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(" ", {0, 4, 5, 6, 7}.Select(Function(i) r.Cells(i).Value))).ToArray()
    End Function

    <Test>
    Public Sub Job09_UnpaidDetailsToCsv()
        ' The file name carries today's date as yyyyMMdd. It is deleted first so that only this
        ' run's output is read.
        Dim csv As String = Path.Combine(Get_AppPath(), "未収詳細" & Date.Today.ToString("yyyyMMdd") & ".csv")
        File.Delete(csv)
        Dialogs.Run(Search("1", ""))
        ' The steps run in order: cmdOut opens the save dialog, Save keeps the offered name, the
        ' done message is answered OK, and the detail form is closed.
        Dialogs.Run(Sub() Window.cmdMisyuAll.PerformClick(),
            Sub(f) Click(f, "cmdOut"),
            Sub(f) SaveButton(f).PerformClick(),
            Reply(DialogResult.OK),
            Sub(f) f.Close())
        ' The file is Shift_JIS with every field quoted, and its rows come in the same order as in
        ' the family detail form.
        Assert.That(File.ReadAllLines(csv, Encoding.GetEncoding("shift_jis")), Iz.EqualTo({
            """患者番号"",""氏名"",""フリガナ"",""性"",""診療日"",""請求金額"",""入金額"",""未収金""",
            """00003"",""山田 一郎"",""ヤマダ イチロウ"",""男"",""R08.11.05"",""500"",""0"",""500""",
            """00002"",""山田 花子"",""ヤマダ ハナコ"",""女"",""R08.11.10"",""3,000"",""1,000"",""2,000"""}))
    End Sub

    ''' <summary>The save button of Mono's file dialog, which keeps the file name offered.</summary>
    Private Shared Function SaveButton(ByVal parent As Control) As Button
        ' The search is depth first through nested controls and returns the first Button captioned
        ' "Save". It returns Nothing when none is found.
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text = "Save" Then Return c
            Dim inner = SaveButton(c)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    <Test>
    Public Sub Job10_DiagnosesAndLastPrescription()
        Dim drugDay As String = ""
        Dim diagnoses As String() = Nothing
        Dim drugs As String() = Nothing
        Dialogs.Run(Search("1", ""))
        SelectRow("00002")
        Dialogs.Run(Sub() Window.cmdByomeiDrug.PerformClick(),
            Sub(f)
                drugDay = Ctl(f, "lbDrugDay").Text
                ' Cells are joined with "|", so an empty end day or outcome shows as an empty
                ' segment.
                diagnoses = CType(Ctl(f, "dgvData"), DataGridView).Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", Enumerable.Range(0, 5).Select(Function(i) r.Cells(i).Value))).ToArray()
                drugs = CType(Ctl(f, "dgvData2"), DataGridView).Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", Enumerable.Range(0, 6).Select(Function(i) r.Cells(i).Value))).ToArray()
                Click(f, "cmdClose")
            End Sub)
        Assert.That(drugDay, Iz.EqualTo("2026/11/10"))
        Assert.That(diagnoses, Iz.EqualTo({"主|高血圧症|R07.04.10||", "|急性上気道炎|R08.11.10|R08.11.24|治癒"}))
        ' EquivalentTo ignores row order. Only the latest prescription day is listed, and the
        ' fractional quantity set by OwnRows, 1.5, is shown as 1.50.
        Assert.That(drugs, Iz.EquivalentTo({"内|1|620000001|アムロジピン錠５ｍｇ|1|錠", "内|2|620000002|カルボシステイン錠５００ｍｇ|1.50|錠", "内|2|120001210|処方料|7|"}))
    End Sub

    <Test>
    Public Sub Job11_FamiliesFromHomePhoneNumbers()
        ' Before the run, 00004 sits under 00001. Rebuilding from home phone numbers makes 00004
        ' its own representative and keeps the other three under 00001.
        SetFamily("00004", "00001")
        Assert.That(Dialogs.Run(Sub() Window.mnuCreateTel.PerformClick(),
            Sub(f) Click(f, "cmdStart"), Reply(DialogResult.Yes), Reply(DialogResult.OK)),
            Has.Member("作成完了: データを作成しました。"))
        Assert.That(FamilyRows(), Iz.EqualTo({"00001>00001", "00002>00001", "00003>00001", "00004>00004"}))

        ' A member's insert into the work table that fails is reported, and the screen stays open.
        Execute_Query_Compact("CREATE TRIGGER refuse BEFORE INSERT ON 作業用世帯主電話 BEGIN SELECT RAISE(ABORT, 'refused'); END", 0)
        ' Finally drops the trigger even when the assertion fails, so the work-table inserts of
        ' later tests are not refused.
        Try
            ' After the error message is answered OK, cmdCancel must still find the creation
            ' screen, which shows that it stayed open.
            Assert.That(Dialogs.Run(Sub() Window.mnuCreateTel.PerformClick(),
                Sub(f) Click(f, "cmdStart"), Reply(DialogResult.Yes), Reply(DialogResult.OK), Sub(f) Click(f, "cmdCancel")),
                Has.Member("作成エラー: データを作成に失敗しました。"))
        Finally
            Execute_Query_Compact("DROP TRIGGER refuse", 0)
        End Try
    End Sub

    <Test>
    Public Sub Job12_VersionInformation()
        Dim product As String = ""
        Dim version As String = ""
        Dialogs.Run(Sub() Window.mnuHelpAbout.PerformClick(),
            Sub(f)
                product = Ctl(f, "lbProduct").Text
                version = Ctl(f, "lbVersion").Text
                Click(f, "cmdOK")
            End Sub)
        ' The product name and version are read from the About form's labels before cmdOK closes
        ' it.
        Assert.That(product, Iz.EqualTo("ORCA Family管理"))
        Assert.That(version, Iz.EqualTo("Version 1.0.0.0"))
    End Sub

    <Test>
    Public Sub Job13_OnlineManualWhenThePdfIsThere()
        Dim manual As String = Path.Combine(Get_AppPath(), "manual.pdf")
        Dim opened As String = Path.Combine(Get_AppPath(), "manual-opened")
        ' The one-time start deleted manual.pdf, so the menu item was disabled in this process.
        Assert.That(Window.mnuHelpManual.Enabled, Iz.False, "no manual.pdf at the first start")
        ' The test's manual.pdf is a script that records its opening.
        File.WriteAllText(manual, "#!/bin/sh" & vbLf & "touch '" & opened & "'" & vbLf)
        ' The script is made executable so that opening manual.pdf runs it and creates the marker
        ' file.
        Process.Start("chmod", "+x """ & manual & """").WaitForExit()
        File.Delete(opened)
        Try
            ' A new child starts after the file exists, writes the menu's Enabled state at Shown
            ' and then clicks it.
            Dim child = RunChild("manual", "")
            Assert.That(child.Item2, Does.Contain("manual True"))
            Assert.That(File.Exists(opened), Iz.True, "the click opens the program folder's manual.pdf")
        Finally
            ' The file is removed so that later program starts again find no manual.
            File.Delete(manual)
        End Try
    End Sub

    <Test>
    Public Sub Job14_LogLineAppended()
        ' The log file is named by the two-digit day of the month inside the log folder, and the
        ' new line is appended last.
        Dim log As String = Path.Combine(Get_AppPath(), "log", Date.Today.Day.ToString("00") & ".csv")
        Write_LogData("検索", "00001")
        Assert.That(File.ReadAllLines(log, Encoding.GetEncoding("shift_jis")).Last(), Does.EndWith(",検索,00001"))
    End Sub

    <Test>
    Public Sub Job15_QuitEndsTheProgram()
        ' In mode "button" the child presses cmdEnd at Shown. "ended" is written only after the
        ' program's Main returns, and ChildProgram.Main then returns 0.
        Dim child = RunChild("button", "")
        Assert.That(child.Item1, Iz.EqualTo(0))
        Assert.That(child.Item2, Does.Contain("shown").And.Contains("ended"))
    End Sub

End Class
