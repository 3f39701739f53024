<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmGrid2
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmGrid2))
        Me.DGV1 = New System.Windows.Forms.DataGridView()
        Me.colTx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUser = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPW = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMAC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBCIP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBCPort = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSDopt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OptComboBox = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.Ds2 = New RemoteOnOff.Ds2()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.CbCurrentCell = New System.Windows.Forms.CheckBox()
        Me.CMSRow = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Cut = New System.Windows.Forms.ToolStripMenuItem()
        Me.copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.Upaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.Lpaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.addRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.RPOn = New System.Windows.Forms.ToolStripMenuItem()
        Me.RPOff = New System.Windows.Forms.ToolStripMenuItem()
        Me.GbEditMode = New System.Windows.Forms.GroupBox()
        Me.RbEditKeyStrokeOrF2 = New System.Windows.Forms.RadioButton()
        Me.RbEditOnEnter = New System.Windows.Forms.RadioButton()
        CType(Me.DGV1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ds2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.CMSRow.SuspendLayout()
        Me.GbEditMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'DGV1
        '
        Me.DGV1.AllowDrop = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Honeydew
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Navy
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.LightBlue
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.DGV1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGV1.AutoGenerateColumns = False
        Me.DGV1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTx, Me.colWS, Me.colIP, Me.colUser, Me.colPW, Me.colMAC, Me.colBCIP, Me.colBCPort, Me.colSDopt, Me.OptComboBox})
        Me.DGV1.DataMember = "Dt2"
        Me.DGV1.DataSource = Me.BindingSource1
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Navy
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.LightBlue
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV1.DefaultCellStyle = DataGridViewCellStyle3
        Me.DGV1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV1.Location = New System.Drawing.Point(0, 0)
        Me.DGV1.Name = "DGV1"
        Me.DGV1.RowHeadersVisible = False
        Me.DGV1.RowTemplate.Height = 21
        Me.DGV1.Size = New System.Drawing.Size(943, 662)
        Me.DGV1.TabIndex = 0
        '
        'colTx
        '
        Me.colTx.DataPropertyName = "Tx"
        Me.colTx.HeaderText = "メモ"
        Me.colTx.Name = "colTx"
        '
        'colWS
        '
        Me.colWS.DataPropertyName = "WS"
        Me.colWS.HeaderText = "WS名"
        Me.colWS.Name = "colWS"
        '
        'colIP
        '
        Me.colIP.DataPropertyName = "IP"
        Me.colIP.HeaderText = "IPアドレス"
        Me.colIP.Name = "colIP"
        '
        'colUser
        '
        Me.colUser.DataPropertyName = "User"
        Me.colUser.HeaderText = "User"
        Me.colUser.Name = "colUser"
        '
        'colPW
        '
        Me.colPW.DataPropertyName = "PW"
        Me.colPW.HeaderText = "PW"
        Me.colPW.Name = "colPW"
        '
        'colMAC
        '
        Me.colMAC.DataPropertyName = "MAC"
        Me.colMAC.HeaderText = "MACアドレス"
        Me.colMAC.Name = "colMAC"
        '
        'colBCIP
        '
        Me.colBCIP.DataPropertyName = "BCIP"
        Me.colBCIP.HeaderText = "ﾌﾞﾛｰﾄﾞｷｬｽﾄIP"
        Me.colBCIP.Name = "colBCIP"
        '
        'colBCPort
        '
        Me.colBCPort.DataPropertyName = "BCPort"
        Me.colBCPort.HeaderText = "ﾌﾞﾛｰﾄﾞｷｬｽﾄPort"
        Me.colBCPort.Name = "colBCPort"
        '
        'colSDopt
        '
        Me.colSDopt.DataPropertyName = "SDopt"
        Me.colSDopt.HeaderText = "Shutdown Opt"
        Me.colSDopt.Name = "colSDopt"
        Me.colSDopt.Visible = False
        '
        'OptComboBox
        '
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        Me.OptComboBox.DefaultCellStyle = DataGridViewCellStyle2
        Me.OptComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OptComboBox.HeaderText = "ShutDown opt"
        Me.OptComboBox.Items.AddRange(New Object() {"LogOff", "ShutDown", "Reboot", "PowerOff", "", "ForcedLogOff", "ForcedShutDown", "ForcedReboot", "ForcedPowerOff"})
        Me.OptComboBox.Name = "OptComboBox"
        Me.OptComboBox.Width = 120
        '
        'BindingSource1
        '
        Me.BindingSource1.DataSource = Me.Ds2
        Me.BindingSource1.Position = 0
        '
        'Ds2
        '
        Me.Ds2.DataSetName = "Ds2"
        Me.Ds2.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GbEditMode)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.DGV1)
        Me.SplitContainer1.Size = New System.Drawing.Size(943, 711)
        Me.SplitContainer1.SplitterDistance = 45
        Me.SplitContainer1.TabIndex = 1
        '
        'CbCurrentCell
        '
        Me.CbCurrentCell.AutoSize = True
        Me.CbCurrentCell.Checked = True
        Me.CbCurrentCell.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CbCurrentCell.Location = New System.Drawing.Point(362, 15)
        Me.CbCurrentCell.Name = "CbCurrentCell"
        Me.CbCurrentCell.Size = New System.Drawing.Size(135, 16)
        Me.CbCurrentCell.TabIndex = 15
        Me.CbCurrentCell.Text = "CurrentCellを線で囲む"
        Me.CbCurrentCell.UseVisualStyleBackColor = True
        '
        'CMSRow
        '
        Me.CMSRow.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Cut, Me.copy, Me.delete, Me.paste, Me.Upaste, Me.Lpaste, Me.addRow, Me.RPOn, Me.RPOff})
        Me.CMSRow.Name = "CMSRow"
        Me.CMSRow.Size = New System.Drawing.Size(120, 202)
        '
        'Cut
        '
        Me.Cut.Name = "Cut"
        Me.Cut.Size = New System.Drawing.Size(119, 22)
        Me.Cut.Text = "切り取り"
        '
        'copy
        '
        Me.copy.Name = "copy"
        Me.copy.Size = New System.Drawing.Size(119, 22)
        Me.copy.Text = "コピー"
        '
        'delete
        '
        Me.delete.Name = "delete"
        Me.delete.Size = New System.Drawing.Size(119, 22)
        Me.delete.Text = "削除"
        '
        'paste
        '
        Me.paste.Name = "paste"
        Me.paste.Size = New System.Drawing.Size(119, 22)
        Me.paste.Text = "貼り付け"
        '
        'Upaste
        '
        Me.Upaste.Name = "Upaste"
        Me.Upaste.Size = New System.Drawing.Size(119, 22)
        Me.Upaste.Text = "上に挿入"
        '
        'Lpaste
        '
        Me.Lpaste.Name = "Lpaste"
        Me.Lpaste.Size = New System.Drawing.Size(119, 22)
        Me.Lpaste.Text = "下に挿入"
        '
        'addRow
        '
        Me.addRow.Name = "addRow"
        Me.addRow.Size = New System.Drawing.Size(119, 22)
        Me.addRow.Text = "行挿入"
        '
        'RPOn
        '
        Me.RPOn.Name = "RPOn"
        Me.RPOn.Size = New System.Drawing.Size(119, 22)
        Me.RPOn.Text = "On"
        '
        'RPOff
        '
        Me.RPOff.Name = "RPOff"
        Me.RPOff.Size = New System.Drawing.Size(119, 22)
        Me.RPOff.Text = "Off"
        '
        'GbEditMode
        '
        Me.GbEditMode.Controls.Add(Me.RbEditOnEnter)
        Me.GbEditMode.Controls.Add(Me.CbCurrentCell)
        Me.GbEditMode.Controls.Add(Me.RbEditKeyStrokeOrF2)
        Me.GbEditMode.Location = New System.Drawing.Point(375, 4)
        Me.GbEditMode.Name = "GbEditMode"
        Me.GbEditMode.Size = New System.Drawing.Size(528, 39)
        Me.GbEditMode.TabIndex = 16
        Me.GbEditMode.TabStop = False
        Me.GbEditMode.Text = "Edit Mode"
        '
        'RbEditKeyStrokeOrF2
        '
        Me.RbEditKeyStrokeOrF2.AutoSize = True
        Me.RbEditKeyStrokeOrF2.Location = New System.Drawing.Point(198, 15)
        Me.RbEditKeyStrokeOrF2.Name = "RbEditKeyStrokeOrF2"
        Me.RbEditKeyStrokeOrF2.Size = New System.Drawing.Size(148, 16)
        Me.RbEditKeyStrokeOrF2.TabIndex = 0
        Me.RbEditKeyStrokeOrF2.TabStop = True
        Me.RbEditKeyStrokeOrF2.Text = "Edit On KeyStroke or F2"
        Me.RbEditKeyStrokeOrF2.UseVisualStyleBackColor = True
        '
        'RbEditOnEnter
        '
        Me.RbEditOnEnter.AutoSize = True
        Me.RbEditOnEnter.Location = New System.Drawing.Point(74, 15)
        Me.RbEditOnEnter.Name = "RbEditOnEnter"
        Me.RbEditOnEnter.Size = New System.Drawing.Size(92, 16)
        Me.RbEditOnEnter.TabIndex = 1
        Me.RbEditOnEnter.TabStop = True
        Me.RbEditOnEnter.Text = "Edit On Enter"
        Me.RbEditOnEnter.UseVisualStyleBackColor = True
        '
        'FmGrid2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(943, 711)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FmGrid2"
        Me.Text = "DataTable"
        CType(Me.DGV1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ds2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.CMSRow.ResumeLayout(False)
        Me.GbEditMode.ResumeLayout(False)
        Me.GbEditMode.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGV1 As System.Windows.Forms.DataGridView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents Ds2 As RemoteOnOff.Ds2
    Friend WithEvents CMSRow As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Cut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents paste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Upaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Lpaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents addRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CbCurrentCell As System.Windows.Forms.CheckBox
    Friend WithEvents RPOn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RPOff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents colTx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUser As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPW As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMAC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBCIP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBCPort As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSDopt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OptComboBox As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents GbEditMode As System.Windows.Forms.GroupBox
    Friend WithEvents RbEditOnEnter As System.Windows.Forms.RadioButton
    Friend WithEvents RbEditKeyStrokeOrF2 As System.Windows.Forms.RadioButton
End Class
