<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKaniPass
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbFreeDay = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPass = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lnkMemberHP = New System.Windows.Forms.LinkLabel
        Me.cmdEntry = New System.Windows.Forms.Button
        Me.cmdTrial = New System.Windows.Forms.Button
        Me.cmdEnd = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lbFreeDay
        '
        Me.lbFreeDay.Location = New System.Drawing.Point(20, 20)
        Me.lbFreeDay.Name = "lbFreeDay"
        Me.lbFreeDay.Size = New System.Drawing.Size(400, 22)
        Me.lbFreeDay.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "パスワード"
        '
        'txtPass
        '
        Me.txtPass.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtPass.Location = New System.Drawing.Point(110, 59)
        Me.txtPass.Name = "txtPass"
        Me.txtPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPass.Size = New System.Drawing.Size(200, 22)
        Me.txtPass.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "パスワードのお申し込みは"
        '
        'lnkMemberHP
        '
        Me.lnkMemberHP.AutoSize = True
        Me.lnkMemberHP.Location = New System.Drawing.Point(210, 100)
        Me.lnkMemberHP.Name = "lnkMemberHP"
        Me.lnkMemberHP.TabIndex = 4
        Me.lnkMemberHP.TabStop = True
        Me.lnkMemberHP.Text = "こちら"
        '
        'cmdEntry
        '
        Me.cmdEntry.Location = New System.Drawing.Point(320, 52)
        Me.cmdEntry.Name = "cmdEntry"
        Me.cmdEntry.Size = New System.Drawing.Size(100, 36)
        Me.cmdEntry.TabIndex = 5
        Me.cmdEntry.Text = "登録(&E)"
        Me.cmdEntry.UseVisualStyleBackColor = True
        '
        'cmdTrial
        '
        Me.cmdTrial.Location = New System.Drawing.Point(214, 140)
        Me.cmdTrial.Name = "cmdTrial"
        Me.cmdTrial.Size = New System.Drawing.Size(100, 36)
        Me.cmdTrial.TabIndex = 6
        Me.cmdTrial.Text = "試用(&T)"
        Me.cmdTrial.UseVisualStyleBackColor = True
        '
        'cmdEnd
        '
        Me.cmdEnd.Location = New System.Drawing.Point(320, 140)
        Me.cmdEnd.Name = "cmdEnd"
        Me.cmdEnd.Size = New System.Drawing.Size(100, 36)
        Me.cmdEnd.TabIndex = 7
        Me.cmdEnd.Text = "終了(&X)"
        Me.cmdEnd.UseVisualStyleBackColor = True
        '
        'frmKaniPass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(440, 192)
        Me.Controls.Add(Me.lbFreeDay)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPass)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lnkMemberHP)
        Me.Controls.Add(Me.cmdEntry)
        Me.Controls.Add(Me.cmdTrial)
        Me.Controls.Add(Me.cmdEnd)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKaniPass"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ORCA Family管理 ライセンス登録"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbFreeDay As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPass As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lnkMemberHP As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdEntry As System.Windows.Forms.Button
    Friend WithEvents cmdTrial As System.Windows.Forms.Button
    Friend WithEvents cmdEnd As System.Windows.Forms.Button
End Class
