''' <summary>
''' Edits a table of rows held in Ds2 through the grid DGV1. The table is loaded from an XML file
''' when the form opens, and on closing the user is offered a save if any row was removed or any
''' cell changed. Entering a row copies its cells into the fields behind the public properties and
''' then raises evSelected. The On and Off menu items raise evRPOn and evRPOff with the selected
''' grid row indexes and leave the action to the handler. Edited cells are normalised as they
''' change, and the unbound OptComboBox column is rewritten from colSDopt after every load, sort,
''' paste or insert, because it does not follow the bound rows.
''' </summary>
Public Class FmGrid2
    ''' <summary>
    ''' A relative name, so the file is read and written in the process's current directory.
    ''' </summary>
    Private mXMLpath As String = "GridData.xml"
    Private mWS As String
    Private mIP As String
    Private mMAC As String
    Private mUSER As String
    Private mPW As String
    Private mBCIP As String
    Private mBCPort As String
    Private mSDopt As String
    ''' <summary>
    ''' Set by any cell value change and by any row removal, cleared at the end of FmGrid2_Load, and
    ''' read only in FmGrid_FormClosing to decide whether to offer a save.
    ''' </summary>
    Private mChanged As Boolean = False

    ''' <summary>
    ''' Raised by DGV1_CellEnter after the fields are filled, so a handler can read WS, IP and the
    ''' other properties for that row.
    ''' </summary>
    Public Event evSelected(ByVal RowIndex As Integer)
    Public Event evRPOn(ByVal RowIndexes() As Integer)
    Public Event evRPOff(ByVal RowIndexes() As Integer)

    ''' <summary>
    ''' Each property returns the value last copied from the grid by DGV1_CellEnter; setting one
    ''' changes only the field, not the grid or Dt2.
    ''' </summary>
    Public Property WS() As String
        Get
            Return mWS
        End Get
        Set(ByVal Value As String)
            mWS = Value
        End Set
    End Property
    Public Property IP() As String
        Get
            Return mIP
        End Get
        Set(ByVal Value As String)
            mIP = Value
        End Set
    End Property
    Public Property MAC() As String
        Get
            Return mMAC
        End Get
        Set(ByVal Value As String)
            mMAC = Value
        End Set
    End Property
    Public Property USER() As String
        Get
            Return mUSER
        End Get
        Set(ByVal Value As String)
            mUSER = Value
        End Set
    End Property
    Public Property PW() As String
        Get
            Return mPW
        End Get
        Set(ByVal Value As String)
            mPW = Value
        End Set
    End Property

    Public Property BCIP() As String
        Get
            Return mBCIP
        End Get
        Set(ByVal Value As String)
            mBCIP = Value
        End Set
    End Property

    Public Property BCPort() As String
        Get
            Return mBCPort
        End Get
        Set(ByVal Value As String)
            mBCPort = Value
        End Set
    End Property

    Public Property SDopt() As String
        Get
            Return mSDopt
        End Get
        Set(ByVal Value As String)
            mSDopt = Value
        End Set
    End Property

    ''' <summary>
    ''' Lets other code re-sync one row's combo from its colSDopt value, for example after it
    ''' changes that value.
    ''' </summary>
    Friend Sub SetOptionComboBox(ByVal RowIndex As Integer)
        mSetOptionComboBox(RowIndex)
    End Sub

    Friend Sub quit()
        ' Closing goes through FmGrid_FormClosing, so a pending change still brings up the save
        ' prompt.
        Me.Close()
    End Sub

    Private Sub DGV1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV1.CellClick

    End Sub

    Private Sub DGV1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV1.CellEnter
        ' Row -1 is the header, and the last grid row is the new-row line, which has no bound data
        ' to read.
        If e.RowIndex = -1 Or e.RowIndex = DGV1.RowCount - 1 Then Return

        mWS = DGV1.Item("colWS", e.RowIndex).Value.ToString
        mIP = DGV1.Item("colIP", e.RowIndex).Value.ToString
        mMAC = DGV1.Item("colMAC", e.RowIndex).Value.ToString
        mUSER = DGV1.Item("colUser", e.RowIndex).Value.ToString
        mPW = DGV1.Item("colPW", e.RowIndex).Value.ToString
        mBCIP = DGV1.Item("colBCIP", e.RowIndex).Value.ToString
        mBCPort = DGV1.Item("colBCPort", e.RowIndex).Value.ToString
        mSDopt = DGV1.Item("colSDopt", e.RowIndex).Value.ToString

        RaiseEvent evSelected(e.RowIndex)
    End Sub

    Private Sub DGV1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DGV1.CellPainting
        ' The custom painting happens only while CbCurrentCell is checked and only for real cells,
        ' not headers.
        If Me.CbCurrentCell.Checked AndAlso e.ColumnIndex >= 0 AndAlso _
                e.RowIndex >= 0 Then
            '描画が必要な部分を計算する
            Dim paintParts As DataGridViewPaintParts = e.PaintParts
            'セルを描画する
            e.Paint(e.ClipBounds, paintParts)
            '描画が完了したことを知らせる
            e.Handled = True
            'カレントセルにフォーカスがある時は常に黒色で描画する
            If (DGV1.CurrentCell IsNot Nothing AndAlso _
                    DGV1.CurrentCell.RowIndex = e.RowIndex AndAlso _
                    DGV1.CurrentCell.ColumnIndex = e.ColumnIndex) Then
                Using FramePen As New Pen(Color.Black, 2)
                    ' The 2-pixel pen is centred on the rectangle's edges, so the frame is inset
                    ' by one pixel and shrunk by three. A cell at (0,0) sized 100x22 gets a
                    ' rectangle at (1,1) sized 97x19.
                    e.Graphics.DrawRectangle(FramePen, e.CellBounds.X + 1, e.CellBounds.Y + 1, e.CellBounds.Width - 3, e.CellBounds.Height - 3)
                End Using
            End If
        End If
    End Sub

    Private Sub DGV1_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DGV1.RowsRemoved
        mChanged = True
    End Sub

    Private Sub DGV1_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV1.CellValueChanged
        'combobox sync with ShutDownOpt
        If e.RowIndex < 0 Then Return
        ' The column positions are fixed: 5 is colMAC, 7 is colBCPort, 8 is colSDopt and 9 is the
        ' combo column. Writing a checked value back raises this handler again for the same cell.
        Select Case e.ColumnIndex
            ' A change to colSDopt, from a paste or a load, is pushed into the combo.
            Case 8
                mSetOptionComboBox(e.RowIndex)
            ' A choice made in the combo is stored in colSDopt, which is the column that is saved
            ' to XML.
            Case 9
                DGV1.Item("colSDopt", e.RowIndex).Value = DGV1.Item("OptComboBox", e.RowIndex).Value
            Case 5
                Dim Tx As String = DGV1.Item("colMAC", e.RowIndex).Value.ToString
                DGV1.Item("colMAC", e.RowIndex).Value = CheckMAC(Tx)
            Case 7
                Dim Tx As String = DGV1.Item("colBCPort", e.RowIndex).Value.ToString
                DGV1.Item("colBCPort", e.RowIndex).Value = CheckPort(Tx)
            ' The other text columns are cut to 20 characters.
            Case 0, 1, 2, 3, 4, 6
                Dim Tx As String = DGV1.Item(e.ColumnIndex, e.RowIndex).Value.ToString
                DGV1.Item(e.ColumnIndex, e.RowIndex).Value = CheckLength(Tx, 20)
        End Select
        ' Set for every column, including the combo syncs done by code, which is why FmGrid2_Load
        ' clears it again after its own sync.
        mChanged = True
    End Sub
    Private Sub mSetOptionComboBox(ByVal RowIndex As Integer)
        'combobox sync with ShutDownOpt
        DGV1.Item("OptComboBox", RowIndex).Value = DGV1.Item("colSDopt", RowIndex).Value
    End Sub
    ''' <summary>
    ''' Trims the text, then keeps it only if Val reads a number above zero and it has at most five
    ''' characters. For example, " 8080 " becomes "8080", while "0" and "123456" both become "".
    ''' </summary>
    Private Function CheckPort(ByVal Tx As String) As String
        Tx = Tx.Trim
        If Val(Tx) > 0 AndAlso Len(Tx) < 6 Then
            Return Tx
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Len counts characters, so a 22-character entry is cut to its first 20.
    ''' </summary>
    Private Function CheckLength(Tx As String, Length As Integer) As String
        If Len(Tx) > Length Then
            Return Strings.Left(Tx, Length)
        Else
            Return Tx
        End If
    End Function
    ''' <summary>
    ''' Removes spaces, hyphens and colons, then requires exactly 12 hexadecimal digits. Letter case
    ''' is kept and no separators are put back. For example, "00-1A-2b:3C 4D5E" becomes
    ''' "001A2b3C4D5E", while a 10-digit value or one containing "G" becomes "".
    ''' </summary>
    Private Function CheckMAC(ByRef Tx As String) As String
        Dim cr As String
        Dim ix As Integer

        Tx = Tx.Replace(" ", "")
        Tx = Tx.Replace("-", "")
        Tx = Tx.Replace(":", "")

        If Not Len(Tx) = 12 Then Return ""

        For ix = 1 To 12
            cr = Mid(Tx, ix, 1)

            If cr >= "0" AndAlso cr <= "9" Then
                'OK
            ElseIf cr >= "a" AndAlso cr <= "f" Then
                'OK
            ElseIf cr >= "A" AndAlso cr <= "F" Then
                'OK
            Else
                Return ""
            End If
        Next
        Return Tx
    End Function
    Private Sub FmGrid_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Select()
        ' Answering No closes without writing, and the file on disk stays as it was.
        If mChanged = True Then
            If MsgBox("保存しますか?", MsgBoxStyle.YesNo, "終了") = MsgBoxResult.Yes Then
                Ds2.WriteXml(mXMLpath)
            End If
        End If
    End Sub

    Private Sub FmGrid2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        With Me.DGV1
            ' Editing, deleting rows, full-row selection and a copy format without header text are
            ' all set up before any data is bound.
            .ReadOnly = False
            ' The new-row line is turned on once the file is read: a grid that has it while its first
            ' rows are bound adds blank rows under Mono.
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = True
            .RowHeadersVisible = False
            .ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            .ContextMenuStrip = CMSRow
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
        End With
        RbEditKeyStrokeOrF2.Checked = True
        ' Anything already on the clipboard is dropped, so the paste items start disabled until
        ' something is copied.
        Clipboard.Clear()
        If IO.File.Exists(mXMLpath) Then
            ' A file that cannot be read only shows a message, and the form then opens with
            ' whatever Ds2 holds.
            Try
                Ds2.ReadXml(mXMLpath)
            Catch ex As Exception
                MsgBox("XMLファイルを読めません", MsgBoxStyle.Critical, "")
            End Try
        End If
        DGV1.AllowUserToAddRows = True

        ' Rows.Count now includes the new-row line, so its combo is synced as well.
        For i = 0 To DGV1.Rows.Count - 1
            DGV1.Item("OptComboBox", i).Value = DGV1.Item("colSDopt", i).Value
        Next
        ' The sync loop above raises CellValueChanged, which sets mChanged, so a freshly loaded
        ' table would otherwise prompt for a save.
        mChanged = False
        DGV1.Select()
    End Sub
    Private Sub Cut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cut.Click
        ' The selection is copied before the rows are deleted, so a cut can be pasted back.
        GetClipboard()
        RemoveSelectedRows()
    End Sub
    Private Sub copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles copy.Click
        GetClipboard()
    End Sub
    Private Sub paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles paste.Click
        PasteClipboard(mEnumPasteMode.paste)
        Clipboard.Clear()
        ' A sort set aside during the paste leaves the combos blank, so they are set again.
        DGV1_Sorted(sender, e)
    End Sub
    Private Sub Lpaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lpaste.Click
        PasteClipboard(mEnumPasteMode.Lpaste)
        Clipboard.Clear()
        ' The combo column does not move with inserted rows either, so it is set again as after a sort.
        DGV1_Sorted(sender, e)
    End Sub
    Private Sub Upaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Upaste.Click
        PasteClipboard(mEnumPasteMode.Upaste)
        Clipboard.Clear()
        DGV1_Sorted(sender, e)
    End Sub
    Private Sub delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles delete.Click
        RemoveSelectedRows()
    End Sub
    Private Sub addRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles addRow.Click
        Dim Row As DataRow = Ds2.Dt2.NewRow()
        ' The current cell's grid row is used as the insert position, so the blank row goes above
        ' it. On the new-row line it is added at the end of Dt2.
        Dim RowIndex As Integer = DGV1.CurrentCell.RowIndex
        ' In a sorted grid the row's index in Dt2 differs from its index in the grid.
        If Not DGV1.Rows(RowIndex).IsNewRow Then RowIndex = Ds2.Dt2.Rows.IndexOf(DGV1.Rows(RowIndex).DataBoundItem.Row)
        ' Under Mono the current cell's value is written into the row inserted at its index, so the
        ' current cell is cleared first, as in RemoveSelectedRows.
        DGV1.CurrentCell = Nothing
        Ds2.Dt2.Rows.InsertAt(Row, RowIndex)
        DGV1_Sorted(sender, e)
    End Sub
    Private Sub RemoveSelectedRows()
        Dim Row As Object
        For Each Row In DGV1.SelectedRows
            ' The new-row line has no bound item to delete.
            If Row.Index = DGV1.Rows.Count - 1 Then Continue For
            ' The bound DataRowView is deleted, which takes the grid row with it: under Mono
            ' Rows.Remove takes the grid row alone and leaves the data row in Ds2, and a current
            ' cell in a row being deleted moves into rows that are no longer bound.
            DGV1.CurrentCell = Nothing
            Row.DataBoundItem.Delete()
        Next
    End Sub
    Private Sub RPOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RPOn.Click
        Dim i As Int32
        Dim Row As DataGridViewRow

        ' With nothing selected, no event is raised.
        If DGV1.SelectedRows.Count = 0 Then Return
        '---選択行のindex取り出し
        Dim RowIndexes(DGV1.SelectedRows.Count - 1) As Int32
        i = -1
        ' The indexes are grid positions in SelectedRows order. In a sorted grid they are not the
        ' rows' positions in Dt2.
        For Each Row In DGV1.SelectedRows
            i += 1
            RowIndexes(i) = Row.Index
        Next

        RaiseEvent evRPOn(RowIndexes)
    End Sub
    Private Sub RPOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RPOff.Click
        Dim i As Int32
        Dim Row As DataGridViewRow

        If DGV1.SelectedRows.Count = 0 Then Return
        '---選択行のindex取り出し
        Dim RowIndexes(DGV1.SelectedRows.Count - 1) As Int32
        i = -1
        For Each Row In DGV1.SelectedRows
            i += 1
            RowIndexes(i) = Row.Index
        Next

        RaiseEvent evRPOff(RowIndexes)
    End Sub

    Private Sub DGV1_RowContextMenuStripNeeded(sender As System.Object, e As System.Windows.Forms.DataGridViewRowContextMenuStripNeededEventArgs) Handles DGV1.RowContextMenuStripNeeded
        ' Every item starts enabled when a row is selected and disabled otherwise, and the checks
        ' below then narrow that.
        If DGV1.SelectedRows.Count > 0 Then
            Cut.Enabled = True
            copy.Enabled = True
            paste.Enabled = True
            Lpaste.Enabled = True
            Upaste.Enabled = True
            delete.Enabled = True
            addRow.Enabled = True
            RPOn.Enabled = True
            RPOff.Enabled = True
        Else
            Cut.Enabled = False
            copy.Enabled = False
            paste.Enabled = False
            Lpaste.Enabled = False
            Upaste.Enabled = False
            delete.Enabled = False
            addRow.Enabled = False
            RPOn.Enabled = False
            RPOff.Enabled = False
        End If
        ' Paste needs text on the clipboard. While text is waiting to be pasted, Cut is turned off
        ' so that a new cut does not replace it.
        If Not Clipboard.ContainsText Then
            paste.Enabled = False
            Lpaste.Enabled = False
            Upaste.Enabled = False
        Else
            Cut.Enabled = False
        End If
        ' On the new-row line, only copy, paste, paste-above and add-row can stay on, because
        ' there is no bound row to cut, delete, paste below or act on.
        If e.RowIndex = DGV1.RowCount - 1 Then
            Cut.Enabled = False
            delete.Enabled = False
            Lpaste.Enabled = False
            RPOn.Enabled = False
            RPOff.Enabled = False
        End If
    End Sub

    Private Function GetClipboard() As Boolean
        '----------------------------------------------------------------------
        ' ﾌﾟﾛｼｰｼﾞｬ説明 : Clipboard関数
        ' 　　　　　　 : 戻り値True
        '----------------------------------------------------------------------
        If DGV1.GetClipboardContent() Is Nothing Then Return False
        ' The selection is read a second time here to fill the clipboard. With nothing selected
        ' the function returns False and the clipboard is left alone.
        Clipboard.SetDataObject(DGV1.GetClipboardContent())
        Return True

    End Function
    Private Function PasteClipboard(ByVal PasteMode As mEnumPasteMode) As mEnumPasteResult
        '----------------------------------------------------------------------
        ' ﾌﾟﾛｼｰｼﾞｬ説明 : クリップボード貼り付け関数
        ' 　　　　　　 : 選択行を追加、貼り付けを実行
        '----------------------------------------------------------------------
        Dim Rowx As DataGridViewRow  'データグリッドビュー行
        Dim RowIndex As Integer 'カレント行インデックス
        Dim RowTerm As String
        Dim CtxLines() As String    'クリップボード内容分割
        Dim CtxCells() As String    'クリップボード内容分割
        '----------------------------------------------------------------------
        If DGV1.CurrentCell Is Nothing Then Return mEnumPasteResult.ErrNothing
        RowIndex = DGV1.CurrentCell.RowIndex

        Dim ctx As String = Clipboard.GetText
        If String.IsNullOrEmpty(ctx) Then Return mEnumPasteResult.ErrNullOrEmpty
        ' CRLF and lone CR are both turned into LF, and trailing line feeds are dropped, so a
        ' final newline does not make an empty line that would fail the field count.
        ctx = ctx.Replace(vbCrLf, vbLf)
        ctx = ctx.Replace(vbCr, vbLf)
        CtxLines = ctx.TrimEnd(vbLf).Split(vbLf)   'クリップボード内容の分割
        ' Rows go into Dt2 at the grid's row index, which is Dt2's own only while the grid is not
        ' sorted, so a sort is set aside until the paste is done and the current row found in Dt2.
        ' The current cell is cleared first, as in addRow_Click, so that an edit goes into its own row.
        Dim View As DataView = DirectCast(DirectCast(BindingContext(BindingSource1, "Dt2"), CurrencyManager).List, BindingSource).List
        Dim Sort As String = View.Sort
        If Sort <> "" Then
            If Not DGV1.Rows(RowIndex).IsNewRow Then RowIndex = Ds2.Dt2.Rows.IndexOf(DGV1.Rows(RowIndex).DataBoundItem.Row)
            DGV1.CurrentCell = Nothing
            View.Sort = ""
        End If
        Try
            For Each RowTerm In CtxLines
                CtxCells = RowTerm.Split(vbTab)
                ' Each line must give one field fewer than the grid has columns: 9 of 10. A copied
                ' row holds only the visible cells, and the hidden colSDopt is skipped, so the
                ' ninth field is the combo text. It lands in Cells(8), which is colSDopt, and
                ' CellValueChanged then copies it back into the combo. Under Mono a copied row holds
                ' every cell, colSDopt too, so 10 fields fill the columns one to one. A bad line
                ' returns here, and the lines before it stay pasted.
                If CtxCells.Length <> (DGV1.ColumnCount - 1) AndAlso CtxCells.Length <> DGV1.ColumnCount Then Return mEnumPasteResult.ErrCantFill
                '----追加------------------------------------
                Select Case PasteMode
                    ' Plain paste overwrites rows from the current one downward. A row is added
                    ' only when the target is the new-row line, and because Dt2 then has RowIndex
                    ' rows, InsertAt at RowIndex + 1 appends at the end.
                    Case mEnumPasteMode.paste
                        If RowIndex = DGV1.Rows.Count - 1 Then
                            Dim r As DataRow = Ds2.Dt2.NewRow()
                            Ds2.Dt2.Rows.InsertAt(r, RowIndex + 1)
                        End If
                    ' Inserts above the current row. For two lines pasted at row 3, rows go in at
                    ' 3 and then 4, so they keep their order and the old row 3 ends up at 5.
                    Case mEnumPasteMode.Upaste
                        Dim r As DataRow = Ds2.Dt2.NewRow()
                        Ds2.Dt2.Rows.InsertAt(r, RowIndex)
                    ' Inserts below the current row. For two lines pasted at row 3, the new rows
                    ' are 4 and 5.
                    Case mEnumPasteMode.Lpaste
                        RowIndex += 1
                        Dim r As DataRow = Ds2.Dt2.NewRow
                        Ds2.Dt2.Rows.InsertAt(r, RowIndex)
                End Select

                '---代入処理--------------------------------------------------
                Rowx = (DGV1.Rows(RowIndex))
                ' Cells are filled by position from the first column, so 9 fields stop before the
                ' combo column.
                For i = 0 To CtxCells.Count - 1
                    Rowx.Cells(i).Value = CtxCells(i)
                Next
                '-------------------------------------------------------------
                If PasteMode = mEnumPasteMode.Upaste Or PasteMode = mEnumPasteMode.paste Then
                    RowIndex += 1
                End If
            Next
        Catch ex As Exception
            ' Any exception is reported as a plain paste. The rows already written stay.
            PasteMode = mEnumPasteMode.paste
        Finally
            ' Also runs when a bad line makes the code return ErrCantFill, so the sort is always
            ' put back.
            If Sort <> "" Then View.Sort = Sort
        End Try
        '-------------------------------------------------------------
        Select Case PasteMode
            Case mEnumPasteMode.paste
                Return mEnumPasteResult.paste
            Case mEnumPasteMode.Lpaste
                Return mEnumPasteResult.Lpaste
            Case mEnumPasteMode.Upaste
                Return mEnumPasteResult.Upaste
            Case Else
                Return mEnumPasteResult.Err
        End Select
    End Function
    ''' <summary>
    ''' Chooses how PasteClipboard places rows: overwrite downward, insert above, or insert below
    ''' the current row.
    ''' </summary>
    Private Enum mEnumPasteMode
        paste = 0
        Upaste = 1
        Lpaste = 2
    End Enum
    ''' <summary>
    ''' The first three values mirror mEnumPasteMode. The others tell apart no current cell, an
    ''' empty clipboard, a line with the wrong field count, and the fallback case.
    ''' </summary>
    Private Enum mEnumPasteResult
        paste = 0
        Upaste = 1
        Lpaste = 2
        ErrNothing = 3
        ErrNullOrEmpty = 4
        ErrCantFill = 5
        Err = 6
    End Enum

    Private Sub CbCurrentCell_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbCurrentCell.CheckedChanged
        ' Repaints every cell, so the current-cell frame appears or disappears at once.
        DGV1.Refresh()
    End Sub
    Private Sub DGV1_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV1.Sorted
        Dim i As Integer
        ' Stops at RowCount - 2 to skip the new-row line.
        For i = 0 To DGV1.RowCount - 2
            DGV1.Item("OptComboBox", i).Value = DGV1.Item("colSDopt", i).Value
        Next
    End Sub
    Private Sub RbEditOnEnter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbEditOnEnter.CheckedChanged
        ' While cells enter editing on focus, the frame option is greyed out.
        If RbEditOnEnter.Checked Then
            CbCurrentCell.Enabled = False
            DGV1.EditMode = DataGridViewEditMode.EditOnEnter
        End If
    End Sub

    Private Sub RbKeyStrokeOrF2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RbEditKeyStrokeOrF2.CheckedChanged
        ' Selected by FmGrid2_Load, so this is the mode the form starts in.
        If RbEditKeyStrokeOrF2.Checked Then
            CbCurrentCell.Enabled = True
            DGV1.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        End If
    End Sub
End Class
