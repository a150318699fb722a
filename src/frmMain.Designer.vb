<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileEnd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTool = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolORCA = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolDB = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolOption = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCreate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCreateTel = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCreateHoken = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpManual = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdSearchName2 = New System.Windows.Forms.Button
        Me.chkDaihyo = New System.Windows.Forms.CheckBox
        Me.txtSCode2 = New GarrolioTextBoxEx.GarrolioTextBoxEx
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdSearchName = New System.Windows.Forms.Button
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.txtSCode = New GarrolioTextBoxEx.GarrolioTextBoxEx
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmdMisyuAll = New System.Windows.Forms.Button
        Me.lbMisyu = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lbSex = New System.Windows.Forms.Label
        Me.lbKana = New System.Windows.Forms.Label
        Me.lbName = New System.Windows.Forms.Label
        Me.lbCode = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lbTel = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lbAddress2 = New System.Windows.Forms.Label
        Me.lbAddress1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lbZip = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmdEnd = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.dgvData = New System.Windows.Forms.DataGridView
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdByomeiDrug = New System.Windows.Forms.Button
        Me.cmdMisyu = New System.Windows.Forms.Button
        Me.MenuStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuTool, Me.mnuCreate, Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(8, 3, 0, 3)
        Me.MenuStrip1.Size = New System.Drawing.Size(844, 28)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileEnd})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(85, 22)
        Me.mnuFile.Text = "ファイル(&F)"
        '
        'mnuFileEnd
        '
        Me.mnuFileEnd.Name = "mnuFileEnd"
        Me.mnuFileEnd.Size = New System.Drawing.Size(118, 22)
        Me.mnuFileEnd.Text = "終了(&X)"
        '
        'mnuTool
        '
        Me.mnuTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolORCA, Me.ToolStripMenuItem1, Me.mnuToolDB, Me.ToolStripMenuItem3, Me.mnuToolOption})
        Me.mnuTool.Name = "mnuTool"
        Me.mnuTool.Size = New System.Drawing.Size(74, 22)
        Me.mnuTool.Text = "ツール(&T)"
        '
        'mnuToolORCA
        '
        Me.mnuToolORCA.Name = "mnuToolORCA"
        Me.mnuToolORCA.Size = New System.Drawing.Size(191, 22)
        Me.mnuToolORCA.Text = "ORCA設定(&S)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(188, 6)
        '
        'mnuToolDB
        '
        Me.mnuToolDB.Name = "mnuToolDB"
        Me.mnuToolDB.Size = New System.Drawing.Size(191, 22)
        Me.mnuToolDB.Text = "データベース設定(&D)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(188, 6)
        Me.ToolStripMenuItem3.Visible = False
        '
        'mnuToolOption
        '
        Me.mnuToolOption.Name = "mnuToolOption"
        Me.mnuToolOption.Size = New System.Drawing.Size(191, 22)
        Me.mnuToolOption.Text = "オプション(&S)"
        Me.mnuToolOption.Visible = False
        '
        'mnuCreate
        '
        Me.mnuCreate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCreateTel, Me.ToolStripMenuItem4, Me.mnuCreateHoken})
        Me.mnuCreate.Name = "mnuCreate"
        Me.mnuCreate.Size = New System.Drawing.Size(86, 22)
        Me.mnuCreate.Text = "自動作成(&C)"
        '
        'mnuCreateTel
        '
        Me.mnuCreateTel.Name = "mnuCreateTel"
        Me.mnuCreateTel.Size = New System.Drawing.Size(190, 22)
        Me.mnuCreateTel.Text = "自宅電話番号一致(&T)"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(187, 6)
        '
        'mnuCreateHoken
        '
        Me.mnuCreateHoken.Name = "mnuCreateHoken"
        Me.mnuCreateHoken.Size = New System.Drawing.Size(190, 22)
        Me.mnuCreateHoken.Text = "保険情報一致(&H)"
        Me.mnuCreateHoken.Visible = False
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpManual, Me.ToolStripMenuItem2, Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(75, 22)
        Me.mnuHelp.Text = "ヘルプ(&H)"
        '
        'mnuHelpManual
        '
        Me.mnuHelpManual.Name = "mnuHelpManual"
        Me.mnuHelpManual.Size = New System.Drawing.Size(216, 22)
        Me.mnuHelpManual.Text = "オンラインマニュアル(&M)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(213, 6)
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(216, 22)
        Me.mnuHelpAbout.Text = "バージョン情報(&A)"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 113.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 28)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 64.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 139.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 9.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(844, 555)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdSearchName2)
        Me.GroupBox1.Controls.Add(Me.chkDaihyo)
        Me.GroupBox1.Controls.Add(Me.txtSCode2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmdSearchName)
        Me.GroupBox1.Controls.Add(Me.cmdSearch)
        Me.GroupBox1.Controls.Add(Me.txtSCode)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(725, 58)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索"
        '
        'cmdSearchName2
        '
        Me.cmdSearchName2.Location = New System.Drawing.Point(615, 17)
        Me.cmdSearchName2.Name = "cmdSearchName2"
        Me.cmdSearchName2.Size = New System.Drawing.Size(100, 33)
        Me.cmdSearchName2.TabIndex = 7
        Me.cmdSearchName2.Text = "代表氏名(&D)"
        Me.cmdSearchName2.UseVisualStyleBackColor = True
        '
        'chkDaihyo
        '
        Me.chkDaihyo.AutoSize = True
        Me.chkDaihyo.Location = New System.Drawing.Point(195, 33)
        Me.chkDaihyo.Name = "chkDaihyo"
        Me.chkDaihyo.Size = New System.Drawing.Size(68, 19)
        Me.chkDaihyo.TabIndex = 5
        Me.chkDaihyo.Text = "代表へ"
        Me.chkDaihyo.UseVisualStyleBackColor = True
        Me.chkDaihyo.Visible = False
        '
        'txtSCode2
        '
        Me.txtSCode2.BackColor = System.Drawing.Color.White
        Me.txtSCode2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtSCode2.Location = New System.Drawing.Point(294, 23)
        Me.txtSCode2.Name = "txtSCode2"
        Me.txtSCode2.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtSCode2.OutBackColor = System.Drawing.Color.White
        Me.txtSCode2.Size = New System.Drawing.Size(98, 22)
        Me.txtSCode2.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(192, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "代表患者番号"
        '
        'cmdSearchName
        '
        Me.cmdSearchName.Location = New System.Drawing.Point(509, 17)
        Me.cmdSearchName.Name = "cmdSearchName"
        Me.cmdSearchName.Size = New System.Drawing.Size(100, 33)
        Me.cmdSearchName.TabIndex = 6
        Me.cmdSearchName.Text = "氏名検索(&N)"
        Me.cmdSearchName.UseVisualStyleBackColor = True
        '
        'cmdSearch
        '
        Me.cmdSearch.Location = New System.Drawing.Point(407, 17)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(84, 33)
        Me.cmdSearch.TabIndex = 4
        Me.cmdSearch.Text = "検索(&S)"
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'txtSCode
        '
        Me.txtSCode.BackColor = System.Drawing.Color.White
        Me.txtSCode.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtSCode.Location = New System.Drawing.Point(77, 23)
        Me.txtSCode.Name = "txtSCode"
        Me.txtSCode.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtSCode.OutBackColor = System.Drawing.Color.White
        Me.txtSCode.Size = New System.Drawing.Size(98, 22)
        Me.txtSCode.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "患者番号"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdMisyuAll)
        Me.GroupBox2.Controls.Add(Me.lbMisyu)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.lbSex)
        Me.GroupBox2.Controls.Add(Me.lbKana)
        Me.GroupBox2.Controls.Add(Me.lbName)
        Me.GroupBox2.Controls.Add(Me.lbCode)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.lbTel)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.lbAddress2)
        Me.GroupBox2.Controls.Add(Me.lbAddress1)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.lbZip)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 67)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(725, 133)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Family情報(代表)"
        '
        'cmdMisyuAll
        '
        Me.cmdMisyuAll.Location = New System.Drawing.Point(251, 90)
        Me.cmdMisyuAll.Name = "cmdMisyuAll"
        Me.cmdMisyuAll.Size = New System.Drawing.Size(114, 39)
        Me.cmdMisyuAll.TabIndex = 16
        Me.cmdMisyuAll.Text = "全未収詳細(&A)"
        Me.cmdMisyuAll.UseVisualStyleBackColor = True
        '
        'lbMisyu
        '
        Me.lbMisyu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbMisyu.Location = New System.Drawing.Point(104, 101)
        Me.lbMisyu.Name = "lbMisyu"
        Me.lbMisyu.Size = New System.Drawing.Size(141, 24)
        Me.lbMisyu.TabIndex = 14
        Me.lbMisyu.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(18, 101)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, 24)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "未収金計"
        '
        'lbSex
        '
        Me.lbSex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbSex.Location = New System.Drawing.Point(645, 18)
        Me.lbSex.Name = "lbSex"
        Me.lbSex.Size = New System.Drawing.Size(68, 24)
        Me.lbSex.TabIndex = 12
        '
        'lbKana
        '
        Me.lbKana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbKana.Location = New System.Drawing.Point(431, 18)
        Me.lbKana.Name = "lbKana"
        Me.lbKana.Size = New System.Drawing.Size(215, 24)
        Me.lbKana.TabIndex = 11
        '
        'lbName
        '
        Me.lbName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbName.Location = New System.Drawing.Point(219, 18)
        Me.lbName.Name = "lbName"
        Me.lbName.Size = New System.Drawing.Size(215, 24)
        Me.lbName.TabIndex = 10
        '
        'lbCode
        '
        Me.lbCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbCode.Location = New System.Drawing.Point(104, 18)
        Me.lbCode.Name = "lbCode"
        Me.lbCode.Size = New System.Drawing.Size(119, 24)
        Me.lbCode.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Location = New System.Drawing.Point(18, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 24)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "代表患者"
        '
        'lbTel
        '
        Me.lbTel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbTel.Location = New System.Drawing.Point(469, 42)
        Me.lbTel.Name = "lbTel"
        Me.lbTel.Size = New System.Drawing.Size(244, 24)
        Me.lbTel.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Location = New System.Drawing.Point(371, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(101, 24)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "電話番号"
        '
        'lbAddress2
        '
        Me.lbAddress2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbAddress2.Location = New System.Drawing.Point(371, 66)
        Me.lbAddress2.Name = "lbAddress2"
        Me.lbAddress2.Size = New System.Drawing.Size(342, 24)
        Me.lbAddress2.TabIndex = 5
        '
        'lbAddress1
        '
        Me.lbAddress1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbAddress1.Location = New System.Drawing.Point(104, 66)
        Me.lbAddress1.Name = "lbAddress1"
        Me.lbAddress1.Size = New System.Drawing.Size(270, 24)
        Me.lbAddress1.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(18, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 24)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "住所"
        '
        'lbZip
        '
        Me.lbZip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbZip.Location = New System.Drawing.Point(104, 42)
        Me.lbZip.Name = "lbZip"
        Me.lbZip.Size = New System.Drawing.Size(270, 24)
        Me.lbZip.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(18, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 24)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "郵便番号"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdEnd)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(734, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(107, 58)
        Me.Panel1.TabIndex = 2
        '
        'cmdEnd
        '
        Me.cmdEnd.Location = New System.Drawing.Point(3, 7)
        Me.cmdEnd.Name = "cmdEnd"
        Me.cmdEnd.Size = New System.Drawing.Size(98, 38)
        Me.cmdEnd.TabIndex = 0
        Me.cmdEnd.Text = "終了(&X)"
        Me.cmdEnd.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.dgvData)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(3, 206)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(725, 337)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Family情報"
        '
        'dgvData
        '
        Me.dgvData.AllowUserToAddRows = False
        Me.dgvData.AllowUserToDeleteRows = False
        Me.dgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvData.Location = New System.Drawing.Point(3, 18)
        Me.dgvData.Name = "dgvData"
        Me.dgvData.ReadOnly = True
        Me.dgvData.RowTemplate.Height = 21
        Me.dgvData.Size = New System.Drawing.Size(719, 316)
        Me.dgvData.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmdDelete)
        Me.Panel2.Controls.Add(Me.cmdByomeiDrug)
        Me.Panel2.Controls.Add(Me.cmdMisyu)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(734, 206)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(107, 337)
        Me.Panel2.TabIndex = 4
        '
        'cmdDelete
        '
        Me.cmdDelete.ForeColor = System.Drawing.Color.Red
        Me.cmdDelete.Location = New System.Drawing.Point(3, 165)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(98, 39)
        Me.cmdDelete.TabIndex = 17
        Me.cmdDelete.Text = "除外(&O)"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdByomeiDrug
        '
        Me.cmdByomeiDrug.Location = New System.Drawing.Point(3, 96)
        Me.cmdByomeiDrug.Name = "cmdByomeiDrug"
        Me.cmdByomeiDrug.Size = New System.Drawing.Size(98, 39)
        Me.cmdByomeiDrug.TabIndex = 16
        Me.cmdByomeiDrug.Text = "病名投薬(&B)"
        Me.cmdByomeiDrug.UseVisualStyleBackColor = True
        '
        'cmdMisyu
        '
        Me.cmdMisyu.Location = New System.Drawing.Point(3, 18)
        Me.cmdMisyu.Name = "cmdMisyu"
        Me.cmdMisyu.Size = New System.Drawing.Size(98, 39)
        Me.cmdMisyu.TabIndex = 15
        Me.cmdMisyu.Text = "未収詳細(&M)"
        Me.cmdMisyu.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(844, 583)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmMain"
        Me.Text = "ORCA Family管理"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolORCA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolOption As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpManual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSCode As GarrolioTextBoxEx.GarrolioTextBoxEx
    Friend WithEvents cmdSearchName As System.Windows.Forms.Button
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSCode2 As GarrolioTextBoxEx.GarrolioTextBoxEx
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbZip As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbTel As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lbAddress2 As System.Windows.Forms.Label
    Friend WithEvents lbAddress1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdEnd As System.Windows.Forms.Button
    Friend WithEvents lbKana As System.Windows.Forms.Label
    Friend WithEvents lbName As System.Windows.Forms.Label
    Friend WithEvents lbCode As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents mnuToolDB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chkDaihyo As System.Windows.Forms.CheckBox
    Friend WithEvents lbSex As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvData As System.Windows.Forms.DataGridView
    Friend WithEvents mnuCreate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCreateTel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCreateHoken As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdSearchName2 As System.Windows.Forms.Button
    Friend WithEvents lbMisyu As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdMisyu As System.Windows.Forms.Button
    Friend WithEvents cmdMisyuAll As System.Windows.Forms.Button
    Friend WithEvents cmdByomeiDrug As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button

End Class
