<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmIniSet
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmIniSet))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GbWOL = New System.Windows.Forms.GroupBox()
        Me.TbWOLip = New System.Windows.Forms.TextBox()
        Me.TbWOLport = New System.Windows.Forms.TextBox()
        Me.GbDown = New System.Windows.Forms.GroupBox()
        Me.CbPingBeforeShutdown = New System.Windows.Forms.CheckBox()
        Me.RbFPowerOff = New System.Windows.Forms.RadioButton()
        Me.RbFReboot = New System.Windows.Forms.RadioButton()
        Me.RbFShutDown = New System.Windows.Forms.RadioButton()
        Me.RbFLogOff = New System.Windows.Forms.RadioButton()
        Me.RbPowerOff = New System.Windows.Forms.RadioButton()
        Me.RbReboot = New System.Windows.Forms.RadioButton()
        Me.RbShutDown = New System.Windows.Forms.RadioButton()
        Me.RbLogOff = New System.Windows.Forms.RadioButton()
        Me.GbWOLservice = New System.Windows.Forms.GroupBox()
        Me.TbWOLServiceUrl = New System.Windows.Forms.TextBox()
        Me.CbWOLService = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Ds1 = New RemoteOnOff.Ds1()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GbPing = New System.Windows.Forms.GroupBox()
        Me.TbPingTimeout = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GbWOL.SuspendLayout
        Me.GbDown.SuspendLayout
        Me.GbWOLservice.SuspendLayout
        CType(Me.Ds1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GbPing.SuspendLayout
        Me.SuspendLayout
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(6, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Port"
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(6, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "ブロードキャストアドレス"
        '
        'GbWOL
        '
        Me.GbWOL.Controls.Add(Me.TbWOLip)
        Me.GbWOL.Controls.Add(Me.TbWOLport)
        Me.GbWOL.Controls.Add(Me.Label1)
        Me.GbWOL.Controls.Add(Me.Label2)
        Me.GbWOL.Location = New System.Drawing.Point(42, 134)
        Me.GbWOL.Name = "GbWOL"
        Me.GbWOL.Size = New System.Drawing.Size(230, 102)
        Me.GbWOL.TabIndex = 1
        Me.GbWOL.TabStop = false
        Me.GbWOL.Text = "WOL"
        '
        'TbWOLip
        '
        Me.TbWOLip.Location = New System.Drawing.Point(38, 72)
        Me.TbWOLip.Name = "TbWOLip"
        Me.TbWOLip.Size = New System.Drawing.Size(100, 19)
        Me.TbWOLip.TabIndex = 3
        '
        'TbWOLport
        '
        Me.TbWOLport.Location = New System.Drawing.Point(38, 29)
        Me.TbWOLport.Name = "TbWOLport"
        Me.TbWOLport.Size = New System.Drawing.Size(100, 19)
        Me.TbWOLport.TabIndex = 2
        '
        'GbDown
        '
        Me.GbDown.Controls.Add(Me.CbPingBeforeShutdown)
        Me.GbDown.Controls.Add(Me.RbFPowerOff)
        Me.GbDown.Controls.Add(Me.RbFReboot)
        Me.GbDown.Controls.Add(Me.RbFShutDown)
        Me.GbDown.Controls.Add(Me.RbFLogOff)
        Me.GbDown.Controls.Add(Me.RbPowerOff)
        Me.GbDown.Controls.Add(Me.RbReboot)
        Me.GbDown.Controls.Add(Me.RbShutDown)
        Me.GbDown.Controls.Add(Me.RbLogOff)
        Me.GbDown.Location = New System.Drawing.Point(297, 73)
        Me.GbDown.Name = "GbDown"
        Me.GbDown.Size = New System.Drawing.Size(276, 163)
        Me.GbDown.TabIndex = 2
        Me.GbDown.TabStop = false
        Me.GbDown.Text = "Shut Down Option"
        '
        'CbPingBeforeShutdown
        '
        Me.CbPingBeforeShutdown.AutoSize = true
        Me.CbPingBeforeShutdown.Location = New System.Drawing.Point(123, 18)
        Me.CbPingBeforeShutdown.Name = "CbPingBeforeShutdown"
        Me.CbPingBeforeShutdown.Size = New System.Drawing.Size(137, 16)
        Me.CbPingBeforeShutdown.TabIndex = 8
        Me.CbPingBeforeShutdown.Text = "Ping Before Shutdown"
        Me.CbPingBeforeShutdown.UseVisualStyleBackColor = true
        '
        'RbFPowerOff
        '
        Me.RbFPowerOff.AutoSize = true
        Me.RbFPowerOff.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.RbFPowerOff.ForeColor = System.Drawing.Color.Black
        Me.RbFPowerOff.Location = New System.Drawing.Point(123, 124)
        Me.RbFPowerOff.Name = "RbFPowerOff"
        Me.RbFPowerOff.Size = New System.Drawing.Size(116, 17)
        Me.RbFPowerOff.TabIndex = 7
        Me.RbFPowerOff.Text = "ForcedPowerOff"
        Me.RbFPowerOff.UseVisualStyleBackColor = true
        '
        'RbFReboot
        '
        Me.RbFReboot.AutoSize = true
        Me.RbFReboot.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.RbFReboot.ForeColor = System.Drawing.Color.Black
        Me.RbFReboot.Location = New System.Drawing.Point(123, 101)
        Me.RbFReboot.Name = "RbFReboot"
        Me.RbFReboot.Size = New System.Drawing.Size(104, 17)
        Me.RbFReboot.TabIndex = 6
        Me.RbFReboot.Text = "ForcedReboot"
        Me.RbFReboot.UseVisualStyleBackColor = true
        '
        'RbFShutDown
        '
        Me.RbFShutDown.AutoSize = true
        Me.RbFShutDown.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.RbFShutDown.ForeColor = System.Drawing.Color.Black
        Me.RbFShutDown.Location = New System.Drawing.Point(123, 78)
        Me.RbFShutDown.Name = "RbFShutDown"
        Me.RbFShutDown.Size = New System.Drawing.Size(121, 17)
        Me.RbFShutDown.TabIndex = 5
        Me.RbFShutDown.Text = "ForcedShutDown"
        Me.RbFShutDown.UseVisualStyleBackColor = true
        '
        'RbFLogOff
        '
        Me.RbFLogOff.AutoSize = true
        Me.RbFLogOff.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.RbFLogOff.ForeColor = System.Drawing.Color.Black
        Me.RbFLogOff.Location = New System.Drawing.Point(123, 55)
        Me.RbFLogOff.Name = "RbFLogOff"
        Me.RbFLogOff.Size = New System.Drawing.Size(101, 17)
        Me.RbFLogOff.TabIndex = 4
        Me.RbFLogOff.Text = "ForcedLogOff"
        Me.RbFLogOff.UseVisualStyleBackColor = true
        '
        'RbPowerOff
        '
        Me.RbPowerOff.AutoSize = true
        Me.RbPowerOff.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.RbPowerOff.ForeColor = System.Drawing.Color.Black
        Me.RbPowerOff.Location = New System.Drawing.Point(24, 124)
        Me.RbPowerOff.Name = "RbPowerOff"
        Me.RbPowerOff.Size = New System.Drawing.Size(77, 17)
        Me.RbPowerOff.TabIndex = 3
        Me.RbPowerOff.Text = "PowerOff"
        Me.RbPowerOff.UseVisualStyleBackColor = true
        '
        'RbReboot
        '
        Me.RbReboot.AutoSize = true
        Me.RbReboot.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.RbReboot.ForeColor = System.Drawing.Color.Black
        Me.RbReboot.Location = New System.Drawing.Point(24, 101)
        Me.RbReboot.Name = "RbReboot"
        Me.RbReboot.Size = New System.Drawing.Size(65, 17)
        Me.RbReboot.TabIndex = 2
        Me.RbReboot.Text = "Reboot"
        Me.RbReboot.UseVisualStyleBackColor = true
        '
        'RbShutDown
        '
        Me.RbShutDown.AutoSize = true
        Me.RbShutDown.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.RbShutDown.ForeColor = System.Drawing.Color.Black
        Me.RbShutDown.Location = New System.Drawing.Point(24, 78)
        Me.RbShutDown.Name = "RbShutDown"
        Me.RbShutDown.Size = New System.Drawing.Size(82, 17)
        Me.RbShutDown.TabIndex = 1
        Me.RbShutDown.Text = "ShutDown"
        Me.RbShutDown.UseVisualStyleBackColor = true
        '
        'RbLogOff
        '
        Me.RbLogOff.AutoSize = true
        Me.RbLogOff.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.RbLogOff.ForeColor = System.Drawing.Color.Black
        Me.RbLogOff.Location = New System.Drawing.Point(24, 55)
        Me.RbLogOff.Name = "RbLogOff"
        Me.RbLogOff.Size = New System.Drawing.Size(62, 17)
        Me.RbLogOff.TabIndex = 0
        Me.RbLogOff.Text = "LogOff"
        Me.RbLogOff.UseVisualStyleBackColor = true
        '
        'GbWOLservice
        '
        Me.GbWOLservice.Controls.Add(Me.TbWOLServiceUrl)
        Me.GbWOLservice.Controls.Add(Me.CbWOLService)
        Me.GbWOLservice.Controls.Add(Me.Label6)
        Me.GbWOLservice.Location = New System.Drawing.Point(42, 253)
        Me.GbWOLservice.Name = "GbWOLservice"
        Me.GbWOLservice.Size = New System.Drawing.Size(531, 95)
        Me.GbWOLservice.TabIndex = 3
        Me.GbWOLservice.TabStop = false
        Me.GbWOLservice.Text = "WOL service"
        '
        'TbWOLServiceUrl
        '
        Me.TbWOLServiceUrl.Location = New System.Drawing.Point(38, 28)
        Me.TbWOLServiceUrl.Name = "TbWOLServiceUrl"
        Me.TbWOLServiceUrl.Size = New System.Drawing.Size(461, 19)
        Me.TbWOLServiceUrl.TabIndex = 1
        '
        'CbWOLService
        '
        Me.CbWOLService.AutoSize = true
        Me.CbWOLService.Location = New System.Drawing.Point(38, 62)
        Me.CbWOLService.Name = "CbWOLService"
        Me.CbWOLService.Size = New System.Drawing.Size(176, 16)
        Me.CbWOLService.TabIndex = 2
        Me.CbWOLService.Text = "WOLに　WOLserviceを使用する"
        Me.CbWOLService.UseVisualStyleBackColor = true
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Location = New System.Drawing.Point(6, 31)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(27, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "URL"
        '
        'Ds1
        '
        Me.Ds1.DataSetName = "Ds1"
        Me.Ds1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Location = New System.Drawing.Point(40, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(417, 24)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "formを閉じると保存されます。　次回RemotoeOnOff起動時からの初期設定となります。"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)
        '
        'GbPing
        '
        Me.GbPing.Controls.Add(Me.TbPingTimeout)
        Me.GbPing.Controls.Add(Me.Label4)
        Me.GbPing.Location = New System.Drawing.Point(42, 73)
        Me.GbPing.Name = "GbPing"
        Me.GbPing.Size = New System.Drawing.Size(230, 55)
        Me.GbPing.TabIndex = 5
        Me.GbPing.TabStop = false
        Me.GbPing.Text = "Ping"
        '
        'TbPingTimeout
        '
        Me.TbPingTimeout.Location = New System.Drawing.Point(130, 21)
        Me.TbPingTimeout.Name = "TbPingTimeout"
        Me.TbPingTimeout.Size = New System.Drawing.Size(60, 19)
        Me.TbPingTimeout.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Location = New System.Drawing.Point(6, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "タイムアウト msec"
        '
        'FmIniSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(608, 367)
        Me.Controls.Add(Me.GbPing)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GbWOLservice)
        Me.Controls.Add(Me.GbDown)
        Me.Controls.Add(Me.GbWOL)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.Name = "FmIniSet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "初期設定"
        Me.GbWOL.ResumeLayout(false)
        Me.GbWOL.PerformLayout
        Me.GbDown.ResumeLayout(false)
        Me.GbDown.PerformLayout
        Me.GbWOLservice.ResumeLayout(false)
        Me.GbWOLservice.PerformLayout
        CType(Me.Ds1,System.ComponentModel.ISupportInitialize).EndInit
        Me.GbPing.ResumeLayout(false)
        Me.GbPing.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GbWOL As System.Windows.Forms.GroupBox
    Friend WithEvents GbDown As System.Windows.Forms.GroupBox
    Friend WithEvents GbWOLservice As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TbWOLip As System.Windows.Forms.TextBox
    Friend WithEvents TbWOLport As System.Windows.Forms.TextBox
    Friend WithEvents RbFPowerOff As System.Windows.Forms.RadioButton
    Friend WithEvents RbFReboot As System.Windows.Forms.RadioButton
    Friend WithEvents RbFShutDown As System.Windows.Forms.RadioButton
    Friend WithEvents RbFLogOff As System.Windows.Forms.RadioButton
    Friend WithEvents RbPowerOff As System.Windows.Forms.RadioButton
    Friend WithEvents RbReboot As System.Windows.Forms.RadioButton
    Friend WithEvents RbShutDown As System.Windows.Forms.RadioButton
    Friend WithEvents RbLogOff As System.Windows.Forms.RadioButton
    Friend WithEvents TbWOLServiceUrl As System.Windows.Forms.TextBox
    Friend WithEvents CbWOLService As System.Windows.Forms.CheckBox
    Friend WithEvents Ds1 As RemoteOnOff.Ds1
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GbPing As System.Windows.Forms.GroupBox
    Friend WithEvents TbPingTimeout As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CbPingBeforeShutdown As System.Windows.Forms.CheckBox
End Class
