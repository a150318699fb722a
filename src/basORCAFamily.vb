''' <summary>
''' Looks up and records family groupings in the 家族 table, where CODE1 holds a member code and CODE2
''' the code of that group's representative. Each operation has one version built on Execute_Query
''' and the shared sqlDataRdr, and a Compact version built on Execute_Query_Compact and
''' SqlCeResultSet that uses the same SQL. The Get functions return one representative code, the Put
''' functions insert one link, and the Set functions load a whole group into strFamily and
''' strFamily2, with intFamilyCodeCount as the fill count. Every Get call resets intFamilyCodeCount
''' to 0, so the count is valid only until the next Get, although the arrays keep their contents.
''' </summary>
Module basORCAFamily

    ''' <summary>
    ''' Number of entries the last Set call filled in strFamily and strFamily2. Each Set sets it to
    ''' 0 before querying, and each Get also sets it to 0.
    ''' </summary>
    Public intFamilyCodeCount As Integer
    ''' <summary>
    ''' CODE1 values of the group last loaded by a Set function, stored at indexes 1 to
    ''' intFamilyCodeCount. Index 0 is left empty, and the bound of 100 gives 101 slots.
    ''' </summary>
    Public strFamily(100) As String
    ''' <summary>
    ''' CODE2 value at the same index as strFamily. A slot stays empty when that row's CODE2 is
    ''' blank after trimming.
    ''' </summary>
    Public strFamily2(100) As String

    Public intNowData As Integer = 0
    Public strNowData As String    'これはとりあえず最終検索データを保持（ファミリーで）
    Public strNowName As String    'これはとりあえず最終検索データを保持（ファミリーで）
    Public strNowID As String    'これはとりあえず最終検索データを保持（ファミリーで）

    ''' <summary>
    ''' Returns the representative code for member strwCode. Quotes are doubled so the code stays
    ''' inside the SQL literal. Each row with a non-blank CODE2 overwrites the result, so when CODE1
    ''' matches several rows, the last one read wins. No rows, or any exception, gives an empty
    ''' string.
    ''' </summary>
    Public Function Get_Family_Data(ByVal strwCode As String) As String

        Dim lngResult As Int32
        Dim strwData As String = ""

        Dim strSQL As String

        Try

            strSQL = "SELECT * FROM 家族 WHERE CODE1='" & Replace(strwCode, "'", "''") & "'"

            ' Mode 1 is used for the SELECTs in this module. The rows are then read from the
            ' shared sqlDataRdr; the return value is not consulted.
            lngResult = Execute_Query(strSQL, 1)

            intFamilyCodeCount = 0

            If (sqlDataRdr IsNot Nothing) AndAlso sqlDataRdr.HasRows Then
                Do While sqlDataRdr.Read()
                    If sqlDataRdr("CODE2").ToString.Trim.Length > 0 Then
                        strwData = sqlDataRdr("CODE2").ToString.Trim
                    End If

                Loop


            Else
                strwData = ""
            End If

        Catch ex As Exception
            strwData = ""
        End Try

        Return strwData

    End Function

    ''' <summary>
    ''' Matches only a row whose CODE1 and CODE2 both equal strwCode, which is a representative's
    ''' self-link. With rows (A,A) and (B,A), passing A returns A, while passing B, an unknown code,
    ''' or hitting an exception returns an empty string.
    ''' </summary>
    Public Function Get_Family_Data_Daihyo(ByVal strwCode As String) As String

        Dim lngResult As Int32
        Dim strwData As String = ""

        Dim strSQL As String

        Try

            strSQL = "SELECT * FROM 家族 WHERE CODE1='" & Replace(strwCode, "'", "''") & "' AND CODE2='" & Replace(strwCode, "'", "''") & "'"

            lngResult = Execute_Query(strSQL, 1)

            intFamilyCodeCount = 0

            If (sqlDataRdr IsNot Nothing) AndAlso sqlDataRdr.HasRows Then
                Do While sqlDataRdr.Read()
                    If sqlDataRdr("CODE2").ToString.Trim.Length > 0 Then
                        strwData = sqlDataRdr("CODE2").ToString.Trim
                    End If

                Loop


            Else
                strwData = ""
            End If

        Catch ex As Exception
            strwData = ""
        End Try

        Return strwData

    End Function

    ''' <summary>
    ''' Same lookup as Get_Family_Data, run against SQL Server Compact through
    ''' Execute_Query_Compact and SqlCeResultSet.
    ''' </summary>
    Public Function Get_Family_Data_Compact(ByVal strwCode As String) As String

        Dim lngResult As Int32
        Dim strwData As String = ""

        Dim strSQL As String

        Try

            strSQL = "SELECT * FROM 家族 WHERE CODE1='" & Replace(strwCode, "'", "''") & "'"

            lngResult = Execute_Query_Compact(strSQL, 1)

            intFamilyCodeCount = 0

            If (SqlCeResultSet IsNot Nothing) AndAlso SqlCeResultSet.HasRows Then
                Do While SqlCeResultSet.Read()
                    If SqlCeResultSet("CODE2").ToString.Trim.Length > 0 Then
                        strwData = SqlCeResultSet("CODE2").ToString.Trim
                    End If

                Loop


            Else
                strwData = ""
            End If

        Catch ex As Exception
            strwData = ""
        End Try

        Return strwData

    End Function

    ''' <summary>
    ''' Compact counterpart of Get_Family_Data_Daihyo, with the same self-link match and the same
    ''' empty-string fallbacks.
    ''' </summary>
    Public Function Get_Family_Data_Compact_Daihyo(ByVal strwCode As String) As String

        Dim lngResult As Int32
        Dim strwData As String = ""

        Dim strSQL As String

        Try

            strSQL = "SELECT * FROM 家族 WHERE CODE1='" & Replace(strwCode, "'", "''") & "' AND CODE2='" & Replace(strwCode, "'", "''") & "'"

            lngResult = Execute_Query_Compact(strSQL, 1)

            intFamilyCodeCount = 0

            If (SqlCeResultSet IsNot Nothing) AndAlso SqlCeResultSet.HasRows Then
                Do While SqlCeResultSet.Read()
                    If SqlCeResultSet("CODE2").ToString.Trim.Length > 0 Then
                        strwData = SqlCeResultSet("CODE2").ToString.Trim
                    End If

                Loop


            Else
                strwData = ""
            End If

        Catch ex As Exception
            strwData = ""
        End Try

        Return strwData

    End Function

    Public Function Get_Sys() As Integer
        Return 0
    End Function

    ''' <summary>
    ''' Inserts one link, with the member code in Code1 and the representative code in Code2.
    ''' Returns 0 when no exception is raised. On an exception, the message is shown to the user and
    ''' -1 is returned.
    ''' </summary>
    Public Function Put_Family_Data(ByVal strWCode1 As String, ByVal strWCode2 As String) As Int32

        Dim lngResult As Int32

        Dim strSQL1 As String
        Dim strSQL2 As String

        Try

            strSQL1 = "INSERT INTO 家族( Code1,Code2)"
            strSQL2 = " Values ('" & Replace(strWCode1, "'", "''") & "','" & Replace(strWCode2, "'", "''") & "')"

            ' Mode 0 is the mode used for the statements here that return no rows.
            lngResult = Execute_Query(strSQL1 + strSQL2, 0)

            Put_Family_Data = 0

        Catch ex As Exception
            MessageBox.Show("家族登録でエラーが発生：" & ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Put_Family_Data = -1
        End Try

    End Function

    ''' <summary>
    ''' Compact counterpart of Put_Family_Data, with the same return values and the same error
    ''' message.
    ''' </summary>
    Public Function Put_Family_Data_Compact(ByVal strWCode1 As String, ByVal strWCode2 As String) As Int32

        Dim lngResult As Int32

        Dim strSQL1 As String
        Dim strSQL2 As String

        Try

            strSQL1 = "INSERT INTO 家族( Code1,Code2)"
            strSQL2 = " Values ('" & Replace(strWCode1, "'", "''") & "','" & Replace(strWCode2, "'", "''") & "')"

            lngResult = Execute_Query_Compact(strSQL1 + strSQL2, 0)

            Put_Family_Data_Compact = 0

        Catch ex As Exception
            MessageBox.Show("家族登録でエラーが発生：" & ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Put_Family_Data_Compact = -1
        End Try

    End Function


    Public Function Put_Sys() As Integer
        Return 0
    End Function

    ''' <summary>
    ''' Loads every row whose Code2 equals the representative strWCode2, so the whole group is listed,
    ''' the representative's own row included, and returns the count, or 0 on no rows or an exception.
    ''' </summary>
    Public Function Set_Family_Data(ByVal strWCode As String, ByVal strWCode2 As String) As Int32

        Dim lngResult As Int32
        Dim lngRecordNo As Int32 = 0
        Dim lngCount As Int32

        Dim strSQL As String

        Try

            ' All 101 slots are blanked first, so entries from a larger earlier group do not
            ' linger past the new count.
            For lngCount = 0 To 100
                strFamily(lngCount) = ""
                strFamily2(lngCount) = ""
            Next
            intFamilyCodeCount = 0

            strSQL = "SELECT * FROM 家族 WHERE CODE2='" & Replace(strWCode2, "'", "''") & "'"

            lngResult = Execute_Query(strSQL, 1)

            ' Filling starts at index 1 because the counter is incremented before each store.
            ' Three rows land in slots 1 to 3, and 3 is returned.
            lngCount = 0
            If (sqlDataRdr IsNot Nothing) AndAlso sqlDataRdr.HasRows Then
                Do While sqlDataRdr.Read()
                    lngCount = lngCount + 1
                    ' The 101st row would give index 101, past the bound of 100, and throw. The
                    ' Catch then returns 0 with intFamilyCodeCount still 0, even though slots 1 to
                    ' 100 are already filled.
                    strFamily(lngCount) = sqlDataRdr("CODE1").ToString.Trim
                    If sqlDataRdr("CODE2").ToString.Trim.Length > 0 Then
                        strFamily2(lngCount) = sqlDataRdr("CODE2").ToString.Trim
                    End If
                Loop

                lngRecordNo = lngCount
                ' The count is set only after every row has been read, so a failure mid-read
                ' leaves it at 0.
                intFamilyCodeCount = lngCount

            Else
                lngRecordNo = 0
            End If

        Catch ex As Exception
            lngRecordNo = 0
        End Try

        Return lngRecordNo

    End Function

    ''' <summary>
    ''' Same as Set_Family_Data, run against SQL Server Compact through Execute_Query_Compact and
    ''' SqlCeResultSet.
    ''' </summary>
    Public Function Set_Family_Data_Compact(ByVal strWCode As String, ByVal strWCode2 As String) As Int32

        Dim lngResult As Int32
        Dim lngRecordNo As Int32 = 0
        Dim lngCount As Int32

        Dim strSQL As String

        Try

            For lngCount = 0 To 100
                strFamily(lngCount) = ""
                strFamily2(lngCount) = ""
            Next
            intFamilyCodeCount = 0

            strSQL = "SELECT * FROM 家族 WHERE CODE2='" & Replace(strWCode2, "'", "''") & "'"

            lngResult = Execute_Query_Compact(strSQL, 1)

            lngCount = 0
            If (SqlCeResultSet IsNot Nothing) AndAlso SqlCeResultSet.HasRows Then
                ' Uses the same 1-based filling and the same 100-row limit as Set_Family_Data.
                Do While SqlCeResultSet.Read()
                    lngCount = lngCount + 1
                    strFamily(lngCount) = SqlCeResultSet("CODE1").ToString.Trim
                    If SqlCeResultSet("CODE2").ToString.Trim.Length > 0 Then
                        strFamily2(lngCount) = SqlCeResultSet("CODE2").ToString.Trim
                    End If
                Loop

                lngRecordNo = lngCount
                intFamilyCodeCount = lngCount

            Else
                lngRecordNo = 0
            End If

        Catch ex As Exception
            lngRecordNo = 0
        End Try

        Return lngRecordNo

    End Function

End Module
