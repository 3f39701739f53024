Imports System
Imports System.IO
Imports System.ServiceProcess
Imports System.Net.Sockets


''' <summary>
''' Service that serves files from its own base directory over HTTP and sends Wake-on-LAN magic
''' packets, either for one target given in the URL or for each ON line in a list file under that
''' directory.
''' </summary>
Public Class WOLService

    ''' <summary>
    ''' Loop condition for ListenerLoop, checked before each blocking wait for a request.
    ''' </summary>
    Dim mLoop As Boolean = True
    Dim mListener As System.Net.HttpListener
    ''' <summary>
    ''' One wake target: MAC as hex text, UDP port (0 lets Wol pick its default) and destination
    ''' address (empty lets Wol use the limited broadcast address).
    ''' </summary>
    Private Structure WOLset
        Dim Mac As String
        Dim Port As Integer
        Dim IP As String

        ''' <summary>
        ''' Fills the implicit return variable Setting from the three arguments and returns it; the
        ''' instance it is called on is not changed.
        ''' </summary>
        Function Setting(mac As String, port As Integer, bc As String) As WOLset
            Setting.Mac = mac
            Setting.Port = port
            Setting.IP = bc
        End Function
    End Structure
    ''' <summary>
    ''' Kept as a string because an empty value means the prefix carries no port.
    ''' </summary>
    Private mPort As String
    Private mIniFile As String
    ''' <summary>
    ''' Base directory with a trailing separator, so Ini.xml, the default Log folder and every
    ''' served file path can be built by plain concatenation.
    ''' </summary>
    Private mRoot As String
    Private mPreFix As String
    Private mLogDir As String
    Private mThread As System.Threading.Thread

    Protected Overrides Sub OnStart(ByVal args() As String)

        mRoot = AppDomain.CurrentDomain.BaseDirectory
        If Not mRoot.EndsWith(Path.DirectorySeparatorChar.ToString()) Then mRoot &= Path.DirectorySeparatorChar


        mPort = "8080"
        mLogDir = mRoot + "Log"
        mIniFile = mRoot + "Ini.xml"

        ' An existing Ini.xml overrides the defaults; otherwise the defaults are written out so
        ' the next start finds the file. The load or save is logged to whichever log directory is
        ' then in effect.
        Dim Ini As New clXML
        If File.Exists(mIniFile) Then
            Dim mem As clXML.Member = Ini.LoadXML(mIniFile)
            mPort = mem.Mport
            mLogDir = mem.Mlog
            SaveLogMonth("Load Ini.xml Port:" & mPort & " LogPath:" & mLogDir, mLogDir)
        Else
            Ini.SaveXML(mIniFile, New clXML.Member(mPort, mLogDir))
            SaveLogMonth("Save Ini.xml Port:" & mPort & " LogPath:" & mLogDir, mLogDir)
        End If

        If mPort = "" Then
            mPreFix = "http://*/"
        Else
            mPreFix = "http://*:" & mPort & "/"
        End If
        Try

            ' The Nothing checks let a repeated OnStart keep the listener and thread it already
            ' has.
            If mListener Is Nothing Then
                mListener = New System.Net.HttpListener
                mListener.Prefixes.Add(mPreFix)
                mListener.Start()
            End If

            If mThread Is Nothing Then
                '非同期でリクエストを受け取るスレッドを作成
                mThread = New System.Threading.Thread(
                            New System.Threading.ThreadStart(
                            Sub()
                                ListenerLoop()
                            End Sub))
                mThread.Start()
                SaveLogMonth("Start Port:" & mPort, mLogDir)
            End If
        Catch ex As Exception
            SaveLogMonth("Err " & ex.Message, mLogDir)
            ' Closes whatever was created before the failure and resets the fields to Nothing, so
            ' the next start builds them fresh.
            OnStop()
            ' Thrown on, so that a service that can't listen fails to start instead of running idle.
            Throw
        End Try

    End Sub

    Protected Overrides Sub OnStop()
        ' Both fields are reset to Nothing so that OnStart's checks create new objects.
        If Not mThread Is Nothing Then
            mThread.Abort()
            mThread = Nothing
        End If
        If Not mListener Is Nothing Then
            mListener.Close()
            mListener = Nothing
        End If
        SaveLogMonth("Stop", mLogDir)
    End Sub


    Private Function ListenerLoop() As Boolean

        Try
            Do While (mLoop)
                ' Blocks until a request arrives, so requests are handled one at a time on this
                ' thread. An exception here, such as once the listener is closed, reaches the
                ' outer Catch and ends the loop with False.
                Dim ListenerContext As System.Net.HttpListenerContext = mListener.GetContext()
                Dim Request As System.Net.HttpListenerRequest = ListenerContext.Request

                'Response部分
                ' A request that fails (a locked file, a client gone during the write) ends only itself.
                Try
                    Using Response As System.Net.HttpListenerResponse = ListenerContext.Response
                        Dim ResponseString As String
                        ' Only %20 is decoded, and only for command parsing; the file path uses
                        ' the raw URL with "/" turned into "\", so "/list.txt" becomes mRoot &
                        ' "\list.txt".
                        Dim RequestString As String = Replace(Request.RawUrl, "%20", " ")
                        Dim FilePath As String = mRoot & Request.RawUrl.Replace("/", "\")

                        Dim ResponseBuffer As Byte()
                        ' Order of dispatch: an existing file under the root comes first; if its
                        ' URL starts with "/LIST" and is longer than five characters it is run as
                        ' a wake list, otherwise its bytes are returned as they are. Without such
                        ' a file, "/ON " runs a single wake, and anything else gets an error page.
                        If IsInRoot(FilePath) AndAlso File.Exists(FilePath) Then
                            If Len(RequestString) > 5 AndAlso Left(UCase(RequestString), 5) = "/LIST" Then
                                ResponseBuffer = System.Text.Encoding.UTF8.GetBytes(WOLrequests(FilePath))
                            Else
                                ResponseBuffer = IO.File.ReadAllBytes(FilePath)
                            End If
                        Else
                            ' For example "/on%20mac=001122334455%20port=9" decodes to "/on
                            ' mac=..." and matches here, because the check compares upper case.
                            If Len(RequestString) > 4 AndAlso Left(UCase(RequestString), 4) = "/ON " Then
                                ResponseBuffer = System.Text.Encoding.UTF8.GetBytes(WOLrequest(RequestString))
                            Else
                                ResponseString = "<meta charset=utf-8><html>" & "リクエスト:" & RequestString & "<br>" & "は処理できません" & "<br></html>"
                                ResponseBuffer = System.Text.Encoding.UTF8.GetBytes(ResponseString)
                            End If
                        End If
                        ' The Using block disposes the response after this single write, which
                        ' closes it and completes the reply.
                        Response.OutputStream.Write(ResponseBuffer, 0, ResponseBuffer.Length)
                    End Using
                Catch ex As Exception
                End Try
            Loop
        Catch
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Compares full paths, with the root given a trailing separator so a sibling such as "C:\svc2"
    ''' does not match "C:\svc\". For example "C:\svc\\..\x" resolves to "C:\x" and is refused. If
    ''' GetFullPath throws on an invalid path, the result is False as well.
    ''' </summary>
    Private Function IsInRoot(filePath As String) As Boolean
        Try
            Dim rootFull As String = Path.GetFullPath(mRoot)
            If Not rootFull.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
                rootFull &= Path.DirectorySeparatorChar
            End If
            Dim full As String = Path.GetFullPath(filePath)
            Return full.StartsWith(rootFull, StringComparison.OrdinalIgnoreCase)
        Catch
            Return False
        End Try
    End Function

    Private Function SepComm(Text As String) As WOLset
        Dim cls As New ClString
        Dim strWOLset As WOLset

        ' Upper-casing makes the keys match in any case, and the appended space ends the last
        ' value. A missing key yields an empty string, and Val turns a missing port into 0.
        Text = UCase(Text) & " "

        strWOLset = New WOLset
        strWOLset.Mac = Trim(cls.GetIntString(1, Text, "MAC=", " ", ClString.instrOption.Text))
        strWOLset.Port = Val(cls.GetIntString(1, Text, "PORT=", " ", ClString.instrOption.Text))
        strWOLset.IP = Trim(cls.GetIntString(1, Text, "IP=", " ", ClString.instrOption.Text))


        Return strWOLset
    End Function

    ''' <summary>
    ''' Returns one line "ok,MAC,port,IP", or "er,..." when the MAC is missing or Wol fails. The
    ''' port is blank when it is 0, and the IP is echoed as given, not as the broadcast default.
    ''' </summary>
    Private Function WOLrequest(Tx As String) As String

        Dim strWOLset As WOLset = SepComm(Tx)

        Dim StrTx As String = ""
        If strWOLset.Mac <> "" Then
            If Wol(strWOLset) Then
                StrTx &= "ok,"
            Else
                StrTx &= "er,"
            End If
        Else
            StrTx &= "er,"
        End If
        Dim Port As String = ""
        If strWOLset.Port > 0 Then
            Port = strWOLset.Port.ToString
        End If
        StrTx &= strWOLset.Mac + "," + Port + "," + strWOLset.IP + vbCrLf
        Return StrTx
    End Function

    Private Function WOLrequests(FilePath As String) As String
        Dim Index As Integer
        Dim PrevIndex As Integer
        ' The whole list is upper-cased, then each piece from "ON" to CRLF is sent through SepComm
        ' and Wol, adding one "OnOk" or "OnEr" HTML line per entry.
        Dim Text As String = IO.File.ReadAllText(FilePath)
        Text = UCase(Text)
        Dim TextLen As Integer = Len(Text)

        Dim StrTx As String = ""

        Dim cls1 As New ClString
        Index = 1
        PrevIndex = 0
        Do While Index < TextLen
            PrevIndex = Index
            Dim OneLine As String = cls1.GetIntString(Index, Text, "ON", vbCrLf, ClString.instrOption.Text)
            OneLine &= " "
            ' Ends the walk when GetIntString leaves Index where it was, meaning no further entry
            ' was found, so the loop cannot spin forever.
            If PrevIndex = Index Then
                Exit Do
            End If
            Dim strWOLset As WOLset = SepComm(OneLine)
            If strWOLset.Mac <> "" Then
                If Wol(strWOLset) Then
                    StrTx &= "OnOk"
                Else
                    StrTx &= "OnEr"
                End If
            Else
                StrTx &= "OnEr"
            End If

            Dim Port As String = ""
            If strWOLset.Port > 0 Then
                Port = strWOLset.Port.ToString
            End If
            StrTx &= " MAC=" & strWOLset.Mac & " Port=" & Port & " IP=" & strWOLset.IP & "<br>" & vbCrLf
        Loop
        ' A list with no entries still gets a readable page naming the file.
        If StrTx = "" Then
            StrTx = "Nothing in " & FilePath & "<br>" & vbCrLf
        End If
        StrTx = "<meta charset=utf-8><html>" & StrTx & "</html>"
        Return StrTx
    End Function

    Private Function Wol(strWOLset As WOLset) As Boolean
        Dim Mac As String = strWOLset.Mac
        Dim Port As Integer = strWOLset.Port
        Dim BC As String = strWOLset.IP
        ' Port 0 and an empty address are replaced here. The log line shows the values actually
        ' used.
        If Port = 0 Then
            Port = &H900
        End If
        If BC = "" Then
            BC = "255.255.255.255"
        End If

        Dim strLogOk As String = " MAC=" & Mac & " Port=" & Port.ToString & " IP=" & BC
        Try
            ' 102 bytes: six &HFF bytes, then the six MAC bytes repeated 16 times. The MAC must be
            ' 12 hex digits with no separators; "00-11-22-..." fails in Byte.Parse, is logged as
            ' "On Er" and returns False.
            Dim buf(101) As Byte
            Dim Index As Integer = 0
            For i = 1 To 6
                buf(Index) = &HFF
                Index += 1
            Next
            For i = 1 To 16
                For ii = 0 To 5
                    buf(Index) = Byte.Parse(Mac.Substring(ii * 2, 2), System.Globalization.NumberStyles.HexNumber)
                    Index += 1
                Next
            Next
            ' IPAddress.Parse accepts only a literal address, so a host name takes the failure
            ' path.
            Dim sIPa As System.Net.IPAddress = System.Net.IPAddress.Parse(BC)

            'UdpClientを作成する
            Dim sIPEndP As New System.Net.IPEndPoint(sIPa, Port)
            Using sU As New UdpClient()
                sU.Send(buf, buf.Length, sIPEndP)
            End Using
            SaveLogMonth("On Ok" & strLogOk, mLogDir)
            Return True
        Catch ex As Exception
            SaveLogMonth("On Er" & strLogOk, mLogDir)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Appends the line to one file per month (yyyyMM.txt) in Dir, creating the folder and file if
    ''' missing, with each line stamped with date and time. On any failure the line goes to
    ''' SaveLogOnce instead, and False is returned either way.
    ''' </summary>
    Private Function SaveLogMonth(ByVal Log As String, Dir As String) As Boolean
        Try
            Log = Format(Now, "yyyyMMdd/HHmmss ") + Log + vbCrLf
            If Directory.Exists(Dir) = False Then
                MkDir(Dir)
            End If
            ' The full path, because under Mono File.Exists misses a relative path with "\" even with
            ' MONO_IOMAP=all, and every line would then overwrite the file.
            Dim fileName As String = Path.GetFullPath(Dir + "\" + Format(Now, "yyyyMM") + ".txt")
            If File.Exists(fileName) = False Then
                My.Computer.FileSystem.WriteAllText(fileName, Log, False)
            Else
                My.Computer.FileSystem.WriteAllText(fileName, Log, True)
            End If
        Catch ex As Exception
            If SaveLogOnce(Log, Dir) Then
                Return False
            End If
            Return False
        End Try
        Return True

    End Function

    Private Function SaveLogOnce(ByVal text As String, Dir As String) As Boolean
        Try
            ' The file name is the time to the second plus the machine name, so two failures in
            ' the same second write to the same file and the second overwrites the first.
            Dim fileName As String = Dir + "\" + Format(Now, "yyyyMMddHHmmss") + My.Computer.Name + ".txt"
            My.Computer.FileSystem.WriteAllText(fileName, text, False)
        Catch ex As Exception
            Return False
        End Try
        Return True

    End Function
End Class
