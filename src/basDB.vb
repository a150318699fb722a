Imports System.Data.SqlClient

''' <summary>
''' The family database: SQL Server (intDBType = 1) through SqlClient, or SQL Server Compact.
''' Each Execute_ function returns 0 on success and -1 on failure; mode 1 runs a query and leaves
''' its reader open for the caller, mode 0 runs a statement.
''' </summary>
Module basDB

    ''' <summary>
    ''' Read by DB_Open_SQL when it opens SqlConn, so it has to be filled, for instance from
    ''' Create_Connection, before that call.
    ''' </summary>
    Public strConnectionString As String = ""
    Public strConnectionStringCE As String = ""

    Public SqlConn As SqlConnection
    Public sqlDataRdr As SqlDataReader
    Public SqlCeConn As SqlServerCe.SqlCeConnection
    Public SqlCeResultSet As SqlServerCe.SqlCeResultSet

    ''' <summary>
    ''' Built from the strDB* variables, so Get_SysADO or the settings form must have set them
    ''' first; the builder quotes each value, so a password holding ';' stays one value.
    ''' </summary>
    Public Function Create_Connection() As String
        Dim builder As New SqlConnectionStringBuilder
        builder.DataSource = strDBServer
        builder.AttachDBFilename = strDBFilename
        builder.UserID = strDBUser
        builder.Password = strDBPassword
        Return builder.ConnectionString
    End Function

    Public Function Create_Connection_Compact() As String
        Return "Data Source=" & strDBFileNameCE
    End Function

    ''' <summary>
    ''' Returns 0, or shows the error text and returns -1 when the open fails; SqlConn then holds a
    ''' connection that never opened.
    ''' </summary>
    Public Function DB_Open_SQL() As Integer
        Try
            SqlConn = New SqlConnection(strConnectionString)
            SqlConn.Open()
            Return 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "データベース接続エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End Try
    End Function

    Public Function DB_Open_Compact() As Integer
        Try
            SqlCeConn = New SqlServerCe.SqlCeConnection(strConnectionStringCE)
            SqlCeConn.Open()
            Return 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "データベース接続エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' The reader left by the previous mode-1 call is closed first, so a caller must finish reading
    ''' sqlDataRdr before the next call; after a failure, or in mode 0, sqlDataRdr is Nothing.
    ''' </summary>
    Public Function Execute_Query(ByVal strSQL As String, ByVal intMode As Integer) As Integer
        Try
            If sqlDataRdr IsNot Nothing Then sqlDataRdr.Close()
            sqlDataRdr = Nothing
            Dim cmd As New SqlCommand(strSQL, SqlConn)
            If intMode = 1 Then
                sqlDataRdr = cmd.ExecuteReader()
            Else
                cmd.ExecuteNonQuery()
            End If
            Return 0
        Catch ex As Exception
            sqlDataRdr = Nothing
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Same steps as Execute_Query on the Compact connection: the earlier SqlCeResultSet is closed
    ''' first, mode 1 leaves the new one in SqlCeResultSet, and it is Nothing after a failure or in
    ''' mode 0.
    ''' </summary>
    Public Function Execute_Query_Compact(ByVal strSQL As String, ByVal intMode As Integer) As Integer
        Try
            If SqlCeResultSet IsNot Nothing Then SqlCeResultSet.Close()
            SqlCeResultSet = Nothing
            Dim cmd As New SqlServerCe.SqlCeCommand(strSQL, SqlCeConn)
            If intMode = 1 Then
                SqlCeResultSet = cmd.ExecuteResultSet(SqlServerCe.ResultSetOptions.Scrollable)
            Else
                cmd.ExecuteNonQuery()
            End If
            Return 0
        Catch ex As Exception
            SqlCeResultSet = Nothing
            Return -1
        End Try
    End Function

End Module
