Imports System.Data
Imports System.Diagnostics
Imports Mono.Data.Sqlite
Imports Npgsql

<Assembly: Apartment(Threading.ApartmentState.STA)>

''' <summary>
''' Starts the program once for the whole run, as a user does on the first start: behind the
''' licence dialog in the trial, with no settings, so the two settings screens come up and are
''' answered. ORCA is a database made from stubs/orca.sql on the local PostgreSQL, plus the rows
''' below; the family database is made from src/family.sql.
''' </summary>
<SetUpFixture>
Public Class Program
    Public Shared ReadOnly PgPort As String = If(Environment.GetEnvironmentVariable("PGPORT"), "55432")
    Public Shared ReadOnly TdsPort As String = If(Environment.GetEnvironmentVariable("TDS_PORT"), "14330")
    Public Shared Root As String
    Public Shared FamilyFile As String
    Public Shared FirstStart As List(Of String)
    Public Shared FreeDayText As String

    ' The test's own ORCA rows: a second unpaid bill (00003), prescriptions of 00002 on
    ' 2026/10/31 and, of another kind (srykbn 11), on 2026/11/05, and a fractional quantity.
    Private Const OwnRows As String = "INSERT INTO tbl_syunou_main VALUES (3, '01', '20261105', 500, 0, '1');" &
        "UPDATE tbl_sryact SET srysuryo1 = 1.5 WHERE srycd1 = '620000002';" &
        "INSERT INTO tbl_sryacct_main (ptid, sryka, sryym, srykbn, zainum, zaikaisu, day_31) VALUES (2, '01', '202610', '21', 3, 14, 1);" &
        "INSERT INTO tbl_sryacct_main (ptid, sryka, sryym, srykbn, zainum, zaikaisu, day_5) VALUES (2, '01', '202611', '11', 4, 1, 1);"

    Public Shared ReadOnly Property Window As frmMain
        Get
            Return Global.ORCA_Family.My.MyProject.Forms.frmMain
        End Get
    End Property

    <OneTimeSetUp>
    Public Sub StartProgram()
        Root = Get_AppPath()
        Do Until File.Exists(Path.Combine(Root, "stubs", "orca.sql"))
            Root = Path.GetDirectoryName(Root)
        Loop
        Using conn As New NpgsqlConnection("Host=127.0.0.1;Port=" & PgPort & ";Username=postgres;Database=postgres")
            conn.Open()
            Call New NpgsqlCommand("DROP DATABASE IF EXISTS orca_test", conn).ExecuteNonQuery()
            Call New NpgsqlCommand("CREATE DATABASE orca_test", conn).ExecuteNonQuery()
        End Using
        Orca(File.ReadAllText(Path.Combine(Root, "stubs", "orca.sql")) & OwnRows)
        FamilyFile = NewFamilyFile("family_test.sdf")
        File.Delete(Path.Combine(Get_AppPath(), "ORCAFamily.ini"))
        File.Delete(Path.Combine(Get_AppPath(), "manual.pdf"))

        Dialogs.Start()
        FirstStart = Dialogs.Run(Sub() Window.Show(),
            Sub(f)
                FreeDayText = Ctl(f, "lbFreeDay").Text
                Click(f, "cmdTrial")
            End Sub,
            Reply(DialogResult.OK),
            Sub(f)
                CType(Ctl(f, "rdoCompact"), RadioButton).Checked = True
                Ctl(f, "txtFileCE").Text = FamilyFile
                Click(f, "cmdOK")
            End Sub,
            Reply(DialogResult.OK),
            Sub(f)
                Ctl(f, "txtAddress").Text = "127.0.0.1"
                Ctl(f, "txtPort").Text = PgPort
                Ctl(f, "txtDatabase").Text = "orca_test"
                Ctl(f, "txtUser").Text = "postgres"
                Ctl(f, "txtKeta").Text = "5"
                Click(f, "cmdOK")
            End Sub)
    End Sub

    Public Shared Sub Orca(ByVal sql As String)
        Using conn As New NpgsqlConnection("Host=127.0.0.1;Port=" & PgPort & ";Username=postgres;Database=orca_test")
            conn.Open()
            Call New NpgsqlCommand(sql, conn).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>A new SQLite family database in the program folder, made from src/family.sql.</summary>
    Public Shared Function NewFamilyFile(ByVal name As String) As String
        Dim file As String = Path.Combine(Get_AppPath(), name)
        IO.File.Delete(file)
        Using conn As New SqliteConnection("Data Source=" & file)
            conn.Open()
            Call New SqliteCommand(IO.File.ReadAllText(Path.Combine(Root, "src", "family.sql")), conn).ExecuteNonQuery()
        End Using
        Return file
    End Function

    ''' <summary>Replaces the 家族 rows with the given (Code1, Code2) pairs, through the program's own query runner.</summary>
    Public Shared Sub SetFamily(ParamArray codes() As String)
        Exec("DELETE FROM 家族")
        For i As Integer = 0 To codes.Length - 1 Step 2
            Exec("INSERT INTO 家族(Code1,Code2) VALUES ('" & codes(i) & "','" & codes(i + 1) & "')")
        Next
    End Sub

    Private Shared Sub Exec(ByVal sql As String)
        Assert.That(If(intDBType = 1, Execute_Query(sql, 0), Execute_Query_Compact(sql, 0)), Iz.EqualTo(0), sql)
    End Sub

    ''' <summary>The 家族 rows as "Code1>Code2", sorted.</summary>
    Public Shared Function FamilyRows() As List(Of String)
        Dim rows As New List(Of String)
        If intDBType = 1 Then
            Execute_Query("SELECT Code1, Code2 FROM 家族 ORDER BY Code1", 1)
            Do While sqlDataRdr.Read()
                rows.Add(sqlDataRdr("Code1") & ">" & sqlDataRdr("Code2"))
            Loop
        Else
            Execute_Query_Compact("SELECT Code1, Code2 FROM 家族 ORDER BY Code1", 1)
            Do While SqlCeResultSet.Read()
                rows.Add(SqlCeResultSet("Code1") & ">" & SqlCeResultSet("Code2"))
            Loop
        End If
        Return rows
    End Function

    ''' <summary>Types the patient and representative numbers and presses 検索.</summary>
    Public Shared Function Search(ByVal code As String, ByVal code2 As String) As Action
        Return Sub()
                   Window.txtSCode.Text = code
                   Window.txtSCode2.Text = code2
                   Window.cmdSearch.PerformClick()
               End Sub
    End Function

    Public Shared Function GridColumn(ByVal grid As DataGridView, ByVal column As Integer) As String()
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells(column).Value)).ToArray()
    End Function

    ''' <summary>Makes the row of the patient number the current row, as a click on it does.</summary>
    Public Shared Sub SelectRow(ByVal code As String)
        Window.dgvData.CurrentCell = Window.dgvData.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value = code).Cells(0)
    End Sub

    ''' <summary>Starts the program in a child process (ChildProgram) and returns its exit code and output.</summary>
    Public Shared Function RunChild(ByVal mode As String, ByVal arguments As String) As Tuple(Of Integer, String)
        Dim psi As New ProcessStartInfo("mono", """" & GetType(ChildProgram).Assembly.Location & """ " & arguments)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.EnvironmentVariables("ORCA_TEST_CHILD") = mode
        Using p As Process = Process.Start(psi)
            Dim output = p.StandardOutput.ReadToEndAsync()
            If Not p.WaitForExit(90000) Then p.Kill()
            p.WaitForExit()
            Return Tuple.Create(p.ExitCode, output.Result)
        End Using
    End Function
End Class

''' <summary>
''' Answers the program's modal dialogs, as a user would: a timer looks at the topmost dialog and
''' runs the next expected step on it. A dialog that no step expects is cancelled.
''' </summary>
Public Module Dialogs
    Private ReadOnly steps As New Queue(Of Action(Of Form))
    Private seen As New List(Of String)
    Private lastActed As Form
    Private timer As Timer

    Public Sub Start()
        timer = New Timer With {.Interval = 50}
        AddHandler timer.Tick, AddressOf Tick
        timer.Start()
    End Sub

    Public Sub Expect(ByVal [step] As Action(Of Form))
        steps.Enqueue([step])
    End Sub

    ''' <summary>Runs the action with the steps expected; returns each dialog shown as "caption: text".</summary>
    Public Function Run(ByVal action As Action, ParamArray expected() As Action(Of Form)) As List(Of String)
        steps.Clear()
        Array.ForEach(expected, AddressOf Expect)
        seen = New List(Of String)
        action()
        Application.DoEvents()
        Assert.That(steps.Count, Iz.EqualTo(0), "expected dialogs not shown; seen: " & String.Join(" / ", seen))
        Return seen
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso f.Modal)
        If top Is Nothing OrElse top Is lastActed Then Exit Sub
        ' A form that reads its data in Load lets this timer tick before it is shown: wait for Shown.
        If Not CBool(GetType(Form).GetField("shown_raised", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(top)) Then Exit Sub
        lastActed = top
        Dim text = top.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        seen.Add(top.Text & If(text Is Nothing, "", ": " & text.GetValue(top)))
        Dim [step] As Action(Of Form) = If(steps.Count > 0, steps.Dequeue(), Reply(DialogResult.Cancel))
        ' Run after this tick, so that a dialog the step opens is answered by a later tick.
        top.BeginInvoke([step], top)
    End Sub

    Public Function Reply(ByVal result As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = result
    End Function

    Public Function Ctl(ByVal parent As Control, ByVal name As String) As Control
        Return parent.Controls.Find(name, True).Single()
    End Function

    Public Sub Click(ByVal form As Form, ByVal name As String)
        CType(Ctl(form, name), Button).PerformClick()
    End Sub
End Module

''' <summary>
''' The program started in a process of its own, through its own start (My.MyApplication.Main) with
''' the command-line arguments given: ORCA_TEST_CHILD=end closes the licence dialog; otherwise it
''' is answered with 試用, and once the main window is shown its grid is printed and it is closed
''' (ORCA_TEST_CHILD=button: with the 終了 button; manual: after ヘルプ → オンラインマニュアル).
''' </summary>
Public Module ChildProgram
    Public Function Main(ByVal args As String()) As Integer
        Dim mode As String = Environment.GetEnvironmentVariable("ORCA_TEST_CHILD")
        Dim form As frmMain = Global.ORCA_Family.My.MyProject.Forms.frmMain

        Dialogs.Start()
        Dialogs.Expect(Sub(f) Click(f, If(mode = "end", "cmdEnd", "cmdTrial")))
        AddHandler form.Shown, Sub()
                                   Console.WriteLine("shown")
                                   For Each code In Program.GridColumn(form.dgvData, 0)
                                       Console.WriteLine("row " & code)
                                   Next
                                   Console.WriteLine("manual " & form.mnuHelpManual.Enabled)
                                   If mode = "manual" Then form.mnuHelpManual.PerformClick()
                                   If mode = "button" Then form.cmdEnd.PerformClick() Else form.mnuFileEnd.PerformClick()
                               End Sub
        Global.ORCA_Family.My.MyApplication.Main(args)
        Console.WriteLine("ended")
        Return 0
    End Function
End Module
