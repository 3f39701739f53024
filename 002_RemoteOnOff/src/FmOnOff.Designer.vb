<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmOnOff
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmOnOff))
        Me.TbWs = New System.Windows.Forms.TextBox()
        Me.TbUser = New System.Windows.Forms.TextBox()
        Me.TbPw = New System.Windows.Forms.TextBox()
        Me.LbWs = New System.Windows.Forms.Label()
        Me.LbUser = New System.Windows.Forms.Label()
        Me.LbPw = New System.Windows.Forms.Label()
        Me.BtOff = New System.Windows.Forms.Button()
        Me.TbMac = New System.Windows.Forms.TextBox()
        Me.LbMac = New System.Windows.Forms.Label()
        Me.BtOn = New System.Windows.Forms.Button()
        Me.TbIP = New System.Windows.Forms.TextBox()
        Me.LbPing = New System.Windows.Forms.Label()
        Me.BtPing = New System.Windows.Forms.Button()
        Me.TbRes = New System.Windows.Forms.TextBox()
        Me.GbShutDown = New System.Windows.Forms.GroupBox()
        Me.RbFPowerOff = New System.Windows.Forms.RadioButton()
        Me.RbFReboot = New System.Windows.Forms.RadioButton()
        Me.RbFShutDown = New System.Windows.Forms.RadioButton()
        Me.RbFLogOff = New System.Windows.Forms.RadioButton()
        Me.RbPowerOff = New System.Windows.Forms.RadioButton()
        Me.RbReboot = New System.Windows.Forms.RadioButton()
        Me.RbShutDown = New System.Windows.Forms.RadioButton()
        Me.RbLogOff = New System.Windows.Forms.RadioButton()
        Me.BtConnect = New System.Windows.Forms.Button()
        Me.CbPW = New System.Windows.Forms.CheckBox()
        Me.GbWOL = New System.Windows.Forms.GroupBox()
        Me.CbService = New System.Windows.Forms.CheckBox()
        Me.LbBC = New System.Windows.Forms.Label()
        Me.TbBC = New System.Windows.Forms.TextBox()
        Me.LbPort = New System.Windows.Forms.Label()
        Me.TbPort = New System.Windows.Forms.TextBox()
        Me.GbPing = New System.Windows.Forms.GroupBox()
        Me.LbPingTimeout = New System.Windows.Forms.Label()
        Me.BtDGV = New System.Windows.Forms.Button()
        Me.BtAdd = New System.Windows.Forms.Button()
        Me.BtIni = New System.Windows.Forms.Button()
        Me.CbPingBeforeShutdown = New System.Windows.Forms.CheckBox()
        Me.GbShutDown.SuspendLayout()
        Me.GbWOL.SuspendLayout()
        Me.GbPing.SuspendLayout()
        Me.SuspendLayout()
        '
        'TbWs
        '
        Me.TbWs.Location = New System.Drawing.Point(117, 36)
        Me.TbWs.Name = "TbWs"
        Me.TbWs.Size = New System.Drawing.Size(120, 23)
        Me.TbWs.TabIndex = 0
        '
        'TbUser
        '
        Me.TbUser.Location = New System.Drawing.Point(117, 81)
        Me.TbUser.Name = "TbUser"
        Me.TbUser.Size = New System.Drawing.Size(120, 23)
        Me.TbUser.TabIndex = 1
        '
        'TbPw
        '
        Me.TbPw.Location = New System.Drawing.Point(117, 110)
        Me.TbPw.Name = "TbPw"
        Me.TbPw.Size = New System.Drawing.Size(120, 23)
        Me.TbPw.TabIndex = 2
        '
        'LbWs
        '
        Me.LbWs.AutoSize = True
        Me.LbWs.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LbWs.ForeColor = System.Drawing.Color.Black
        Me.LbWs.Location = New System.Drawing.Point(16, 36)
        Me.LbWs.Name = "LbWs"
        Me.LbWs.Size = New System.Drawing.Size(103, 39)
        Me.LbWs.TabIndex = 3
        Me.LbWs.Text = "パソコン名" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "例)\\WS71" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "例)\\10.5.153.71"
        '
        'LbUser
        '
        Me.LbUser.AutoSize = True
        Me.LbUser.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LbUser.ForeColor = System.Drawing.Color.Black
        Me.LbUser.Location = New System.Drawing.Point(16, 91)
        Me.LbUser.Name = "LbUser"
        Me.LbUser.Size = New System.Drawing.Size(64, 13)
        Me.LbUser.TabIndex = 4
        Me.LbUser.Text = "ユーザー名"
        '
        'LbPw
        '
        Me.LbPw.AutoSize = True
        Me.LbPw.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LbPw.ForeColor = System.Drawing.Color.Black
        Me.LbPw.Location = New System.Drawing.Point(16, 120)
        Me.LbPw.Name = "LbPw"
        Me.LbPw.Size = New System.Drawing.Size(58, 13)
        Me.LbPw.TabIndex = 5
        Me.LbPw.Text = "パスワード"
        '
        'BtOff
        '
        Me.BtOff.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtOff.Location = New System.Drawing.Point(159, 305)
        Me.BtOff.Name = "BtOff"
        Me.BtOff.Size = New System.Drawing.Size(75, 23)
        Me.BtOff.TabIndex = 4
        Me.BtOff.Text = "Off"
        Me.BtOff.UseVisualStyleBackColor = True
        '
        'TbMac
        '
        Me.TbMac.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TbMac.Location = New System.Drawing.Point(117, 29)
        Me.TbMac.Name = "TbMac"
        Me.TbMac.Size = New System.Drawing.Size(120, 20)
        Me.TbMac.TabIndex = 0
        Me.TbMac.Tag = ""
        '
        'LbMac
        '
        Me.LbMac.AutoSize = True
        Me.LbMac.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LbMac.ForeColor = System.Drawing.Color.Black
        Me.LbMac.Location = New System.Drawing.Point(6, 23)
        Me.LbMac.Name = "LbMac"
        Me.LbMac.Size = New System.Drawing.Size(105, 26)
        Me.LbMac.TabIndex = 8
        Me.LbMac.Text = "MACアドレス" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "例)002264a48dd1"
        '
        'BtOn
        '
        Me.BtOn.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtOn.Location = New System.Drawing.Point(162, 107)
        Me.BtOn.Name = "BtOn"
        Me.BtOn.Size = New System.Drawing.Size(75, 23)
        Me.BtOn.TabIndex = 3
        Me.BtOn.Text = "On"
        Me.BtOn.UseVisualStyleBackColor = True
        '
        'TbIP
        '
        Me.TbIP.Location = New System.Drawing.Point(118, 28)
        Me.TbIP.Name = "TbIP"
        Me.TbIP.Size = New System.Drawing.Size(119, 23)
        Me.TbIP.TabIndex = 0
        '
        'LbPing
        '
        Me.LbPing.AutoSize = True
        Me.LbPing.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LbPing.ForeColor = System.Drawing.Color.Black
        Me.LbPing.Location = New System.Drawing.Point(6, 28)
        Me.LbPing.Name = "LbPing"
        Me.LbPing.Size = New System.Drawing.Size(57, 13)
        Me.LbPing.TabIndex = 11
        Me.LbPing.Text = "IPアドレス"
        '
        'BtPing
        '
        Me.BtPing.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtPing.Location = New System.Drawing.Point(162, 57)
        Me.BtPing.Name = "BtPing"
        Me.BtPing.Size = New System.Drawing.Size(75, 23)
        Me.BtPing.TabIndex = 1
        Me.BtPing.Text = "Ping"
        Me.BtPing.UseVisualStyleBackColor = True
        '
        'TbRes
        '
        Me.TbRes.AllowDrop = True
        Me.TbRes.BackColor = System.Drawing.Color.Honeydew
        Me.TbRes.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TbRes.Location = New System.Drawing.Point(283, 12)
        Me.TbRes.Multiline = True
        Me.TbRes.Name = "TbRes"
        Me.TbRes.ReadOnly = True
        Me.TbRes.Size = New System.Drawing.Size(379, 700)
        Me.TbRes.TabIndex = 23
        Me.TbRes.TabStop = False
        '
        'GbShutDown
        '
        Me.GbShutDown.Controls.Add(Me.CbPingBeforeShutdown)
        Me.GbShutDown.Controls.Add(Me.RbFPowerOff)
        Me.GbShutDown.Controls.Add(Me.RbFReboot)
        Me.GbShutDown.Controls.Add(Me.RbFShutDown)
        Me.GbShutDown.Controls.Add(Me.RbFLogOff)
        Me.GbShutDown.Controls.Add(Me.RbPowerOff)
        Me.GbShutDown.Controls.Add(Me.RbReboot)
        Me.GbShutDown.Controls.Add(Me.RbShutDown)
        Me.GbShutDown.Controls.Add(Me.RbLogOff)
        Me.GbShutDown.Controls.Add(Me.BtConnect)
        Me.GbShutDown.Controls.Add(Me.CbPW)
        Me.GbShutDown.Controls.Add(Me.TbPw)
        Me.GbShutDown.Controls.Add(Me.TbWs)
        Me.GbShutDown.Controls.Add(Me.TbUser)
        Me.GbShutDown.Controls.Add(Me.LbWs)
        Me.GbShutDown.Controls.Add(Me.LbUser)
        Me.GbShutDown.Controls.Add(Me.LbPw)
        Me.GbShutDown.Controls.Add(Me.BtOff)
        Me.GbShutDown.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GbShutDown.ForeColor = System.Drawing.Color.Navy
        Me.GbShutDown.Location = New System.Drawing.Point(12, 294)
        Me.GbShutDown.Name = "GbShutDown"
        Me.GbShutDown.Size = New System.Drawing.Size(255, 349)
        Me.GbShutDown.TabIndex = 4
        Me.GbShutDown.TabStop = False
        Me.GbShutDown.Text = "Shut Down"
        '
        'RbFPowerOff
        '
        Me.RbFPowerOff.AutoSize = True
        Me.RbFPowerOff.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RbFPowerOff.ForeColor = System.Drawing.Color.Black
        Me.RbFPowerOff.Location = New System.Drawing.Point(118, 241)
        Me.RbFPowerOff.Name = "RbFPowerOff"
        Me.RbFPowerOff.Size = New System.Drawing.Size(116, 17)
        Me.RbFPowerOff.TabIndex = 22
        Me.RbFPowerOff.Text = "ForcedPowerOff"
        Me.RbFPowerOff.UseVisualStyleBackColor = True
        '
        'RbFReboot
        '
        Me.RbFReboot.AutoSize = True
        Me.RbFReboot.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RbFReboot.ForeColor = System.Drawing.Color.Black
        Me.RbFReboot.Location = New System.Drawing.Point(118, 218)
        Me.RbFReboot.Name = "RbFReboot"
        Me.RbFReboot.Size = New System.Drawing.Size(104, 17)
        Me.RbFReboot.TabIndex = 21
        Me.RbFReboot.Text = "ForcedReboot"
        Me.RbFReboot.UseVisualStyleBackColor = True
        '
        'RbFShutDown
        '
        Me.RbFShutDown.AutoSize = True
        Me.RbFShutDown.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RbFShutDown.ForeColor = System.Drawing.Color.Black
        Me.RbFShutDown.Location = New System.Drawing.Point(118, 195)
        Me.RbFShutDown.Name = "RbFShutDown"
        Me.RbFShutDown.Size = New System.Drawing.Size(121, 17)
        Me.RbFShutDown.TabIndex = 20
        Me.RbFShutDown.Text = "ForcedShutDown"
        Me.RbFShutDown.UseVisualStyleBackColor = True
        '
        'RbFLogOff
        '
        Me.RbFLogOff.AutoSize = True
        Me.RbFLogOff.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RbFLogOff.ForeColor = System.Drawing.Color.Black
        Me.RbFLogOff.Location = New System.Drawing.Point(118, 172)
        Me.RbFLogOff.Name = "RbFLogOff"
        Me.RbFLogOff.Size = New System.Drawing.Size(101, 17)
        Me.RbFLogOff.TabIndex = 19
        Me.RbFLogOff.Text = "ForcedLogOff"
        Me.RbFLogOff.UseVisualStyleBackColor = True
        '
        'RbPowerOff
        '
        Me.RbPowerOff.AutoSize = True
        Me.RbPowerOff.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RbPowerOff.ForeColor = System.Drawing.Color.Black
        Me.RbPowerOff.Location = New System.Drawing.Point(19, 241)
        Me.RbPowerOff.Name = "RbPowerOff"
        Me.RbPowerOff.Size = New System.Drawing.Size(77, 17)
        Me.RbPowerOff.TabIndex = 18
        Me.RbPowerOff.Text = "PowerOff"
        Me.RbPowerOff.UseVisualStyleBackColor = True
        '
        'RbReboot
        '
        Me.RbReboot.AutoSize = True
        Me.RbReboot.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RbReboot.ForeColor = System.Drawing.Color.Black
        Me.RbReboot.Location = New System.Drawing.Point(19, 218)
        Me.RbReboot.Name = "RbReboot"
        Me.RbReboot.Size = New System.Drawing.Size(65, 17)
        Me.RbReboot.TabIndex = 17
        Me.RbReboot.Text = "Reboot"
        Me.RbReboot.UseVisualStyleBackColor = True
        '
        'RbShutDown
        '
        Me.RbShutDown.AutoSize = True
        Me.RbShutDown.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RbShutDown.ForeColor = System.Drawing.Color.Black
        Me.RbShutDown.Location = New System.Drawing.Point(19, 195)
        Me.RbShutDown.Name = "RbShutDown"
        Me.RbShutDown.Size = New System.Drawing.Size(82, 17)
        Me.RbShutDown.TabIndex = 16
        Me.RbShutDown.Text = "ShutDown"
        Me.RbShutDown.UseVisualStyleBackColor = True
        '
        'RbLogOff
        '
        Me.RbLogOff.AutoSize = True
        Me.RbLogOff.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RbLogOff.ForeColor = System.Drawing.Color.Black
        Me.RbLogOff.Location = New System.Drawing.Point(19, 172)
        Me.RbLogOff.Name = "RbLogOff"
        Me.RbLogOff.Size = New System.Drawing.Size(62, 17)
        Me.RbLogOff.TabIndex = 15
        Me.RbLogOff.Text = "LogOff"
        Me.RbLogOff.UseVisualStyleBackColor = True
        '
        'BtConnect
        '
        Me.BtConnect.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtConnect.Location = New System.Drawing.Point(36, 305)
        Me.BtConnect.Name = "BtConnect"
        Me.BtConnect.Size = New System.Drawing.Size(75, 23)
        Me.BtConnect.TabIndex = 3
        Me.BtConnect.Text = "接続テスト"
        Me.BtConnect.UseVisualStyleBackColor = True
        '
        'CbPW
        '
        Me.CbPW.AutoSize = True
        Me.CbPW.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CbPW.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CbPW.ForeColor = System.Drawing.Color.Black
        Me.CbPW.Location = New System.Drawing.Point(117, 139)
        Me.CbPW.Name = "CbPW"
        Me.CbPW.Size = New System.Drawing.Size(107, 17)
        Me.CbPW.TabIndex = 14
        Me.CbPW.TabStop = False
        Me.CbPW.Text = "password Char"
        Me.CbPW.UseVisualStyleBackColor = True
        '
        'GbWOL
        '
        Me.GbWOL.Controls.Add(Me.CbService)
        Me.GbWOL.Controls.Add(Me.LbBC)
        Me.GbWOL.Controls.Add(Me.TbBC)
        Me.GbWOL.Controls.Add(Me.LbPort)
        Me.GbWOL.Controls.Add(Me.TbPort)
        Me.GbWOL.Controls.Add(Me.TbMac)
        Me.GbWOL.Controls.Add(Me.LbMac)
        Me.GbWOL.Controls.Add(Me.BtOn)
        Me.GbWOL.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GbWOL.ForeColor = System.Drawing.Color.Navy
        Me.GbWOL.Location = New System.Drawing.Point(12, 108)
        Me.GbWOL.Name = "GbWOL"
        Me.GbWOL.Size = New System.Drawing.Size(255, 180)
        Me.GbWOL.TabIndex = 3
        Me.GbWOL.TabStop = False
        Me.GbWOL.Text = "Wake On Lan"
        '
        'CbService
        '
        Me.CbService.AutoSize = True
        Me.CbService.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CbService.Location = New System.Drawing.Point(9, 143)
        Me.CbService.Name = "CbService"
        Me.CbService.Size = New System.Drawing.Size(195, 17)
        Me.CbService.TabIndex = 14
        Me.CbService.Text = "WOLに　WOLserviceを使用する"
        Me.CbService.UseVisualStyleBackColor = True
        '
        'LbBC
        '
        Me.LbBC.AutoSize = True
        Me.LbBC.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LbBC.ForeColor = System.Drawing.Color.Black
        Me.LbBC.Location = New System.Drawing.Point(4, 86)
        Me.LbBC.Name = "LbBC"
        Me.LbBC.Size = New System.Drawing.Size(113, 12)
        Me.LbBC.TabIndex = 13
        Me.LbBC.Text = "ブロードキャストアドレス"
        '
        'TbBC
        '
        Me.TbBC.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TbBC.Location = New System.Drawing.Point(119, 81)
        Me.TbBC.Name = "TbBC"
        Me.TbBC.Size = New System.Drawing.Size(120, 20)
        Me.TbBC.TabIndex = 2
        Me.TbBC.Text = "255.255.255.255"
        '
        'LbPort
        '
        Me.LbPort.AutoSize = True
        Me.LbPort.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LbPort.ForeColor = System.Drawing.Color.Black
        Me.LbPort.Location = New System.Drawing.Point(17, 59)
        Me.LbPort.Name = "LbPort"
        Me.LbPort.Size = New System.Drawing.Size(53, 12)
        Me.LbPort.TabIndex = 11
        Me.LbPort.Text = "UDP Port"
        '
        'TbPort
        '
        Me.TbPort.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TbPort.Location = New System.Drawing.Point(117, 55)
        Me.TbPort.Name = "TbPort"
        Me.TbPort.Size = New System.Drawing.Size(68, 20)
        Me.TbPort.TabIndex = 1
        '
        'GbPing
        '
        Me.GbPing.Controls.Add(Me.LbPingTimeout)
        Me.GbPing.Controls.Add(Me.BtPing)
        Me.GbPing.Controls.Add(Me.TbIP)
        Me.GbPing.Controls.Add(Me.LbPing)
        Me.GbPing.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GbPing.ForeColor = System.Drawing.Color.Navy
        Me.GbPing.Location = New System.Drawing.Point(12, 12)
        Me.GbPing.Name = "GbPing"
        Me.GbPing.Size = New System.Drawing.Size(255, 90)
        Me.GbPing.TabIndex = 2
        Me.GbPing.TabStop = False
        Me.GbPing.Text = "Ping"
        '
        'LbPingTimeout
        '
        Me.LbPingTimeout.AutoSize = True
        Me.LbPingTimeout.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LbPingTimeout.Location = New System.Drawing.Point(9, 57)
        Me.LbPingTimeout.Name = "LbPingTimeout"
        Me.LbPingTimeout.Size = New System.Drawing.Size(78, 13)
        Me.LbPingTimeout.TabIndex = 12
        Me.LbPingTimeout.Text = "PingTimeout"
        '
        'BtDGV
        '
        Me.BtDGV.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtDGV.ForeColor = System.Drawing.Color.Navy
        Me.BtDGV.Location = New System.Drawing.Point(129, 663)
        Me.BtDGV.Name = "BtDGV"
        Me.BtDGV.Size = New System.Drawing.Size(58, 23)
        Me.BtDGV.TabIndex = 1
        Me.BtDGV.Text = "表"
        Me.BtDGV.UseVisualStyleBackColor = True
        '
        'BtAdd
        '
        Me.BtAdd.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtAdd.ForeColor = System.Drawing.Color.Navy
        Me.BtAdd.Location = New System.Drawing.Point(193, 663)
        Me.BtAdd.Name = "BtAdd"
        Me.BtAdd.Size = New System.Drawing.Size(63, 23)
        Me.BtAdd.TabIndex = 0
        Me.BtAdd.Text = "表に追加"
        Me.BtAdd.UseVisualStyleBackColor = True
        '
        'BtIni
        '
        Me.BtIni.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtIni.ForeColor = System.Drawing.Color.Navy
        Me.BtIni.Location = New System.Drawing.Point(20, 663)
        Me.BtIni.Name = "BtIni"
        Me.BtIni.Size = New System.Drawing.Size(75, 23)
        Me.BtIni.TabIndex = 24
        Me.BtIni.Text = "初期設定"
        Me.BtIni.UseVisualStyleBackColor = True
        '
        'CbPingBeforeShutdown
        '
        Me.CbPingBeforeShutdown.AutoSize = True
        Me.CbPingBeforeShutdown.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CbPingBeforeShutdown.Location = New System.Drawing.Point(19, 273)
        Me.CbPingBeforeShutdown.Name = "CbPingBeforeShutdown"
        Me.CbPingBeforeShutdown.Size = New System.Drawing.Size(151, 17)
        Me.CbPingBeforeShutdown.TabIndex = 23
        Me.CbPingBeforeShutdown.Text = "Ping Before Shutdown"
        Me.CbPingBeforeShutdown.UseVisualStyleBackColor = True
        '
        'FmOnOff
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(674, 724)
        Me.Controls.Add(Me.BtIni)
        Me.Controls.Add(Me.BtAdd)
        Me.Controls.Add(Me.BtDGV)
        Me.Controls.Add(Me.GbPing)
        Me.Controls.Add(Me.GbWOL)
        Me.Controls.Add(Me.GbShutDown)
        Me.Controls.Add(Me.TbRes)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FmOnOff"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RemoteOnOff"
        Me.GbShutDown.ResumeLayout(False)
        Me.GbShutDown.PerformLayout()
        Me.GbWOL.ResumeLayout(False)
        Me.GbWOL.PerformLayout()
        Me.GbPing.ResumeLayout(False)
        Me.GbPing.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TbWs As System.Windows.Forms.TextBox
    Friend WithEvents TbUser As System.Windows.Forms.TextBox
    Friend WithEvents TbPw As System.Windows.Forms.TextBox
    Friend WithEvents LbWs As System.Windows.Forms.Label
    Friend WithEvents LbUser As System.Windows.Forms.Label
    Friend WithEvents LbPw As System.Windows.Forms.Label
    Friend WithEvents BtOff As System.Windows.Forms.Button
    Friend WithEvents TbMac As System.Windows.Forms.TextBox
    Friend WithEvents LbMac As System.Windows.Forms.Label
    Friend WithEvents BtOn As System.Windows.Forms.Button
    Friend WithEvents TbIP As System.Windows.Forms.TextBox
    Friend WithEvents LbPing As System.Windows.Forms.Label
    Friend WithEvents BtPing As System.Windows.Forms.Button
    Friend WithEvents LbPingRes As System.Windows.Forms.Label
    Friend WithEvents TbRes As System.Windows.Forms.TextBox
    Friend WithEvents GbShutDown As System.Windows.Forms.GroupBox
    Friend WithEvents GbWOL As System.Windows.Forms.GroupBox
    Friend WithEvents GbPing As System.Windows.Forms.GroupBox
    Friend WithEvents CbPW As System.Windows.Forms.CheckBox
    Friend WithEvents BtDGV As System.Windows.Forms.Button
    Friend WithEvents RbFShutDown As System.Windows.Forms.RadioButton
    Friend WithEvents RbFLogOff As System.Windows.Forms.RadioButton
    Friend WithEvents RbPowerOff As System.Windows.Forms.RadioButton
    Friend WithEvents RbReboot As System.Windows.Forms.RadioButton
    Friend WithEvents RbShutDown As System.Windows.Forms.RadioButton
    Friend WithEvents RbLogOff As System.Windows.Forms.RadioButton
    Friend WithEvents BtConnect As System.Windows.Forms.Button
    Friend WithEvents RbFPowerOff As System.Windows.Forms.RadioButton
    Friend WithEvents RbFReboot As System.Windows.Forms.RadioButton
    Friend WithEvents LbPort As System.Windows.Forms.Label
    Friend WithEvents TbPort As System.Windows.Forms.TextBox
    Friend WithEvents LbBC As System.Windows.Forms.Label
    Friend WithEvents TbBC As System.Windows.Forms.TextBox
    Friend WithEvents BtAdd As System.Windows.Forms.Button
    Friend WithEvents CbService As System.Windows.Forms.CheckBox
    Friend WithEvents BtIni As System.Windows.Forms.Button
    Friend WithEvents LbPingTimeout As System.Windows.Forms.Label
    Friend WithEvents CbPingBeforeShutdown As System.Windows.Forms.CheckBox

End Class
