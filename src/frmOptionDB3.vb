''' <summary>
''' The family database settings: SQL Server (server, database file, login) or SQL Server Compact
''' (the .sdf file). OK saves them and sets the variables that the connection is built from.
''' </summary>
Public Class frmOptionDB3

    Private Sub frmOptionDB3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = frmMain.Icon

        Get_Sys_DBType()
        Get_SysADO()
        Get_Sys_Compact()

        rdoSQL.Checked = (intDBType = 1)
        rdoCompact.Checked = (intDBType <> 1)
        txtServer.Text = strDBServer
        txtDBFile.Text = strDBFilename
        txtUser.Text = strDBUser
        txtPassword.Text = strDBPassword
        txtFileCE.Text = strDBFileNameCE
        If txtFileCE.Text.Length = 0 Then
            txtFileCE.Text = Get_AppPath() & "\" & strDefaultFileName
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        intDBType = IIf(rdoSQL.Checked, 1, 0)
        strDBServer = txtServer.Text.Trim
        strDBFilename = txtDBFile.Text.Trim
        strDBUser = txtUser.Text.Trim
        strDBPassword = txtPassword.Text
        strDBFileNameCE = txtFileCE.Text.Trim
        Put_Sys_DB()
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
