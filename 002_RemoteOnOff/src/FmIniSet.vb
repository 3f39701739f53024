' Edits the settings stored in Ini.xml, which are kept as name/value rows in the Dt1 table of Ds1.
' Load reads the file and shows each value in a control. The controls' change handlers then write
' edited values back into the same rows, and FormClosing saves those rows to the file. Each
' handler finds its row with Find, so GetValue must have run for that name first; Load keeps this
' order by calling GetValue before setting each control. The m fields hold the last value typed or
' chosen, but only the rows are saved.
Imports System
Imports System.IO
Imports System.Xml
Public Class FmIniSet

    Dim mXMLpath As String = "Ini.xml"                      'XML文書データファイル名
    Dim mShutDownOption As ClShutdown.ShutDownOption        'シャットダウンオプション
    Dim mWOLport As String                                  'WakeOnLan port
    Dim mWOLIp As String                                    'WakeOnLan ipアドレス ブロードキャスト
    Dim mWOLService As Boolean                              'WakeOnLan サービスを使うかどうか
    Dim mWOLServiceUrl As String                            'WOLServiceURL
    Dim mPingTimeout As Integer                             'Ping_Timeout　値(msec)
    Dim mPingBeforeShutdown As Boolean                      'PingCheck後にShutdown
    Dim mDV As New DataView                                 '条件指定のあるdataview
    Dim mReadFailed As Boolean                              'Ini.xml could not be read, so it is not written

    'FormClosing時イベントハンドラ
    Private Sub FmIniSet_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Writes every row on each close, including empty rows added by GetValue, unless Load could
        ' not read the file. The path is relative, so the file lands in the current directory.
        If Not mReadFailed Then Me.Ds1.WriteXml(mXMLpath)   '値が更新されている可能性がある
    End Sub

    'Load時イベントハンドラ
    Private Sub FmIniSet_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        '各コントロールのTagプロパティに列挙型のオプションを格納
        RbLogOff.Tag = ClShutdown.ShutDownOption.LogOff
        RbFLogOff.Tag = ClShutdown.ShutDownOption.ForcedLogOff
        RbShutDown.Tag = ClShutdown.ShutDownOption.ShutDown
        RbFShutDown.Tag = ClShutdown.ShutDownOption.ForcedShutDown
        RbReboot.Tag = ClShutdown.ShutDownOption.Reboot
        RbFReboot.Tag = ClShutdown.ShutDownOption.ForcedReboot
        RbPowerOff.Tag = ClShutdown.ShutDownOption.PowerOff
        RbFPowerOff.Tag = ClShutdown.ShutDownOption.ForcedPowerOff

        ' When the file is missing, Dt1 stays empty and every setting is created empty by GetValue
        ' below.
        If IO.File.Exists(mXMLpath) Then                        'XML見つかる
            Try
                Me.Ds1.ReadXml(mXMLpath)                        'xml読み込み

            Catch ex As Exception
                ' After a read failure the dialog closes, and the file is kept as it is.
                MsgBox("XMLファイルを読めません", MsgBoxStyle.Critical, "")
                mReadFailed = True
                Me.Close()
                Exit Sub
            End Try
        End If


        ' DataView.Find searches only the Sort key, so sorting by name is what lets Find look a
        ' setting up by its name.
        mDV.Table = Ds1.Dt1                                     'dataviewテーブル設定
        mDV.Sort = "name"                                       'dataviewソート指定

        ' Setting Text fires the matching TextChanged handler, which writes the shown text back
        ' into the row. GetValue runs first as the argument, so the row already exists, and the
        ' saved value ends up trimmed, e.g. " 500 " becomes "500".
        TbPingTimeout.Text = GetValue("PingTimeout")
        TbWOLport.Text = GetValue("WOLport")
        TbWOLip.Text = GetValue("WOLip")
        TbWOLServiceUrl.Text = GetValue("WOLserviceUrl")
        ' Only the exact text "True" checks the box; an empty or new value leaves it unchecked.
        ' Boolean.ToString writes "True" or "False", so the value round-trips.
        If GetValue("WOLservice") = "True" Then
            CbWOLService.Checked = True
        Else
            CbWOLService.Checked = False
        End If
        ' Here the default is the opposite: anything but "False", including an empty new value,
        ' checks the box.
        If GetValue("PingBeforeShutdown") = "False" Then
            CbPingBeforeShutdown.Checked = False
        Else
            CbPingBeforeShutdown.Checked = True
        End If

        ' Checking a button fires RbCheckedChanged, which reads the Tag set above and stores the
        ' option's name. So the Tag assignments must come before this Select.
        Select Case GetValue("ShutDownOption")
            Case "LogOff" : RbLogOff.Checked = True
            Case "ShutDown" : RbShutDown.Checked = True
            Case "Reboot" : RbReboot.Checked = True
            Case "PowerOff" : RbPowerOff.Checked = True
            Case "ForcedLogOff" : RbFLogOff.Checked = True
            Case "ForcedShutDown" : RbFShutDown.Checked = True
            Case "ForcedReboot" : RbFReboot.Checked = True
            Case "ForcedPowerOff" : RbFPowerOff.Checked = True

            ' An empty or unknown value selects ForcedShutDown, and the handler then saves
            ' "ForcedShutDown" in place of the old text.
            Case Else : RbFShutDown.Checked = True
        End Select

    End Sub
    ''' <summary>
    ''' Returns the trimmed value of the named setting. If the name is absent, it returns "" and
    ''' adds a row with that name and an empty value, so later Find calls for the name succeed and
    ''' the row is saved on close.
    ''' </summary>
    Private Function GetValue(ByVal name As String) As String
        GetValue = ""                                       '戻り初期化
        If mDV.Find(name) = -1 Then                         'データなし
            With mDV.AddNew                                 '行追加
                .Item("name") = name                        '項目名称設定
                .Item("value") = ""                         '項目値設定
                ' EndEdit commits the new DataRowView into Dt1; the row is not part of the table
                ' until this commit.
                .EndEdit()                                  '行確定更新
            End With

        Else                                                'データあり
            ' Find gives the row's index in the sorted view, which Item turns back into that row.
            GetValue = mDV.Item(mDV.Find(name)).Item("value").ToString().Trim
        End If
    End Function

    'ラジオボタン変更時イベントハンドラ
    Private Sub RbCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RbLogOff.CheckedChanged, RbShutDown.CheckedChanged, RbReboot.CheckedChanged, RbPowerOff.CheckedChanged, RbFLogOff.CheckedChanged, RbFShutDown.CheckedChanged, RbFReboot.CheckedChanged, RbFPowerOff.CheckedChanged
        ' Tag holds the ShutDownOption put there in Load, so each button maps to its own option.
        mShutDownOption = sender.tag                            'Tagプロパティオプション列挙体読み込み
        ' The enum name is stored as text, e.g. ForcedReboot becomes "ForcedReboot", matching the
        ' labels that Load's Select Case compares against.
        mDV.Item(mDV.Find("ShutDownOption")).Item("value") = mShutDownOption.ToString()
    End Sub

    'Serviceを使用する　にチェックイベントハンドラ
    Private Sub CbService_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CbWOLService.CheckedChanged
        If CbWOLService.Checked Then                            'チェックあり
            mWOLService = True                                  'Serviceを使う
        Else                                                    'チェックなし
            mWOLService = False                                 'Serviceを使わない
        End If
        ' Saved as "True" or "False", the same text Load tests for.
        mDV.Item(mDV.Find("WOLservice")).Item("value") = mWOLService.ToString()
    End Sub

    'シャットダウン前にPingするにチェックイベントハンドラ
    Private Sub CbPingBeforeShutdown_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CbPingBeforeShutdown.CheckedChanged
        If CbPingBeforeShutdown.Checked Then                    'チェックあり
            mPingBeforeShutdown = True
        Else
            mPingBeforeShutdown = False                         'チェックなし
        End If
        mDV.Item(mDV.Find("PingBeforeShutdown")).Item("value") = mPingBeforeShutdown.ToString()
    End Sub


    'WOLポート文字列確定イベントハンドラ
    Private Sub TbWOLport_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbWOLport.TextChanged
        mWOLport = TbWOLport.Text                               'WOLポート文字列読み込み
        ' The port is stored as typed, with no check that it is a number.
        Me.mDV.Item(mDV.Find("WOLport")).Item("value") = mWOLport
    End Sub

    'WOLipアドレス確定文字列イベントハンドラ
    Private Sub TbWOLip_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbWOLip.TextChanged
        mWOLIp = TbWOLip.Text                                   'ipアドレス　読み込み
        Me.mDV.Item(mDV.Find("WOLip")).Item("value") = mWOLIp
    End Sub

    'WOLserviceアドレス確定文字列イベントハンドラ
    Private Sub TbServiceUrl_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbWOLServiceUrl.TextChanged
        mWOLServiceUrl = TbWOLServiceUrl.Text
        Me.mDV.Item(mDV.Find("WOLserviceUrl")).Item("value") = mWOLServiceUrl
    End Sub

    'Pingタイムアウト
    Private Sub TbPingTimeout_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbPingTimeout.TextChanged
        ' Val reads the leading number and gives 0 for text with none, e.g. "1500ms" -> 1500,
        ' "abc" -> 0. A number beyond the Integer range is held at the range's end, which CInt takes.
        mPingTimeout = CInt(Math.Max(Math.Min(Val(TbPingTimeout.Text), Integer.MaxValue), Integer.MinValue)) 'タイムアウト値読み込み
        ' The saved value is the parsed number rather than the typed text, e.g. "1500ms" is stored
        ' as "1500".
        Me.mDV.Item(mDV.Find("PingTimeout")).Item("value") = mPingTimeout.ToString()
    End Sub

End Class
