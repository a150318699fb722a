''' <summary>
''' The ORCA connection settings: address, port, database, login and the patient-number digit
''' count. OK saves them and sets the variables that the Npgsql connection is built from.
''' </summary>
Public Class frmORCASetting2_2

    Private Sub frmORCASetting2_2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = frmMain.Icon

        Get_Sys_ORCA2()
        txtAddress.Text = strORCAIPAddress
        txtPort.Text = strORCAPort
        txtDatabase.Text = strORCADatabase
        txtUser.Text = strORCAUser
        txtPassword.Text = strORCAPassword
        txtKeta.Text = intORCAKanjyaKeta.ToString
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        strORCAIPAddress = txtAddress.Text.Trim
        strORCAPort = txtPort.Text.Trim
        strORCADatabase = txtDatabase.Text.Trim
        strORCAUser = txtUser.Text.Trim
        strORCAPassword = txtPassword.Text
        intORCAKanjyaKeta = Val(txtKeta.Text)
        Put_Sys_ORCA2()
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
