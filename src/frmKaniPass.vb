''' <summary>
''' The licence and trial dialog shown before anything else. It leaves intUserComplet at -1 (end),
''' 0 (trial) or 1 (licensed) for frmMain_Load.
''' </summary>
Public Class frmKaniPass

    Private Sub frmKaniPass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intLeft As Integer

        Me.Icon = frmMain.Icon

        ' Closing the dialog in any way other than 試用 or a licence ends the program.
        intUserComplet = -1

        intLeft = Get_FreeDayLeft()
        lbFreeDay.Text = "試用期間の残りは " & intLeft.ToString & " 日です。"
        cmdTrial.Enabled = intLeft > 0
    End Sub

    ''' <summary>
    ''' The days left of intFreeDay, counted from the first start's date in the settings (recorded
    ''' on the first start). The first day leaves intFreeDay days; a date that can't be read, or one
    ''' later than today, leaves none.
    ''' </summary>
    Private Function Get_FreeDayLeft() As Integer
        Dim strFirstDay As String = Get_IniString("Pass", "FirstDay")
        Dim dtFirst As Date

        If strFirstDay.Length = 0 Then
            strFirstDay = Date.Today.ToString("yyyyMMdd")
            Put_IniString("Pass", "FirstDay", strFirstDay)
        End If
        If Not Date.TryParseExact(strFirstDay, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtFirst) _
                OrElse dtFirst > Date.Today Then
            Return 0
        End If
        Return Math.Max(0, intFreeDay - (Date.Today - dtFirst).Days)
    End Function

    Private Sub cmdTrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTrial.Click
        intUserComplet = 0
        Me.Close()
    End Sub

    Private Sub cmdEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEntry.Click
        If LicenceCheck.PassCheck.Check(strProductID1, strProductID2, intPassHoushiki, txtPass.Text) Then
            intUserComplet = 1
            Me.Close()
        Else
            MessageBox.Show("パスワードが正しくありません。", "登録エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub cmdEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnd.Click
        intUserComplet = -1
        Me.Close()
    End Sub

    Private Sub lnkMemberHP_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMemberHP.LinkClicked
        System.Diagnostics.Process.Start(strMemberHP)
    End Sub

End Class
