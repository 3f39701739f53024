Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports RemoteOnOff
Imports Xunit

''' <summary>
''' RemoteOnOff's windows, made in this process and driven through their own handlers, in
''' a working folder of each test's own.
''' </summary>
Public Class WindowTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance per test, so each test gets its own uniquely named temp folder
    ''' and no Ini.xml or GridData.xml carries over.
    ''' </summary>
    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "RemoteOnOff" & Guid.NewGuid().ToString("N"))).FullName

    Public Sub New()
        ' The helpers write Ini.xml and GridData.xml by relative name, and the windows are
        ' expected to find them here, so this must run first.
        Environment.CurrentDirectory = Folder
    End Sub

    ''' <summary>
    ''' Closes every form the test left open, then leaves Folder so that it can be deleted with all
    ''' its files.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToArray takes a copy first, because disposing a form removes it from OpenForms during
        ' the loop.
        For Each Open As Form In Application.OpenForms.Cast(Of Form).ToArray()
            Open.Dispose()
        Next
        ' Moves the working directory out of Folder before the recursive delete.
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Writes Ini.xml as FmIniSet does, from pairs of name and value.
    ''' </summary>
    Private Shared Sub WriteIni(ParamArray Settings As String())
        ' Going through Ds1 gives the file the same data set name, table and columns that the
        ' program reads.
        Dim Ini As New Ds1
        ' Settings alternate name and value; an odd count would throw at Settings(i + 1).
        For i = 0 To Settings.Length - 1 Step 2
            Ini.Dt1.Rows.Add(Settings(i), Settings(i + 1))
        Next
        Ini.WriteXml("Ini.xml")
    End Sub

    ''' <summary>
    ''' Writes GridData.xml with two PCs, both to wake at 127.0.0.1 on Port.
    ''' </summary>
    Private Shared Sub WriteGrid(Optional Port As Integer = 9)
        Dim Data As New Ds2
        Data.Dt2.Rows.Add("memo1", "\\127.0.0.1", "127.0.0.1", "u1", "p1", "001122334455", "127.0.0.1", Port.ToString, "Reboot")
        Data.Dt2.Rows.Add("memo2", "\\127.0.0.2", "127.0.0.2", "u2", "p2", "001122334455", "127.0.0.1", Port.ToString, "LogOff")
        Data.WriteXml("GridData.xml")
    End Sub

    ''' <summary>
    ''' The main window as a start without arguments makes it: FmOnOff_Load gives each option button
    ''' its option as Tag, then LoadIni reads Ini.xml. (Under the test host Load sees the host's
    ''' arguments and closes.)
    ''' </summary>
    Private Shared Function OpenWindow() As FmOnOff
        ' The form is never shown here, so Load never fires; the two steps below do its work by
        ' hand.
        Dim Window As New FmOnOff
        For Each Rb In Window.GbShutDown.Controls.OfType(Of RadioButton)()
            ' Each button's Text must be exactly a ShutDownOption name, or Parse throws.
            Rb.Tag = [Enum].Parse(GetType(ClShutdown.ShutDownOption), Rb.Text)
        Next
        ' LoadIni is private, so it is reached through reflection; an exception inside it surfaces
        ' wrapped in TargetInvocationException.
        GetType(FmOnOff).GetMethod("LoadIni", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Window, Nothing)
        Return Window
    End Function

    ''' <summary>
    ''' What the main window shows of Ini.xml: ping timeout, WOL port and address, service box,
    ''' ping-before-shutdown box and the checked option button.
    ''' </summary>
    Private Shared Function ShownSettings(Window As FmOnOff) As String()
        ' Single throws unless exactly one option button is checked, so each call also checks that
        ' LoadIni leaves one option chosen.
        Return {Window.LbPingTimeout.Text, Window.TbPort.Text, Window.TbBC.Text, Window.CbService.Checked.ToString, Window.CbPingBeforeShutdown.Checked.ToString,
                Window.GbShutDown.Controls.OfType(Of RadioButton).Single(Function(Rb) Rb.Checked).Text}
    End Function

    Private Shared Function Grid(Window As FmOnOff) As FmGrid2
        ' Reads the private field that BtDGV fills with the grid window; before that click it
        ' yields Nothing.
        Return DirectCast(GetType(FmOnOff).GetField("mFmGrid", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Window), FmGrid2)
    End Function

    Private Shared Function Column(Window As FmGrid2, Name As String) As String()
        ' Skips the grid's empty new-row line; DBNull cells come out as "" because DBNull.ToString
        ' is empty.
        Return Window.DGV1.Rows.Cast(Of DataGridViewRow).Where(Function(Row) Not Row.IsNewRow).Select(Function(Row) Row.Cells(Name).Value.ToString).ToArray()
    End Function

    ''' <summary>
    ''' A click on a button or menu item, raised as the control raises it.
    ''' </summary>
    Private Shared Sub Click(Target As Object)
        ' Invokes the control's own protected OnClick(EventArgs), so Click handlers run as they
        ' would for a real click, with the window never shown.
        Target.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {GetType(EventArgs)}, Nothing).Invoke(Target, {EventArgs.Empty})
    End Sub

    Private Shared Function PressEnter(Box As TextBox) As Boolean
        ' ChrW(13) is the character that Enter produces.
        Dim Key As New KeyPressEventArgs(ChrW(13))
        ' OnKeyPress is declared on Control, and Invoke dispatches virtually, so the box's
        ' KeyPress handlers fire as for typed input.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Box, {Key})
        ' True means the window's handler marked the key as handled.
        Return Key.Handled
    End Function

    ''' <summary>
    ''' What Act prints, where the WMI stand-in writes.
    ''' </summary>
    Private Shared Function ConsoleOf(Act As Action) As String
        ' Console.Out is restored in Finally even if Act throws, so output printed afterwards is
        ' not captured.
        Dim Saved As TextWriter = Console.Out
        Using Capture As New StringWriter
            Console.SetOut(Capture)
            Try
                Act()
            Finally
                Console.SetOut(Saved)
            End Try
            Return Capture.ToString()
        End Using
    End Function

    ''' <summary>
    ''' Once a window that Find picks is open (a dialog or a message box), Act runs on it from the
    ''' loop that waits for it.
    ''' </summary>
    Private Shared Sub WhenOpen(Find As Func(Of Form, Boolean), Act As Action(Of Form))
        ' A Windows Forms timer ticks only while a message loop runs, which is the loop of the
        ' dialog or message box that the tested click opens.
        Dim Poll As New Timer With {.Interval = 100}
        AddHandler Poll.Tick, Sub()
                                  Dim Found As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Find)
                                  If Found Is Nothing Then Return
                                  ' Disposed before Act so it cannot tick again while the found
                                  ' window is closing; at most one window is acted on.
                                  Poll.Dispose()
                                  Act(Found)
                              End Sub
        ' Call WhenOpen before the click that opens the window, because that click blocks until
        ' the window closes.
        Poll.Start()
    End Sub

    <Fact>
    Public Sub StartShowsTheSettingsOfIniXmlOrTheDefaults()
        Using Window As FmOnOff = OpenWindow()
            ' With no Ini.xml present, the window shows its defaults: empty port and address,
            ' service off, ping before shutdown on, and ForcedShutDown.
            Assert.Equal({"Time out :100msec", "", "", "False", "True", "ForcedShutDown"}, ShownSettings(Window))
        End Using
        ' PingTimeout 5000 in the file is expected to show as 4000 msec rather than as written;
        ' the other values show as written.
        WriteIni("PingTimeout", "5000", "WOLport", "9", "WOLip", "127.0.0.1", "WOLserviceUrl", "http://127.0.0.1:1/", "WOLservice", "True", "PingBeforeShutdown", "False", "ShutDownOption", "Reboot")
        Using Window As FmOnOff = OpenWindow()
            Assert.Equal({"Time out :4000msec", "9", "127.0.0.1", "True", "False", "Reboot"}, ShownSettings(Window))
        End Using
    End Sub

    <Fact>
    Public Sub PasswordBoxHidesAndShowsThePasswordAndEnterChecksMacAndPort()
        Using Window As FmOnOff = OpenWindow()
            ' Checking the box masks the password with '*', and unchecking sets PasswordChar back
            ' to ChrW(0), which shows the text.
            Window.CbPW.Checked = True
            Assert.Equal("*"c, Window.TbPw.PasswordChar)
            Window.CbPW.Checked = False
            Assert.Equal(ChrW(0), Window.TbPw.PasswordChar)
            Window.TbMac.Text = "00-11-22-33-44-55"
            ' Enter turns 00-11-22-33-44-55 into 001122334455 and marks the key handled.
            Assert.True(PressEnter(Window.TbMac))
            Assert.Equal("001122334455", Window.TbMac.Text)
            Window.TbPort.Text = "123456"
            ' 123456 is above 65535, the highest port number, so Enter empties the box.
            Assert.True(PressEnter(Window.TbPort))
            Assert.Equal("", Window.TbPort.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PingShowsOkForThisMachineAndTimeOutForAnUnknownOrEmptyOne()
        Using Window As FmOnOff = OpenWindow()
            Window.TbIP.Text = "127.0.0.1"
            ' Each ping appends one line to TbRes; an unknown or empty address reports Time Out
            ' instead of throwing.
            Click(Window.BtPing)
            Window.TbIP.Text = "no-such-pc.invalid"
            Click(Window.BtPing)
            Window.TbIP.Text = ""
            Click(Window.BtPing)
            Assert.Equal("Ping 127.0.0.1: OK" & vbCrLf & "Ping no-such-pc.invalid: Time Out" & vbCrLf & "Ping : Time Out" & vbCrLf, Window.TbRes.Text)
        End Using
    End Sub

    <Fact>
    Public Sub OnWakesDirectlyOrThroughTheWolService()
        ' Direct wake: the port and address in the window go straight to the listener.
        Using Pc As New WakeListener, Window As FmOnOff = OpenWindow()
            Window.TbMac.Text = "001122334455"
            Window.TbPort.Text = Pc.Port.ToString
            Window.TbBC.Text = "127.0.0.1"
            Click(Window.BtOn)
            Assert.Equal("WOL OK : MAC=001122334455" & vbCrLf & "   IP=127.0.0.1 Port=" & Pc.Port & vbCrLf, Window.TbRes.Text)
            Pc.AssertMagicPacket()
        End Using

        ' Runs WOLService in this process on a free port, and Ini.xml points the window at its
        ' URL, so the service sends the packet.
        Dim Service As New ServiceUnderTest
        Service.StartOnFreePort()
        Try
            Dim Url As String = "http://127.0.0.1:" & Service.Port & "/"
            Using Pc As New WakeListener
                WriteIni("WOLservice", "True", "WOLserviceUrl", Url, "WOLport", Pc.Port.ToString, "WOLip", "127.0.0.1")
                Using Window As FmOnOff = OpenWindow()
                    Window.TbMac.Text = "001122334455"
                    Click(Window.BtOn)
                    ' The report holds the request line, then the service's reply in the form
                    ' ok,MAC,port,IP, then an extra blank line.
                    Assert.Equal(Url & "On MAC=001122334455 Port=" & Pc.Port & " IP=127.0.0.1" & vbCrLf & "   ok,001122334455," & Pc.Port & ",127.0.0.1" & vbCrLf & vbCrLf, Window.TbRes.Text)
                    Pc.AssertMagicPacket()
                End Using
            End Using
        Finally
            ' Stopped in Finally so the port is released even when an assertion fails.
            Service.StopService()
        End Try
        ' Same Ini.xml, but the service is stopped, so the report ends in error.
        Using Window As FmOnOff = OpenWindow()
            Window.TbMac.Text = "001122334455"
            Click(Window.BtOn)
            Assert.EndsWith("   error" & vbCrLf, Window.TbRes.Text)
        End Using

        ' This URL, which lacks the trailing slash the working one had, is expected to start the
        ' report with the invalid-URL message.
        WriteIni("WOLservice", "True", "WOLserviceUrl", "http://127.0.0.1:1")
        Using Window As FmOnOff = OpenWindow()
            Window.TbMac.Text = "001122334455"
            Click(Window.BtOn)
            Assert.StartsWith("WOLサービスのURLが無効です。", Window.TbRes.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectionTestAndOffReachWmiWithTheChosenOptionAfterAPing()
        Using Window As FmOnOff = OpenWindow()
            Window.TbWs.Text = "\\127.0.0.1"
            Window.TbUser.Text = "user"
            Window.TbPw.Text = "pw"
            ' The connection test pings and connects but calls no Win32Shutdown, so the console
            ' stays empty.
            Assert.Equal("", ConsoleOf(Sub() Click(Window.BtConnect)))
            Assert.Equal("ShutDown Option=Test 接続 OK" & vbCrLf & "   WS=\\127.0.0.1 User=user PW=****" & vbCrLf, Window.TbRes.Text)
            Window.RbReboot.Checked = True
            ' Choosing Reboot makes Off send Flags=2; in this process the console ends lines with
            ' Environment.NewLine.
            Assert.Equal("WMI stand-in: Win32Shutdown 127.0.0.1 Flags=2" & Environment.NewLine, ConsoleOf(Sub() Click(Window.BtOff)))
            Assert.EndsWith("ShutDown Option=Reboot OK" & vbCrLf & "   WS=\\127.0.0.1 User=user PW=****" & vbCrLf, Window.TbRes.Text)
            Window.TbWs.Text = "\\no-such-pc.invalid"
            ' The name does not resolve, so the ping fails and WMI is never reached.
            Assert.Equal("", ConsoleOf(Sub() Click(Window.BtOff)))
            Assert.EndsWith("ShutDown Option=Reboot Ping no-such-pc.invalid失敗、ShutDown中止" & vbCrLf & "   WS=\\no-such-pc.invalid User=user PW=****" & vbCrLf, Window.TbRes.Text)
            Window.TbWs.Text = ""
            Assert.Equal("", ConsoleOf(Sub() Click(Window.BtConnect)))
            ' With an empty WS, the ping message names no host.
            Assert.EndsWith("ShutDown Option=Test Ping 失敗、ShutDown中止" & vbCrLf & "   WS= User=user PW=****" & vbCrLf, Window.TbRes.Text)
        End Using
        ' With PingBeforeShutdown False, Off skips the ping, so the same unresolvable name is
        ' reported as a connection failure.
        WriteIni("PingBeforeShutdown", "False")
        Using Window As FmOnOff = OpenWindow()
            Window.TbWs.Text = "\\no-such-pc.invalid"
            Click(Window.BtOff)
            Assert.StartsWith("ShutDown Option=ForcedShutDown 接続失敗", Window.TbRes.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AddPutsTheFieldsIntoTheGridAsACheckedRow()
        Using Window As FmOnOff = OpenWindow()
            ' Opens the grid window that Grid reads.
            Click(Window.BtDGV)
            Window.TbWs.Text = "\\127.0.0.3"
            Window.RbReboot.Checked = True
            ' Only the filled field and the option reach the row, and Dt2 gains that one row.
            Click(Window.BtAdd)
            Assert.Equal({"\\127.0.0.3"}, Column(Grid(Window), "colWS"))
            Assert.Equal({"Reboot"}, Column(Grid(Window), "OptComboBox"))
            Assert.Equal(1, Grid(Window).Ds2.Dt2.Rows.Count)
        End Using
        ' Two saved rows, so the row added next is grid row 2.
        WriteGrid()
        Using Window As FmOnOff = OpenWindow()
            Click(Window.BtDGV)
            Window.TbWs.Text = "\\127.0.0.3"
            Window.TbIP.Text = "127.0.0.3"
            ' 25 letters; the grid keeps the first 20, a-user-name-of-25-le.
            Window.TbUser.Text = "a-user-name-of-25-letters"
            Window.TbPw.Text = "pw"
            Window.TbMac.Text = "00-11-22-33-44-55"
            Window.TbPort.Text = " 9 "
            Window.TbBC.Text = "127.0.0.1"
            Window.RbPowerOff.Checked = True
            Click(Window.BtAdd)
            Dim Row As DataGridViewRow = Grid(Window).DGV1.Rows(2)
            ' Cells: Tx empty, the fields cleaned (dashes dropped from the MAC, " 9 " trimmed to
            ' 9), then the option in both SDopt and the combo column.
            Assert.Equal({"", "\\127.0.0.3", "127.0.0.3", "a-user-name-of-25-le", "pw", "001122334455", "127.0.0.1", "9", "PowerOff", "PowerOff"}, Row.Cells.Cast(Of DataGridViewCell).Select(Function(Cell) Cell.Value.ToString))
            ' A 10-digit MAC and port 0 are refused: both boxes are emptied, and the new row gets
            ' an empty MAC.
            Window.TbMac.Text = "0011223344"
            Window.TbPort.Text = "0"
            Click(Window.BtAdd)
            Assert.Equal("", Window.TbMac.Text)
            Assert.Equal("", Window.TbPort.Text)
            ' Four rows: the two saved ones, the first add and this one with an empty MAC.
            Assert.Equal({"001122334455", "001122334455", "001122334455", ""}, Column(Grid(Window), "colMAC"))
        End Using
    End Sub

    <Fact>
    Public Sub SettingsDialogShowsIniXmlAndWritesItsChangesOnClose()
        WriteIni("PingTimeout", "500", "WOLport", "9")
        Dim Shown As String = Nothing
        ' Registered before the click, because BtIni shows FmIniSet modally and Click returns only
        ' after the dialog closes.
        WhenOpen(Function(Open) TypeOf Open Is FmIniSet,
                 Sub(Open)
                     Dim Dialog As FmIniSet = DirectCast(Open, FmIniSet)
                     ' Records what the dialog showed from Ini.xml: 500, 9, and ForcedShutDown,
                     ' since no option was saved.
                     Shown = Dialog.TbPingTimeout.Text & "," & Dialog.TbWOLport.Text & "," & Dialog.RbFShutDown.Checked
                     Dialog.TbPingTimeout.Text = "250"
                     Dialog.TbWOLip.Text = "127.0.0.1"
                     Dialog.TbWOLServiceUrl.Text = "http://127.0.0.1:8080/"
                     Dialog.CbWOLService.Checked = True
                     Dialog.CbPingBeforeShutdown.Checked = False
                     Dialog.RbPowerOff.Checked = True
                     ' Closed without pressing any button; the test expects the close itself to
                     ' write Ini.xml.
                     Dialog.Close()
                 End Sub)
        Using Window As FmOnOff = OpenWindow()
            Click(Window.BtIni)
        End Using
        ' Checked after the Using block, because the handler ran during Click.
        Assert.Equal("500,9,True", Shown)
        Using Window As FmOnOff = OpenWindow()
            ' A new window reads the saved file: 250 shows as written, and so do the address,
            ' service box, ping box and PowerOff.
            Assert.Equal({"Time out :250msec", "9", "127.0.0.1", "True", "False", "PowerOff"}, ShownSettings(Window))
        End Using
    End Sub

    <Fact>
    Public Sub GridLoadsGridDataChecksEditsAndSavesOnCloseWhenAsked()
        WriteGrid()
        Using Window As FmOnOff = OpenWindow()
            Click(Window.BtDGV)
            Dim Table As FmGrid2 = Grid(Window)
            Assert.Equal({"memo1", "memo2"}, Column(Table, "colTx"))
            Assert.Equal({"Reboot", "LogOff"}, Column(Table, "OptComboBox"))
            ' Each committed edit is checked: dashes are removed from a MAC, while a MAC with
            ' non-hex letters and a port above 65535 are emptied.
            Table.DGV1("colMAC", 0).Value = "00-11-22-33-44-77"
            Table.DGV1("colMAC", 1).Value = "0011223344ZZ"
            Table.DGV1("colBCPort", 0).Value = "123456"
            ' A 25-letter memo, which the grid cuts to 20 letters.
            Table.DGV1("colTx", 1).Value = "a memo of 25 letters, cut"
            Table.DGV1("OptComboBox", 1).Value = "PowerOff"
            ' colSDopt and OptComboBox mirror each other, so setting one updates the other.
            Table.DGV1("colSDopt", 0).Value = "ShutDown"
            Assert.Equal("ShutDown", Table.DGV1("OptComboBox", 0).Value)
            ' Presses Yes in the box titled 終了, so the grid saves GridData.xml as it closes.
            WhenOpen(Function(Open) Open.Text = "終了", Sub(Open) Open.Controls.OfType(Of Button)().First(Function(B) B.Text = "Yes").PerformClick())
            Table.Close()
        End Using
        Dim Saved As New Ds2
        Saved.ReadXml("GridData.xml")
        ' Row 0 is saved with its cleaned MAC, an empty BCPort and the ShutDown set through
        ' colSDopt.
        Assert.Equal({"memo1", "001122334477", "", "ShutDown"}, {"Tx", "MAC", "BCPort", "SDopt"}.Select(Function(Name) Saved.Dt2.Rows(0)(Name).ToString))
        ' Row 1 is saved with its memo cut, an empty MAC, BCPort still 9 and the PowerOff set
        ' through the combo.
        Assert.Equal({"a memo of 25 letters", "", "9", "PowerOff"}, {"Tx", "MAC", "BCPort", "SDopt"}.Select(Function(Name) Saved.Dt2.Rows(1)(Name).ToString))
    End Sub

    <Fact>
    Public Sub RowMenuCutsCopiesPastesInsertsDeletesAndAddsRows()
        WriteGrid()
        Using Window As FmOnOff = OpenWindow()
            Click(Window.BtDGV)
            Dim Table As FmGrid2 = Grid(Window)
            ' memo2 is copied, and Upaste at row 0 inserts it above that row, giving memo2, memo1,
            ' memo2.
            Table.DGV1.CurrentCell = Table.DGV1(0, 1)
            Click(Table.copy)
            Table.DGV1.CurrentCell = Table.DGV1(0, 0)
            Click(Table.Upaste)
            Assert.Equal({"memo2", "memo1", "memo2"}, Column(Table, "colTx"))
            Assert.Equal({"LogOff", "Reboot", "LogOff"}, Column(Table, "colSDopt"))
            ' After each edit of the rows, the combo column must still match colSDopt.
            Assert.Equal(Column(Table, "colSDopt"), Column(Table, "OptComboBox"))

            Table.DGV1.CurrentCell = Table.DGV1(0, 1)
            ' Cut removes memo1; Lpaste at row 0 then puts it back below that row.
            Click(Table.Cut)
            Assert.Equal({"memo2", "memo2"}, Column(Table, "colTx"))
            Table.DGV1.CurrentCell = Table.DGV1(0, 0)
            Click(Table.Lpaste)
            Assert.Equal({"memo2", "memo1", "memo2"}, Column(Table, "colTx"))
            Assert.Equal(Column(Table, "colSDopt"), Column(Table, "OptComboBox"))

            Table.DGV1.CurrentCell = Table.DGV1(0, 1)
            Click(Table.copy)
            Table.DGV1.CurrentCell = Table.DGV1(0, 2)
            ' paste overwrites the current row 2 with the copied memo1 instead of inserting a row.
            Click(Table.paste)
            Assert.Equal({"memo2", "memo1", "memo1"}, Column(Table, "colTx"))

            Table.DGV1.CurrentCell = Table.DGV1(0, 0)
            Click(Table.delete)
            Assert.Equal({"memo1", "memo1"}, Column(Table, "colTx"))
            Table.DGV1.CurrentCell = Table.DGV1(0, 1)
            ' Leaves the cell in edit mode, so addRow is tested while an edit is open; it inserts
            ' an empty row above row 1.
            Table.DGV1.BeginEdit(True)
            Click(Table.addRow)
            Assert.Equal({"memo1", "", "memo1"}, Column(Table, "colTx"))
            Assert.Equal(Column(Table, "colSDopt"), Column(Table, "OptComboBox"))
            ' Select() returns only rows that are not deleted, so Dt2 holds exactly the three rows
            ' shown.
            Assert.Equal(3, Table.Ds2.Dt2.Select().Length)
        End Using

        ' Sorted, the grid's rows are not in Dt2's order: inserts go above the chosen row in Dt2, and
        ' pastes fill their own rows.
        WriteGrid()
        Using Window As FmOnOff = OpenWindow()
            Click(Window.BtDGV)
            Dim Table As FmGrid2 = Grid(Window)
            ' Sorting by memo in descending order puts memo2 at grid row 0, while Dt2 keeps memo1
            ' first.
            Table.DGV1.Sort(Table.DGV1.Columns("colTx"), System.ComponentModel.ListSortDirection.Descending)
            Table.DGV1.CurrentCell = Table.DGV1(0, 0)
            Click(Table.addRow)
            ' Inserting at grid row 0 (memo2) places the new row just above memo2 in Dt2, between
            ' memo1 and memo2.
            Assert.Equal({"memo1", "", "memo2"}, Table.Ds2.Dt2.Select().Select(Function(Row) Row("Tx").ToString))
            Table.DGV1.CurrentCell = Table.DGV1(0, 1)
            Click(Table.copy)
            Table.DGV1.CurrentCell = Table.DGV1(0, 0)
            Table.DGV1.BeginEdit(True)
            Click(Table.Upaste)
            ' The grid stays sorted in descending order: the pasted memo1 copy sorts beside the
            ' other memo1, and the empty row stays last.
            Assert.Equal({"memo2", "memo1", "memo1", ""}, Column(Table, "colTx"))
            Assert.Equal({"LogOff", "Reboot", "Reboot", ""}, Column(Table, "colSDopt"))
            Table.DGV1.CurrentCell = Table.DGV1(0, 0)
            Click(Table.copy)
            Table.DGV1.CurrentCell = Table.DGV1(0, 3)
            Click(Table.paste)
            ' Pasting memo2 over the empty row 3 fills only that row; it then sorts to the top,
            ' giving LogOff, LogOff, Reboot, Reboot.
            Assert.Equal({"LogOff", "LogOff", "Reboot", "Reboot"}, Column(Table, "colSDopt"))
            Assert.Equal(Column(Table, "colSDopt"), Column(Table, "OptComboBox"))
        End Using
    End Sub

    <Fact>
    Public Sub EnteringARowFillsTheMainWindow()
        WriteGrid()
        Using Window As FmOnOff = OpenWindow()
            Click(Window.BtDGV)
            ' Making a cell in row 1 current copies that PC's fields into the main window and
            ' checks its option button.
            Grid(Window).DGV1.CurrentCell = Grid(Window).DGV1(1, 1)
            Assert.Equal({"\\127.0.0.2", "127.0.0.2", "001122334455", "u2", "p2", "9", "127.0.0.1"}, {Window.TbWs.Text, Window.TbIP.Text, Window.TbMac.Text, Window.TbUser.Text, Window.TbPw.Text, Window.TbPort.Text, Window.TbBC.Text})
            Assert.True(Window.RbLogOff.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub RowMenuOnAndOffActOnTheSelectedRows()
        Using Pc As New WakeListener
            ' Both rows wake at the listener's port, so one packet is expected per selected row.
            WriteGrid(Pc.Port)
            Using Window As FmOnOff = OpenWindow()
                Click(Window.BtDGV)
                Dim Table As FmGrid2 = Grid(Window)
                Table.DGV1.Rows(0).Selected = True
                Table.DGV1.Rows(1).Selected = True
                ' On acts on every selected row, here both.
                Click(Table.RPOn)
                Pc.AssertMagicPacket()
                Pc.AssertMagicPacket()
                Dim Printed As String = ConsoleOf(Sub() Click(Table.RPOff))
                Assert.Contains("WMI stand-in: Win32Shutdown 127.0.0.1 Flags=2", Printed)
                Assert.Contains("WMI stand-in: Win32Shutdown 127.0.0.2 Flags=0", Printed)
                ' One WOL OK line for each of the two rows.
                Assert.Equal(2, Window.TbRes.Lines.Count(Function(Line) Line.StartsWith("WOL OK : MAC=001122334455")))
                Assert.Contains("ShutDown Option=LogOff OK", Window.TbRes.Text)
            End Using
        End Using
    End Sub
End Class
