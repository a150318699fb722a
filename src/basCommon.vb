Imports System.IO
Imports System.Text

''' <summary>
''' Settings, program paths and small utilities shared by every screen. The settings are kept in
''' the ini file beside the program, named after it (ORCAFamily.ini).
''' </summary>
Module basCommon

    Public intDBType As Integer '1 = SQL Server, それ以外 = SQL Server Compact
    Public strDBServer As String = ""
    Public strDBFilename As String = ""
    Public strDBUser As String = ""
    Public strDBPassword As String = ""
    Public strDBFileNameCE As String = ""
    Public strDefaultFileName As String = ""

    Public strORCAIPAddress As String = ""
    Public strORCAPort As String = ""
    Public strORCADatabase As String = ""
    Public strORCAUser As String = ""
    Public strORCAPassword As String = ""
    Public intORCAKanjyaKeta As Integer '患者番号の桁数

    Public strStartUpCommand As String = ""
    Public strNowORCAkanjyaCode As String = ""

    Public intUserComplet As Integer '-1 = 終了, 0 = 試用, 1 = 登録済
    Public intDedbugMode As Integer
    Public intFreeDay As Integer
    Public strProductID1 As String = ""
    Public strProductID2 As String = ""
    Public intPassHoushiki As Integer
    Public strMemberHP As String = ""

    Private ReadOnly encShiftJIS As Encoding = Encoding.GetEncoding("shift_jis")

    Public Function Get_AppPath() As String
        Return Application.StartupPath.TrimEnd("\"c, "/"c)
    End Function

    Public Function Get_CommandLine() As String
        Return Command().Trim
    End Function

    Private Function Get_IniFileName() As String
        Return Get_AppPath() & "\" & Path.GetFileNameWithoutExtension(GetType(basCommon).Assembly.Location) & ".ini"
    End Function

    ''' <summary>
    ''' The settings file's lines, with the index of the key's line in [section] (-1 when missing) and
    ''' the index after the section's last line (-1 when the section is missing).
    ''' </summary>
    Private Function Find_IniKey(ByVal strSection As String, ByVal strKey As String, ByRef intKeyLine As Integer, ByRef intSectionEnd As Integer) As List(Of String)
        Dim lines As New List(Of String)
        Dim blnInSection As Boolean = False

        intKeyLine = -1
        intSectionEnd = -1
        If File.Exists(Get_IniFileName()) Then lines.AddRange(File.ReadAllLines(Get_IniFileName(), encShiftJIS))
        For intI As Integer = 0 To lines.Count - 1
            Dim strLine As String = lines(intI).Trim
            If strLine.StartsWith("[") AndAlso strLine.EndsWith("]") Then
                blnInSection = String.Equals(strLine.Substring(1, strLine.Length - 2), strSection, StringComparison.OrdinalIgnoreCase)
                If blnInSection Then intSectionEnd = intI + 1
            ElseIf blnInSection AndAlso strLine.Length > 0 Then
                intSectionEnd = intI + 1
                If intKeyLine < 0 AndAlso strLine.IndexOf("=") > 0 AndAlso String.Equals(strLine.Substring(0, strLine.IndexOf("=")).Trim, strKey, StringComparison.OrdinalIgnoreCase) Then
                    intKeyLine = intI
                End If
            End If
        Next
        Return lines
    End Function

    ''' <summary>The value of key in [section] of the settings file, or "" when it is missing.</summary>
    Public Function Get_IniString(ByVal strSection As String, ByVal strKey As String) As String
        Dim intKeyLine, intSectionEnd As Integer
        Dim lines As List(Of String) = Find_IniKey(strSection, strKey, intKeyLine, intSectionEnd)

        If intKeyLine < 0 Then Return ""
        Return lines(intKeyLine).Substring(lines(intKeyLine).IndexOf("=") + 1).Trim
    End Function

    ''' <summary>Writes key=value into [section] of the settings file, adding either when missing.</summary>
    Public Sub Put_IniString(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        Dim intKeyLine, intSectionEnd As Integer
        Dim lines As List(Of String) = Find_IniKey(strSection, strKey, intKeyLine, intSectionEnd)

        If intKeyLine >= 0 Then
            lines(intKeyLine) = strKey & "=" & strValue
        ElseIf intSectionEnd >= 0 Then
            lines.Insert(intSectionEnd, strKey & "=" & strValue)
        Else
            lines.Add("[" & strSection & "]")
            lines.Add(strKey & "=" & strValue)
        End If
        File.WriteAllLines(Get_IniFileName(), lines, encShiftJIS)
    End Sub

    Public Function Get_Sys_DBType() As Integer
        intDBType = Val(Get_IniString("DB", "Type"))
        Return 0
    End Function

    Public Function Get_SysADO() As Integer
        strDBServer = Get_IniString("DB", "Server")
        strDBFilename = Get_IniString("DB", "File")
        strDBUser = Get_IniString("DB", "User")
        strDBPassword = Get_IniString("DB", "Password")
        Return 0
    End Function

    Public Function Get_Sys_Compact() As Integer
        strDBFileNameCE = Get_IniString("DB", "FileCE")
        Return 0
    End Function

    ''' <summary>Saves the family database settings held in the variables.</summary>
    Public Function Put_Sys_DB() As Integer
        Put_IniString("DB", "Type", intDBType.ToString)
        Put_IniString("DB", "Server", strDBServer)
        Put_IniString("DB", "File", strDBFilename)
        Put_IniString("DB", "User", strDBUser)
        Put_IniString("DB", "Password", strDBPassword)
        Put_IniString("DB", "FileCE", strDBFileNameCE)
        Return 0
    End Function

    Public Function Get_Sys_ORCA2() As Integer
        strORCAIPAddress = Get_IniString("ORCA", "Address")
        strORCAPort = Get_IniString("ORCA", "Port")
        strORCADatabase = Get_IniString("ORCA", "Database")
        strORCAUser = Get_IniString("ORCA", "User")
        strORCAPassword = Get_IniString("ORCA", "Password")
        intORCAKanjyaKeta = Val(Get_IniString("ORCA", "PatientDigits"))
        Return 0
    End Function

    ''' <summary>Saves the ORCA connection settings held in the variables.</summary>
    Public Function Put_Sys_ORCA2() As Integer
        Put_IniString("ORCA", "Address", strORCAIPAddress)
        Put_IniString("ORCA", "Port", strORCAPort)
        Put_IniString("ORCA", "Database", strORCADatabase)
        Put_IniString("ORCA", "User", strORCAUser)
        Put_IniString("ORCA", "Password", strORCAPassword)
        Put_IniString("ORCA", "PatientDigits", intORCAKanjyaKeta.ToString)
        Return 0
    End Function

    ''' <summary>
    ''' "yyyyMMdd" as era letter, two-digit era year, month and day: 20230205 gives R05.02.05.
    ''' Empty or malformed text, or a day before Meiji, gives "".
    ''' </summary>
    Public Function Convert_ORCADate_Wareki2(ByVal strDate As String) As String
        Dim dtDate As Date
        Dim eraStart() As Date = {#5/1/2019#, #1/8/1989#, #12/25/1926#, #7/30/1912#, #9/8/1868#}
        Dim eraLetter() As String = {"R", "H", "S", "T", "M"}

        If Not Date.TryParseExact(strDate.Trim, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtDate) Then
            Return ""
        End If
        For intI As Integer = 0 To eraStart.Length - 1
            If dtDate >= eraStart(intI) Then
                Return eraLetter(intI) & (dtDate.Year - eraStart(intI).Year + 1).ToString("00") & dtDate.ToString(".MM.dd")
            End If
        Next
        Return ""
    End Function

    ''' <summary>Typed text as an ORCA patient number: digits are padded with zeros to the digit count.</summary>
    Public Function Create_OrcaKanjyaCode(ByVal strCode As String) As String
        strCode = strCode.Trim
        If strCode.Length > 0 AndAlso strCode.All(AddressOf Char.IsDigit) Then
            Return strCode.PadLeft(intORCAKanjyaKeta, "0"c)
        End If
        Return strCode
    End Function

    ''' <summary>The path chosen in a save dialog, or "" when it is cancelled.</summary>
    Public Function Save_FileName(ByVal strFileName As String, ByVal strFolder As String, ByVal strFilter As String, ByVal strTitle As String) As String
        Using dlg As New SaveFileDialog
            dlg.FileName = strFileName
            dlg.InitialDirectory = strFolder
            dlg.Filter = strFilter
            dlg.Title = strTitle
            If dlg.ShowDialog() = DialogResult.OK Then Return dlg.FileName
        End Using
        Return ""
    End Function

    ''' <summary>The grid as a Shift_JIS CSV file: the headers, then the rows, every value quoted.</summary>
    Public Function DGV2CSV(ByVal dgv As DataGridView, ByVal strPath As String) As Integer
        Try
            Using writer As New StreamWriter(strPath, False, encShiftJIS)
                writer.WriteLine(String.Join(",", dgv.Columns.Cast(Of DataGridViewColumn).Select(Function(c) Quote_CSV(c.HeaderText))))
                For Each row As DataGridViewRow In dgv.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow)
                    writer.WriteLine(String.Join(",", row.Cells.Cast(Of DataGridViewCell).Select(Function(c) Quote_CSV(Convert.ToString(c.Value)))))
                Next
            End Using
            Return 0
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Private Function Quote_CSV(ByVal strValue As String) As String
        Return """" & strValue.Replace("""", """""") & """"
    End Function

    ''' <summary>
    ''' Appends "date time,data,data2" to folder\file. The file name holds only the day of the
    ''' month, so a file last written in an earlier month is started anew.
    ''' </summary>
    Public Sub Put_LogData_MonthInDay(ByVal strFolder As String, ByVal strFile As String, ByVal strData As String, ByVal strData2 As String)
        Dim strPath As String = strFolder & "\" & strFile

        Directory.CreateDirectory(strFolder)
        If File.Exists(strPath) AndAlso File.GetLastWriteTime(strPath).ToString("yyyyMM") <> Date.Now.ToString("yyyyMM") Then
            File.Delete(strPath)
        End If
        File.AppendAllText(strPath, Date.Now.ToString("yyyy/MM/dd HH:mm:ss") & "," & strData & "," & strData2 & vbCrLf, encShiftJIS)
    End Sub

End Module
