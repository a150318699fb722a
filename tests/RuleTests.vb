Imports System.Text
Imports ORCA_Family.Tests.Program

''' <summary>The rules, branches and error paths that the jobs rest on.</summary>
<TestFixture>
Public Class RuleTests

    <Test>
    Public Sub Registration_RefusesAnUnregisteredRepresentativeAndNumbersNotInOrca()
        ' With no family rows set, patient 3 cannot be registered because its representative has
        ' not been registered as a representative yet.
        SetFamily()
        Assert.That(Dialogs.Run(Search("3", "4"), Reply(DialogResult.OK)), Iz.EqualTo({"Family登録: 代表者患者が代表登録されていません。"}))
        ' Here 88888 is listed as its own representative, so the refusal comes from the ORCA
        ' lookup rather than from the family table.
        SetFamily("88888", "88888")
        Assert.That(Dialogs.Run(Search("3", "88888"), Reply(DialogResult.OK)), Iz.EqualTo({"患者エラー: 代表患者番号がORCAに未登録です。"}))
        SetFamily("00001", "00001")
        Assert.That(Dialogs.Run(Search("99999", "1"), Reply(DialogResult.OK)), Iz.EqualTo({"患者エラー: 患者番号がORCA未登録です。"}))
        ' None of the three refused registrations change the family table, which still holds only
        ' the 00001 pair.
        Assert.That(FamilyRows(), Iz.EqualTo({"00001>00001"}))
    End Sub

    <Test>
    Public Sub RemovingTheRepresentative_AsksTwice()
        ' Arguments are taken in pairs and show up in FamilyRows as "patient>representative".
        SetFamily("00001", "00001", "00002", "00001")
        Dialogs.Run(Search("1", ""))
        SelectRow("00001")
        ' Answering No at the first confirmation abandons the removal, so both rows stay.
        Assert.That(Dialogs.Run(Sub() Window.cmdDelete.PerformClick(), Reply(DialogResult.No)), Iz.EqualTo({"代表者除外: 代表者のデータです。処理を続行しますか？"}))
        Assert.That(FamilyRows(), Iz.EqualTo({"00001>00001", "00002>00001"}))
        ' Removing the representative takes two Yes answers and then an OK for the completion
        ' notice, and the member row 00002 still points to 00001 afterwards.
        Dialogs.Run(Sub() Window.cmdDelete.PerformClick(), Reply(DialogResult.Yes), Reply(DialogResult.Yes), Reply(DialogResult.OK))
        Assert.That(FamilyRows(), Iz.EqualTo({"00002>00001"}))
    End Sub

    <Test>
    Public Sub UnpaidTotal_ZeroIsBlackWithNoDetails()
        SetFamily("00004", "00004")
        Dialogs.Run(Search("4", ""))
        ' A zero total is shown as "0" in black.
        Assert.That(Window.lbMisyu.Text, Iz.EqualTo("0"))
        Assert.That(Window.lbMisyu.ForeColor, Iz.EqualTo(Drawing.Color.Black))
        Assert.That(Dialogs.Run(Sub() Window.cmdMisyuAll.PerformClick(), Reply(DialogResult.OK)), Iz.EqualTo({"未収詳細: 未収金はありません。"}))
    End Sub

    <Test>
    Public Sub SqlServerSetting_SearchListsTheWholeFamilyAndRegisterAndRemoveWork()
        ' intDBType = 1 sends every DB call to SQL Server on the local TDS port, and the Finally
        ' block puts it back to 0 so later tests use the default store.
        intDBType = 1
        strDBServer = "127.0.0.1," & TdsPort
        strDBFilename = NewFamilyFile("family_test.mdf")
        strDBUser = "sa"
        strDBPassword = "sa"
        strConnectionString = Create_Connection()
        Try
            Assert.That(DB_Open_SQL(), Iz.EqualTo(0))
            For Each code In {"1", "2", "3"}
                ' Each new registration asks for exactly one confirmation, and registering 1
                ' against itself first makes 2 and 3 members of 1's family.
                Assert.That(Dialogs.Run(Search(code, "1"), Reply(DialogResult.Yes)), Iz.EqualTo({"登録確認: 登録しますか？"}))
            Next
            Dialogs.Run(Search("2", ""))
            ' Searching by the member 2 lists the whole family, in the order shown here.
            Assert.That(GridColumn(Window.dgvData, 0), Iz.EqualTo({"00003", "00001", "00002"}))
            SelectRow("00003")
            ' Removing an ordinary member needs one Yes and one OK.
            Dialogs.Run(Sub() Window.cmdDelete.PerformClick(), Reply(DialogResult.Yes), Reply(DialogResult.OK))
            Assert.That(FamilyRows(), Iz.EqualTo({"00001>00001", "00002>00001"}))
        Finally
            SqlConn.Close()
            intDBType = 0
        End Try
    End Sub

    <Test>
    Public Sub Wareki_EraBoundariesAndBadInput()
        ' Each era is tested on its last day and its first day, for example 19890107 gives
        ' S64.01.07 and 19890108 gives H01.01.08, and 18680908 is the earliest date that converts.
        Assert.That({"20230205", "19890107", "19890108", "20190430", "20190501", "19261224", "19261225", "19120729", "19120730", "18680908"}.Select(AddressOf Convert_ORCADate_Wareki2),
                    Iz.EqualTo({"R05.02.05", "S64.01.07", "H01.01.08", "H31.04.30", "R01.05.01", "T15.12.24", "S01.12.25", "M45.07.29", "T01.07.30", "M01.09.08"}))
        ' Empty text, seven digits, 30 February, letters and the day before the Meiji start all
        ' give an empty string.
        Assert.That({"", "2023020", "20230230", "abcdefgh", "18680907"}.Select(AddressOf Convert_ORCADate_Wareki2), Iz.All.Empty)
    End Sub

    <Test>
    Public Sub PatientNumber_DigitsArePaddedToTheSetCount()
        ' Digit-only input is trimmed and zero-padded to five characters, longer numbers are kept
        ' whole, and anything containing a non-digit or empty comes back unchanged.
        Assert.That({"12", " 00012 ", "123456", "A12", ""}.Select(AddressOf Create_OrcaKanjyaCode), Iz.EqualTo({"00012", "00012", "123456", "A12", ""}))
    End Sub

    <Test>
    Public Sub LastPrescription_LooksBackAcrossTheMonthAndSkipsOtherKinds()
        Assert.That(ORCA_GetZenkaiSyohoDay3("00002", "", "2026/11/10"), Iz.EqualTo("2026/11/10"))
        ' From 11/09 the search goes back past the month boundary and finds 10/31.
        Assert.That(ORCA_GetZenkaiSyohoDay3("00002", "", "2026/11/09"), Iz.EqualTo("2026/10/31"))
        ' From 10/30 there is no earlier record in the fixture data, so the result is empty.
        Assert.That(ORCA_GetZenkaiSyohoDay3("00002", "", "2026/10/30"), Iz.Empty)
    End Sub

    <Test>
    Public Sub Csv_QuotesEveryValue()
        Dim file As String = Path.Combine(Get_AppPath(), "quote-test.csv")
        Using grid As New DataGridView
            grid.Columns.Add("a", "金額")
            grid.Columns.Add("b", "名")
            ' Holds a comma and embedded quotes, the two cases that need quoting.
            grid.Rows.Add("1,200", "say ""hi""")
            Assert.That(DGV2CSV(grid, file), Iz.EqualTo(0))
        End Using
        ' The file is written in Shift_JIS, every header and value is wrapped in quotes, and inner
        ' quotes are doubled.
        Assert.That(IO.File.ReadAllLines(file, Encoding.GetEncoding("shift_jis")), Iz.EqualTo({"""金額"",""名""", """1,200"",""say """"hi"""""""}))
    End Sub

    <Test>
    Public Sub Log_FileOfAnEarlierMonthIsStartedAnew()
        Dim folder As String = Path.Combine(Get_AppPath(), "log-test")
        Dim file As String = Path.Combine(folder, "15.csv")
        Directory.CreateDirectory(folder)
        IO.File.WriteAllText(file, "old line" & vbCrLf)
        ' Backdating the write time by one month makes the file count as belonging to an earlier
        ' month.
        IO.File.SetLastWriteTime(file, Date.Now.AddMonths(-1))
        Put_LogData_MonthInDay(folder, "15.csv", "new", "line")
        ' The old line is gone, and the single new line is today's date followed by the fields
        ' joined with commas.
        Assert.That(IO.File.ReadAllLines(file).Single(), Does.StartWith(Date.Today.ToString("yyyy/MM/dd ")).And.EndWith(",new,line"))
    End Sub

    <Test>
    Public Sub Trial_LastDayRunsAndTheDayAfterCanOnlyEnd()
        Dim saved As String = Get_IniString("Pass", "FirstDay")
        Try
            ' A first start 20 days ago leaves 1 day with 試用 enabled, and 21 days ago leaves 0
            ' with it disabled.
            Assert.That(TrialDialog(20), Iz.EqualTo("試用期間の残りは 1 日です。 True"))
            Assert.That(TrialDialog(21), Iz.EqualTo("試用期間の残りは 0 日です。 False"))
        Finally
            Put_IniString("Pass", "FirstDay", saved)
            intUserComplet = 0
        End Try
    End Sub

    ''' <summary>The licence dialog's days-left text and whether 試用 is enabled, the first start being days ago.</summary>
    Private Shared Function TrialDialog(ByVal days As Integer) As String
        Dim result As String = ""
        Put_IniString("Pass", "FirstDay", Date.Today.AddDays(-days).ToString("yyyyMMdd"))
        Dialogs.Run(Sub() Call New frmKaniPass().ShowDialog(),
            Sub(f)
                ' A Boolean concatenated into a string becomes "True" or "False".
                result = Ctl(f, "lbFreeDay").Text & " " & Ctl(f, "cmdTrial").Enabled
                ' Closing through cmdEnd lets ShowDialog return.
                Click(f, "cmdEnd")
            End Sub)
        Return result
    End Function

End Class
