' Powers remote PCs on with Wake-on-LAN and shuts them down, reboots or logs them off through
' ClShutdown, appending each result to a text box. Started with arguments instead, it does one
' such action, writes the result to the console and closes. Every action packs its target into a
' WS structure and passes it to Wol or ShutDown, which report success or failure as text rather
' than throwing. LoadIni reads settings from an XML file at GUI start, and the FmGrid2 list window
' feeds stored targets back through events. Each radio button carries its ShutDownOption in Tag,
' which RbCheckedChanged copies into mShutDownOption for BtOff.
Imports System.Net
Imports System.Net.Sockets
Imports System.IO
Imports System.Net.NetworkInformation

Public Class FmOnOff
    '   WOL パケット送信
    '     0xFF*6 + MAC*16
    '     IP =255.255.255.255 (Broadcast)

    Private mXMLpath As String = "Ini.xml"
    ''' <summary>
    ''' Milliseconds for PingHost. LoadIni clamps it to 1–4000 (0 or below becomes 100), and the
    ''' command-line off path sets it to 100.
    ''' </summary>
    Private mPingTimeout As Integer

    Private mWOLServiceUrl As String = ""
    ''' <summary>
    ''' When True, Wol and ShutDown return a description of what they would send and send nothing.
    ''' </summary>
    Private mCommandTest As Boolean = False
    ''' <summary>
    ''' The option most recently picked by the radio buttons through RbCheckedChanged, read by
    ''' BtOff.
    ''' </summary>
    Private mShutDownOption As ClShutdown.ShutDownOption

    ''' <summary>
    ''' One target. An empty BCIP and a zero BCPort mean Wol's defaults, and Pw appears only as
    ''' "****" in ShutDown's result text.
    ''' </summary>
    Structure WS
        Dim IP As String
        Dim MAC As String
        Dim PcName As String
        Dim User As String
        Dim Pw As String
        Dim BCIP As String
        Dim BCPort As Integer
        Dim SDopt As ClShutdown.ShutDownOption
    End Structure

    Private mFmGrid As FmGrid2
    ''' <summary>
    ''' True while the grid window is open. BtDGV sets it, evFmGridClose clears it, and BtAdd and
    ''' FormClosing read it.
    ''' </summary>
    Private mFlFmGrid As Boolean = False

    ''' <summary>
    ''' Any failure, including an exception from Ping, yields False, so callers only branch on
    ''' reachability.
    ''' </summary>
    Private Function PingHost(ByVal Target As String, Optional ByVal Timeout As Integer = 100) As Boolean
        ' Ping.Send throws for an empty target on .NET Framework, but under Mono it pings this machine.
        If Target = "" Then Return False
        Try
            Dim p As Ping = New Ping
            Dim reply As PingReply = p.Send(Target, Timeout)
            If reply.Status = IPStatus.Success Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Service mode hands the whole request to WolService. Otherwise a magic packet goes out over
    ''' UDP and the outcome comes back as text.
    ''' </summary>
    Private Function Wol(ByVal strTarget As WS) As String
        If CbService.Checked Then Return WolService(strTarget)
        Dim OutMsg As String = ""
        Dim tmpMAC As String = strTarget.MAC
        Dim Port As Integer = strTarget.BCPort
        Dim IP As String = strTarget.BCIP

        ' Zero means no port was given (Val of an empty box gives 0), so the default port is used.
        If Port = 0 Then Port = &H900 '2304
        If IP = "" Then IP = "255.255.255.255"

        OutMsg = "MAC=" & tmpMAC & vbCrLf & "   IP=" & IP & " Port=" & Port.ToString
        ' Test mode stops before any socket is opened.
        If mCommandTest Then Return "WOL コマンドテスト : " & OutMsg


        Try
            ' 6 bytes of 0xFF plus 16 copies of the 6-byte MAC gives 102 bytes, indices 0 to 101.
            Dim messageToSend As Byte() = New Byte(101) {}
            Dim pos As Integer = 0

            For i As Integer = 1 To 6
                messageToSend(pos) = &HFF
                pos += 1
            Next

            For i As Integer = 1 To 16
                For j As Integer = 0 To 5
                    ' The MAC must be 12 hex digits with no separators, as CheckMAC produces.
                    ' Shorter or non-hex text throws here and is returned by the Catch as an error
                    ' message.
                    messageToSend(pos) = Byte.Parse(tmpMAC.Substring(j * 2, 2), System.Globalization.NumberStyles.HexNumber)
                    pos += 1
                Next
            Next
            Dim Address As IPAddress = IPAddress.Parse(IP)
            Dim ipEndPoint As New IPEndPoint(Address, Port)
            ' The Using block disposes the socket after the single datagram.
            Using udpClient As New UdpClient()

                udpClient.Send(messageToSend, messageToSend.Length, ipEndPoint)
            End Using
            Return "WOL OK : " & OutMsg
        Catch ex As Exception
            Return "WOL エラー : " & OutMsg
        End Try
    End Function

    ''' <summary>
    ''' The base URL must end with "/" because the command is appended directly, giving e.g. base +
    ''' "On MAC=001122334455 Port=9".
    ''' </summary>
    Private Function WolService(ByVal strTarget As WS) As String
        If mWOLServiceUrl = "" OrElse Strings.Right(mWOLServiceUrl, 1) <> "/" Then Return "WOLサービスのURLが無効です。" & vbCrLf & "初期設定ボタンを押して設定してください" & vbCrLf & " http://url/ " & vbCrLf & " ポートを指定している場合は http://url:port番号/"

        Dim strURL As String = mWOLServiceUrl & "On MAC=" & strTarget.MAC
        If strTarget.BCPort > 0 Then strURL &= " Port=" & strTarget.BCPort.ToString.Trim
        If strTarget.BCIP <> "" Then strURL &= " IP=" & strTarget.BCIP

        ' The reply text from Clhtml.URLread is returned after the request line so the log shows
        ' both.
        Return strURL & vbCrLf & "   " & Clhtml.URLread(strURL)

    End Function
    Private Function ShutDown(ByVal strTarget As WS) As String


        ' Even in test mode the password is masked in the returned text.
        If mCommandTest Then Return "ShutDown コマンドテスト Option=" & strTarget.SDopt.ToString & " " & vbCrLf & "   WS=" & strTarget.PcName & " User=" & strTarget.User & " PW=" & If(String.IsNullOrEmpty(strTarget.Pw), "", "****")

        Dim OutMsg As String = ""

        If Me.CbPingBeforeShutdown.Checked Then
            ' Backslashes are removed so a name such as "\\PC1" is pinged as "PC1". An unreachable
            ' host stops the shutdown before ClShutdown is created.
            If PingHost(strTarget.PcName.Replace("\", ""), mPingTimeout) = False Then
                OutMsg = "Ping " & strTarget.PcName.Replace("\", "") & "失敗、ShutDown中止"
                Return "ShutDown Option=" & strTarget.SDopt.ToString & " " & OutMsg & vbCrLf & "   WS=" & strTarget.PcName & " User=" & strTarget.User & " PW=" & If(String.IsNullOrEmpty(strTarget.Pw), "", "****")
            End If
        End If

        Dim cls As New ClShutdown

        OutMsg = cls.ShutDown(strTarget.PcName, strTarget.User, strTarget.Pw, strTarget.SDopt)
        Return "ShutDown Option=" & strTarget.SDopt.ToString & " " & OutMsg & vbCrLf & "   WS=" & strTarget.PcName & " User=" & strTarget.User & " PW=" & If(String.IsNullOrEmpty(strTarget.Pw), "", "****")

    End Function

    Private Sub FmOnOff_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '二重起動を防ぐ
        Dim ps As Process
        Dim thisPs As Process = Process.GetCurrentProcess()

        ' Single-instance check against other processes with the same name.
        For Each ps In Process.GetProcessesByName(thisPs.ProcessName)

            If ps.Id <> thisPs.Id Then
                ' No closes this window and brings the running one forward. Yes kills the other
                ' process and startup continues.
                Select Case MsgBox("すでに起動中のプロセスを終了しますか?", MsgBoxStyle.YesNo)
                    Case MsgBoxResult.No
                        '既存のウィンドウをアクティブにする
                        Me.Close()
                        AppActivate(ps.Id)
                        Exit Sub
                    Case MsgBoxResult.Yes
                        ps.Kill()
                End Select
            End If
        Next ps

        '起動パラメータ　On MAC=xxxxxxxxxxxx
        Dim com As String() = Split(Command, " ")
        Dim wsW As WS

        Select Case com.Length
            Case 1

                ' Tags must be set before any button is checked, because RbCheckedChanged copies
                ' the sender's Tag into mShutDownOption.
                RbLogOff.Tag = ClShutdown.ShutDownOption.LogOff
                RbFLogOff.Tag = ClShutdown.ShutDownOption.ForcedLogOff

                RbShutDown.Tag = ClShutdown.ShutDownOption.ShutDown
                RbFShutDown.Tag = ClShutdown.ShutDownOption.ForcedShutDown

                RbReboot.Tag = ClShutdown.ShutDownOption.Reboot
                RbFReboot.Tag = ClShutdown.ShutDownOption.ForcedReboot
                RbPowerOff.Tag = ClShutdown.ShutDownOption.PowerOff
                RbFPowerOff.Tag = ClShutdown.ShutDownOption.ForcedPowerOff


                RbFShutDown.Checked = True
                CbPW.Checked = True
                TbRes.Text = String.Format("Ver {0}.{1:00}.{2:00}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Revision)

                TbRes.Text &= vbCrLf
                ' LoadIni runs after the defaults above so the saved option and settings override
                ' them.
                LoadIni()
                BtDGV.Select()
            Case 2
                ' Form "on MAC". LCase makes the keyword case-insensitive, and default port and
                ' broadcast address apply.
                If LCase(com(0)) = "on" Then
                    wsW = New WS
                    wsW.MAC = com(1)
                    wsW.BCIP = ""
                    wsW.BCPort = 0
                    Console.WriteLine(Wol(wsW))
                End If
                Me.Close()
                Exit Sub

            Case 4
                If LCase(com(0)) = "on" Then
                    wsW = New WS
                    wsW.MAC = com(1)
                    ' Form "on MAC port ip". Val turns a non-numeric port into 0, which Wol
                    ' replaces with its default.
                    wsW.BCPort = Val(com(2))
                    wsW.BCIP = com(3)
                    Console.WriteLine(Wol(wsW))

                ElseIf LCase(com(0)) = "off" Then
                    ' Form "off pc user pw". LoadIni is skipped on this path, so the ping check
                    ' and its timeout are set here and ShutDown pings first.
                    CbPingBeforeShutdown.Checked = True
                    mPingTimeout = 100

                    Dim WS As WS = New WS
                    WS.PcName = com(1)
                    WS.User = com(2)
                    WS.Pw = com(3)
                    WS.SDopt = ClShutdown.ShutDownOption.ForcedShutDown
                    Console.WriteLine(ShutDown(WS))
                End If
                Me.Close()
                Exit Sub
            Case 5
                If LCase(com(0)) = "off" Then
                    CbPingBeforeShutdown.Checked = True
                    mPingTimeout = 100
                    Dim WS As WS = New WS
                    WS.PcName = com(1)
                    WS.User = com(2)
                    WS.Pw = com(3)
                    ' Form "off pc user pw option". Null marks option text TxToShutDownOption did
                    ' not recognise, which is reported without calling ShutDown.
                    WS.SDopt = ClShutdown.TxToShutDownOption(com(4))
                    If WS.SDopt = ClShutdown.ShutDownOption.Null Then
                        Console.WriteLine("ShutDown Optionが間違っています。")
                    Else
                        Console.WriteLine(ShutDown(WS))
                    End If
                End If

                Me.Close()
                Exit Sub
            ' Any other argument count closes without output.
            Case Else

                Me.Close()
                Exit Sub
        End Select

    End Sub
    Private Sub LoadIni()
        Dim DS1 As New Ds1
        ' A missing file leaves DS1 empty, so every GetValue returns "" and the defaults below
        ' apply. A read error returns before any control is set.
        If File.Exists(mXMLpath) Then
            Try
                DS1.ReadXml(mXMLpath)
            Catch ex As Exception
                MsgBox("XMLファイルを読めません", MsgBoxStyle.Critical)
                Exit Sub
            End Try
        End If

        Dim DV As New DataView
        DV.Table = DS1.Dt1
        ' DV.Find in GetValue searches the sort key, so sorting on "name" is required.
        DV.Sort = "name"

        mPingTimeout = Val(GetValue("PingTimeout", DV))
        ' For example, a value of 0 becomes 100, 5000 becomes 4000, and 300 stays 300.
        Select Case mPingTimeout
            Case Is < 1
                mPingTimeout = 100
            Case Is > 4000
                mPingTimeout = 4000
            Case Else
        End Select
        LbPingTimeout.Text = "Time out :" & mPingTimeout.ToString & "msec"

        'WOL
        TbPort.Text = GetValue("WOLport", DV)
        TbBC.Text = GetValue("WOLip", DV)
        mWOLServiceUrl = GetValue("WOLserviceUrl", DV)

        ' Only the exact text "True" turns service mode on.
        If GetValue("WOLservice", DV) = True.ToString Then CbService.Checked = True Else CbService.Checked = False

        'ShutDown Before Ping
        If GetValue("PingBeforeShutdown", DV) = False.ToString Then CbPingBeforeShutdown.Checked = False Else CbPingBeforeShutdown.Checked = True

        ' Unknown or missing text falls back to ForcedShutDown, the same mapping evFmGridSelected
        ' uses.
        Select Case GetValue("ShutDownOption", DV)
            Case "LogOff"
                RbLogOff.Checked = True
            Case "ShutDown"
                RbShutDown.Checked = True
            Case "Reboot"
                RbReboot.Checked = True
            Case "PowerOff"
                RbPowerOff.Checked = True

            Case "ForcedLogOff"
                RbFLogOff.Checked = True
            Case "ForcedShutDown"
                RbFShutDown.Checked = True
            Case "ForcedReboot"
                RbFReboot.Checked = True
            Case "ForcedPowerOff"
                RbFPowerOff.Checked = True
            Case Else
                RbFShutDown.Checked = True
        End Select


    End Sub

    ''' <summary>
    ''' Returns "" for an absent name, otherwise the trimmed "value" column of the matching row.
    ''' </summary>
    Private Function GetValue(ByVal name As String, ByVal DV As DataView) As String
        If DV.Find(name) = -1 Then
            Return ""
        Else
            Return DV(DV.Find(name))("value").ToString.Trim
        End If
    End Function

    Private Sub BtPing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtPing.Click

        Dim strIp As String = TbIP.Text
        TbRes.Text &= "Ping " & strIp
        If PingHost(strIp, mPingTimeout) Then
            TbRes.Text &= ": OK" & vbCrLf
        Else
            TbRes.Text &= ": Time Out" & vbCrLf
        End If
    End Sub

    ''' <summary>
    ''' Builds the target from the text boxes. An empty port or broadcast box falls back to Wol's
    ''' defaults.
    ''' </summary>
    Private Sub BtOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtOn.Click
        Dim wsW As New WS

        wsW.MAC = TbMac.Text
        wsW.BCIP = TbBC.Text
        wsW.BCPort = Val(TbPort.Text)
        TbRes.Text &= Wol(wsW) & vbCrLf
    End Sub

    Private Sub BtConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtConnect.Click

        Dim ws As New WS
        ws.User = TbUser.Text
        ws.Pw = TbPw.Text
        ws.PcName = TbWs.Text
        ' Sends the Test option, going through the same ping check and result formatting as a real
        ' shutdown.
        ws.SDopt = ClShutdown.ShutDownOption.Test
        TbRes.Text &= ShutDown(ws) & vbCrLf

    End Sub

    Private Sub BtOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtOff.Click
        Dim ws As New WS
        ws.User = TbUser.Text
        ws.Pw = TbPw.Text
        ws.PcName = TbWs.Text
        ws.SDopt = mShutDownOption
        TbRes.Text &= ShutDown(ws) & vbCrLf
    End Sub
    ''' <summary>
    ''' Raised by the grid with the chosen rows. Wol returns errors as text, so one bad row does not
    ''' stop the later ones.
    ''' </summary>
    Private Sub evFmGridRPOn(ByVal RowIndexes() As Integer)
        Dim wsW As WS
        For Each RowIndex As Integer In RowIndexes
            wsW = New WS
            wsW.MAC = mFmGrid.DGV1("colMAC", RowIndex).Value.ToString
            wsW.BCIP = mFmGrid.DGV1("colBCIP", RowIndex).Value.ToString
            wsW.BCPort = Val(mFmGrid.DGV1("colBCPort", RowIndex).Value.ToString)
            TbRes.Text &= Wol(wsW) & vbCrLf
        Next

    End Sub
    Private Sub evFmGridRPOff(ByVal RowIndexes() As Integer)
        Dim ws As WS
        For Each RowIndex As Integer In RowIndexes
            ws = New WS
            ws.User = mFmGrid.DGV1("colUser", RowIndex).Value.ToString
            ws.Pw = mFmGrid.DGV1("colPW", RowIndex).Value.ToString
            ws.PcName = mFmGrid.DGV1("colWS", RowIndex).Value.ToString
            ' Option text stored in the row is converted separately for each row.
            ws.SDopt = ClShutdown.TxToShutDownOption(mFmGrid.DGV1("colSDopt", RowIndex).Value.ToString)
            TbRes.Text &= ShutDown(ws) & vbCrLf
        Next

    End Sub

    ''' <summary>
    ''' Toggles masking of the password box between "*" and plain text.
    ''' </summary>
    Private Sub CbPW_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbPW.CheckedChanged
        If CbPW.Checked Then
            TbPw.PasswordChar = "*"c
        Else
            TbPw.PasswordChar = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Keeps at most one grid window. Handlers are attached before Show, and a second click only
    ''' focuses the open window.
    ''' </summary>
    Private Sub BtDGV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtDGV.Click
        If Not mFlFmGrid Then
            mFmGrid = New FmGrid2
            AddHandler mFmGrid.FormClosed, AddressOf evFmGridClose
            AddHandler mFmGrid.evSelected, AddressOf evFmGridSelected
            AddHandler mFmGrid.evRPOn, AddressOf evFmGridRPOn
            AddHandler mFmGrid.evRPOff, AddressOf evFmGridRPOff
            mFlFmGrid = True
            mFmGrid.Show()
        Else
            mFmGrid.Focus()
        End If
    End Sub

    Private Sub BtIni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtIni.Click
        Using ini As New FmIniSet
            ini.ShowDialog(Me)
        End Using


    End Sub

    ''' <summary>
    ''' Clearing the flag lets the next BtDGV click create a fresh window.
    ''' </summary>
    Private Sub evFmGridClose()
        mFlFmGrid = False
    End Sub

    ''' <summary>
    ''' Closes the grid window if it is still open, so it does not outlive this form.
    ''' </summary>
    Private Sub FmOnOff_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        '終了処理
        '開いたままの子画面を閉じる
        If mFlFmGrid Then mFmGrid.quit()

    End Sub

    ''' <summary>
    ''' Copies the record the grid exposes for the selected row into the text boxes and selects the
    ''' matching option button.
    ''' </summary>
    Private Sub evFmGridSelected(ByVal RowIndex As Integer)

        With mFmGrid
            TbWs.Text = .WS
            TbIP.Text = .IP
            TbMac.Text = .MAC
            TbUser.Text = .USER
            TbPw.Text = .PW
            TbPort.Text = .BCPort
            TbBC.Text = .BCIP
            Select Case .SDopt
                Case "LogOff"
                    RbLogOff.Checked = True
                Case "ShutDown"
                    RbShutDown.Checked = True
                Case "Reboot"
                    RbReboot.Checked = True
                Case "PowerOff"
                    RbPowerOff.Checked = True
                Case "ForcedLogOff"
                    RbFLogOff.Checked = True
                Case "ForcedShutDown"
                    RbFShutDown.Checked = True
                Case "ForcedReboot"
                    RbFReboot.Checked = True
                Case "ForcedPowerOff"
                    RbFPowerOff.Checked = True
                Case Else
                    RbFShutDown.Checked = True
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Runs for every CheckedChanged of the eight buttons and relies on the Tags set in
    ''' FmOnOff_Load.
    ''' </summary>
    Private Sub RbCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbFShutDown.CheckedChanged, RbShutDown.CheckedChanged, RbReboot.CheckedChanged, RbPowerOff.CheckedChanged, RbLogOff.CheckedChanged, RbFReboot.CheckedChanged, RbFPowerOff.CheckedChanged, RbFLogOff.CheckedChanged
        mShutDownOption = sender.tag
        ' XMLにセーブする必要なし 
    End Sub

    ''' <summary>
    ''' Appends the text-box values as a new row of the grid's table, opening the grid window first
    ''' if needed.
    ''' </summary>
    Private Sub BtAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtAdd.Click

        If Not mFlFmGrid Then BtDGV.PerformClick()

        ' While the new-row line is shown, Count - 1 is the index the added row will take. A grid
        ' holding only that line has Count 1, giving 0.
        Dim RowIndex As Integer = mFmGrid.DGV1.Rows.Count - 1

        Dim Dt2Row As Ds2.Dt2Row = mFmGrid.Ds2.Dt2.NewDt2Row
        With Dt2Row
            ' Each text field is cut to 20 characters before storing.
            .WS = CheckLength(TbWs.Text, 20)
            .IP = CheckLength(TbIP.Text, 20)
            .User = CheckLength(TbUser.Text, 20)
            .PW = CheckLength(TbPw.Text, 20)
            ' MAC and port are normalized and written back so the boxes show what is stored.
            ' Invalid input becomes "".
            TbMac.Text = CheckMAC(TbMac.Text)
            .MAC = TbMac.Text
            .BCIP = CheckLength(TbBC.Text, 20)
            TbPort.Text = CheckPort(TbPort.Text)
            .BCPort = TbPort.Text
            .SDopt = mShutDownOption.ToString
        End With

        ' Under Mono a grid that has its new-row line while its first row is bound adds blank rows, as
        ' FmGrid2_Load notes, so the line is turned on again once the row is in. Row 1 is then the
        ' new-row line, which can't be removed, where the Windows grid has an extra row.
        If RowIndex = 0 Then mFmGrid.DGV1.AllowUserToAddRows = False
        mFmGrid.Ds2.Dt2.Rows.Add(Dt2Row)
        mFmGrid.DGV1.AllowUserToAddRows = True
        mFmGrid.SetOptionComboBox(RowIndex)

        ' Moves the current cell to the first cell of the added row.
        mFmGrid.DGV1.CurrentCell = mFmGrid.DGV1.Rows(RowIndex).Cells(0)

        If RowIndex = 0 AndAlso Not mFmGrid.DGV1.Rows(1).IsNewRow Then mFmGrid.DGV1.Rows.RemoveAt(1)

    End Sub

    Private Sub TbIP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TbIP.KeyPress
        If e.KeyChar = vbCr Then
            BtPing.Select()
            e.Handled = True
        End If

    End Sub


    ''' <summary>
    ''' Keeps trimmed text with a positive value and at most 5 characters. For example, "9" stays
    ''' "9", while "0", "abc" and "123456" give "".
    ''' </summary>
    Private Function CheckPort(ByVal Tx As String) As String

        Tx = Tx.Trim
        If Val(Tx) > 0 AndAlso Len(Tx) < 6 Then Return Tx
        Return ""

    End Function

    ''' <summary>
    ''' Truncates from the left end, e.g. a 25-character name keeps its first 20 characters.
    ''' </summary>
    Private Function CheckLength(ByVal Tx As String, ByVal Length As Integer) As String
        If Len(Tx) > Length Then Return Strings.Left(Tx, Length)
        Return Tx
    End Function
    ''' <summary>
    ''' Strips spaces, hyphens and colons, e.g. "00-11-22-33-44-55" becomes "001122334455". Any
    ''' other length or a non-hex character gives "".
    ''' </summary>
    Private Function CheckMAC(ByRef Tx As String) As String
        Tx = Tx.Replace(" ", "")
        Tx = Tx.Replace("-", "")
        Tx = Tx.Replace(":", "")
        If Len(Tx) <> 12 Then Return ""
        For i As Integer = 1 To 12
            Dim s1 As String = Mid(Tx, i, 1)
            Select Case s1
                Case 0 To 9
                    Continue For
                Case "a" To "f"
                    Continue For
                Case "A" To "F"
                    Continue For
                Case Else
                    Return ""
            End Select
        Next i

        Return Tx
    End Function


    ''' <summary>
    ''' Enter normalizes the MAC and moves to the port box. Handled keeps the key from reaching the
    ''' box.
    ''' </summary>
    Private Sub TbMac_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TbMac.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
            TbMac.Text = CheckMAC(TbMac.Text)
            TbPort.Select()
        End If
    End Sub

    ''' <summary>
    ''' Enter validates the port and moves to the broadcast box.
    ''' </summary>
    Private Sub TbPort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TbPort.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
            TbPort.Text = CheckPort(TbPort.Text)
            TbBC.Select()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus on to the power-on button.
    ''' </summary>
    Private Sub TbBC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TbBC.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
            BtOn.Select()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves on to the user box, continuing the chain that ends at the shutdown button.
    ''' </summary>
    Private Sub TbWs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TbWs.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
            TbUser.Select()
        End If
    End Sub

    Private Sub TbUser_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TbUser.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
            TbPw.Select()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus to the shutdown button without submitting.
    ''' </summary>
    Private Sub TbPw_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TbPw.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
            BtOff.Select()
        End If
    End Sub

End Class
