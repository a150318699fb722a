Imports Npgsql

''' <summary>
''' The clinic's ORCA database (PostgreSQL): the shared connection, the query runner whose reader
''' the screens read, and the lookups that the main window and the detail screens use.
''' </summary>
Module basORCA

    Public strNpgsqlConnection As String = ""
    Public NpgsqlConn As NpgsqlConnection
    Public NpgsqlCmd As NpgsqlCommand
    Public NpgsqlDataRdr As NpgsqlDataReader
    Public NpgsqlConnOpen As Boolean

    Public strORCAPatientCode As String = ""
    Public strORCAPatientCode2 As String = ""

    Public Function Create_Connection_Npgsql2() As String
        Dim builder As New NpgsqlConnectionStringBuilder
        builder.Host = strORCAIPAddress
        If Val(strORCAPort) > 0 Then builder.Port = Val(strORCAPort)
        builder.Database = strORCADatabase
        builder.Username = strORCAUser
        builder.Password = strORCAPassword
        Return builder.ConnectionString
    End Function

    ''' <summary>The connection allows one open reader, so the one left by the last query is closed.</summary>
    Private Sub Close_NpgsqlDataRdr()
        If NpgsqlDataRdr IsNot Nothing Then NpgsqlDataRdr.Close()
        NpgsqlDataRdr = Nothing
    End Sub

    Public Function Execute_QueryNpgSQL(ByVal strSQL As String, ByVal intMode As Integer) As Integer
        Try
            Close_NpgsqlDataRdr()
            NpgsqlCmd.Connection = NpgsqlConn
            NpgsqlCmd.CommandText = strSQL
            NpgsqlCmd.Parameters.Clear()
            If intMode = 1 Then
                NpgsqlDataRdr = NpgsqlCmd.ExecuteReader()
            Else
                NpgsqlCmd.ExecuteNonQuery()
            End If
            Return 0
        Catch ex As Exception
            NpgsqlDataRdr = Nothing
            Return -1
        End Try
    End Function

    ''' <summary>A new command on the shared connection, with its values as parameters @p0, @p1, ...</summary>
    Friend Function Create_NpgsqlCommand(ByVal strSQL As String, ByVal ParamArray values() As Object) As NpgsqlCommand
        Close_NpgsqlDataRdr()
        Dim cmd As New NpgsqlCommand(strSQL, NpgsqlConn)
        For intI As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("p" & intI, values(intI))
        Next
        Return cmd
    End Function

    ''' <summary>Sets strORCAPatientCode / strORCAPatientCode2 to each number that tbl_ptnum holds, else "".</summary>
    Public Function ORCA_Get_PatientData_Family(ByVal strCode1 As String, ByVal strCode2 As String) As Integer
        strORCAPatientCode = IIf(ORCA_Exists_Ptnum(strCode1), strCode1, "")
        strORCAPatientCode2 = IIf(strCode2.Length > 0 AndAlso ORCA_Exists_Ptnum(strCode2), strCode2, "")
        Return 0
    End Function

    Private Function ORCA_Exists_Ptnum(ByVal strPtnum As String) As Boolean
        Using cmd As NpgsqlCommand = Create_NpgsqlCommand("SELECT COUNT(*) FROM tbl_ptnum WHERE ptnum=@p0", strPtnum)
            Return CLng(cmd.ExecuteScalar()) > 0
        End Using
    End Function

    ''' <summary>The last visit (tbl_syunou_main.sryymd) in era form, of one department when sryka is given; "" when none.</summary>
    Public Function ORCA_GetLastDay_Ptnum2(ByVal strPtnum As String, ByVal strSryka As String) As String
        Dim strSQL As String = "SELECT MAX(sryymd) FROM tbl_syunou_main INNER JOIN tbl_ptnum ON tbl_syunou_main.ptid=tbl_ptnum.ptid WHERE ptnum=@p0"
        If strSryka.Length > 0 Then strSQL = strSQL & " AND sryka=@p1"
        Using cmd As NpgsqlCommand = Create_NpgsqlCommand(strSQL, strPtnum, strSryka)
            Return Convert_ORCADate_Wareki2(Convert.ToString(cmd.ExecuteScalar()))
        End Using
    End Function

    ''' <summary>The unpaid total: billed less paid over the open bills that frmORCAMisyu lists.</summary>
    Public Function ORCA_Get_Misyukin(ByVal strPtnum As String) As Integer
        Using cmd As NpgsqlCommand = Create_NpgsqlCommand("SELECT COALESCE(SUM(skymoney-nyukin_total),0) FROM tbl_syunou_main INNER JOIN tbl_ptnum ON tbl_syunou_main.ptid=tbl_ptnum.ptid" _
                & " WHERE ptnum=@p0 AND skymoney-nyukin_total<>0 AND denpjtikbn<>'3'", strPtnum)
            Return CInt(cmd.ExecuteScalar())
        End Using
    End Function

    ''' <summary>
    ''' The latest day, on or before strDay (yyyy/MM/dd), with a prescription (srykbn 21, 22, 23 and
    ''' a non-zero day_N) in tbl_sryacct_main, as yyyy/MM/dd; "" when none.
    ''' </summary>
    Public Function ORCA_GetZenkaiSyohoDay3(ByVal strPtnum As String, ByVal strSryka As String, ByVal strDay As String) As String
        Dim dtLimit As Date
        Dim dtLast As Date = Date.MinValue
        Dim strSQL As String = "SELECT tbl_sryacct_main.* FROM tbl_sryacct_main INNER JOIN tbl_ptnum ON tbl_sryacct_main.ptid=tbl_ptnum.ptid" _
                & " WHERE ptnum=@p0 AND srykbn IN ('21','22','23') AND sryym<=@p1"

        If Not Date.TryParseExact(strDay, "yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtLimit) Then
            Return ""
        End If
        If strSryka.Length > 0 Then strSQL = strSQL & " AND sryka=@p2"
        Using cmd As NpgsqlCommand = Create_NpgsqlCommand(strSQL, strPtnum, dtLimit.ToString("yyyyMM"), strSryka)
            Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
                Do While rdr.Read()
                    Dim dtMonth As Date = Date.ParseExact(rdr("sryym").ToString.Trim & "01", "yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
                    For intDay As Integer = 1 To Date.DaysInMonth(dtMonth.Year, dtMonth.Month)
                        Dim dtDay As Date = dtMonth.AddDays(intDay - 1)
                        If Val(rdr("day_" & intDay).ToString) <> 0 AndAlso dtDay <= dtLimit AndAlso dtDay > dtLast Then dtLast = dtDay
                    Next
                Loop
            End Using
        End Using
        If dtLast = Date.MinValue Then Return ""
        Return dtLast.ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture)
    End Function

End Module
