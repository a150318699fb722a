''' <summary>
''' Hands both strings to Put_LogData_MonthInDay for a file DD.csv in the log folder under the app
''' path, where DD is today's day of month (the 7th gives 07.csv), unless the first string is empty;
''' always returns 0.
''' </summary>
Module basLogWrite
    Public intDBSelect As Integer
    Public Function Write_LogData(ByVal strWData As String, ByVal strWData2 As String) As Integer
        Dim strLogpath As String
        Dim strFileName As String
        Write_LogData = 0
        strLogpath = Get_AppPath() & "\log"
        strFileName = Date.Today.Day.ToString("00")
        If strWData.Length > 0 Then
            Put_LogData_MonthInDay(strLogpath, strFileName & ".csv", strWData, strWData2)
        End If
    End Function
End Module
