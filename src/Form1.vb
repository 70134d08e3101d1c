Imports System.Text
Imports System.Text.RegularExpressions
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Xml.Serialization

''' <summary>
''' Main window. Binds table "ID3" of DataSet1 to DataGridView1 through BindingSource1 once the form
''' is shown.
''' </summary>
Public Class Form1

    ' MP3ファイルを開く
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        ' The description comes from the shell's name for the .mp3 type and replaces the filter
        ' set in the designer.
        OpenFileDialog1.Filter = BratazoProject.SHGetFileInfo.GetFileType(".mp3") & " (*.mp3)|*.mp3|全てのファイル (*.*)|*.*"

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim fileName As String
            Dim adapter As NTableAdapter

            For Each fileName In OpenFileDialog1.FileNames
                adapter = New NTableAdapter(fileName)
                adapter.Fill(DataSet1.Tables(0))
            Next
        End If
    End Sub ' sub

    ' フォルダを指定してMP3ファイルを開く
    Private Sub FolderBrowseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolderBrowseToolStripMenuItem.Click
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim fileName As String
            Dim adapter As NTableAdapter

            ' GetFiles without a pattern returns every file in the folder itself, not subfolders
            ' and not only .mp3 files.
            For Each fileName In Directory.GetFiles(FolderBrowserDialog1.SelectedPath)
                adapter = New NTableAdapter(fileName)
                adapter.Fill(DataSet1.Tables(0))
            Next
        End If
    End Sub ' sub

    ' 上書き保存する
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Dim adapter As New NTableAdapter("")

        ' Any value other than "ISO-8859-1", including an unset one, saves as Unicode. These
        ' strings must match the items Dialog1 offers, since OptionToolStripMenuItem_Click stores
        ' the selected item as is.
        Select Case My.Settings.TextEncoding
            Case "ISO-8859-1"
                adapter.Encoding = System.Text.Encoding.GetEncoding("iso-8859-1")
            Case "Unicode"
                adapter.Encoding = Encoding.Unicode
            Case Else
                adapter.Encoding = Encoding.Unicode
        End Select

        ' Every row of the table is passed, whether or not it was edited.
        adapter.Update(Me.DataSet1.Tables(0))

    End Sub ' sub

    ' 選択行を閉じる
    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click

        Dim Row As DataGridViewRow

        ' Only rows selected as whole rows are removed; a selection of single cells closes
        ' nothing. The row goes through BindingSource1, since Mono's grid removes a bound row
        ' from the view alone.
        For Each Row In Me.DataGridView1.SelectedRows
            Me.BindingSource1.Remove(Row.DataBoundItem)
        Next

    End Sub ' sub

    ' 終了する
    Private Sub QuitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuitToolStripMenuItem.Click
        Me.Close()
    End Sub ' sub

    ' 選択範囲を切り取る
    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click, CutContextStripMenuItem.Click
        ' The clipboard is filled before the cells are cleared, so it holds the old values.
        My.Computer.Clipboard.SetDataObject(Me.DataGridView1.GetClipboardContent())

        Dim Cell As DataGridViewCell

        For Each Cell In Me.DataGridView1.SelectedCells
            Cell.Value = Nothing
        Next

    End Sub ' sub

    ' 選択範囲の内容を写し取る
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click, CopyContextStripMenuItem.Click
        My.Computer.Clipboard.SetDataObject(Me.DataGridView1.GetClipboardContent())
    End Sub ' sub

    ' クリップボードを展開する
    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click, PasteContextStripMenuItem.Click

        ' When the clipboard holds CSV, the fields are read from the plain-text format and split
        ' on tabs, which is how GetClipboardContent lays out the grid's own copies.
        If My.Computer.Clipboard.ContainsText(TextDataFormat.CommaSeparatedValue) Then

            Dim tReader As New StringReader(My.Computer.Clipboard.GetText())
            Dim tParser As New TextFieldParser(tReader)

            tParser.SetDelimiters(ControlChars.Tab)

            ' CSVの要素を保存
            Dim tContens As New ArrayList
            While Not tParser.EndOfData
                tContens.Add(New ArrayList(tParser.ReadFields()))
            End While

            ' A single field is written into every selected cell. A larger block is placed with
            ' its top-left corner at the current cell, whatever the selection.
            If tContens.Count = 1 And tContens.Item(0).Count = 1 Then
                For Each Cell As DataGridViewCell In Me.DataGridView1.SelectedCells
                    Cell.Value = tContens(0).Item(0)
                Next Cell
            Else

                Dim nowRow As Integer = DataGridView1.CurrentCell.RowIndex

                For Each ary As ArrayList In tContens
                    ' The column restarts at the current cell's column for each pasted line, so
                    ' lines with different field counts stay left-aligned.
                    Dim nowCol As Integer = DataGridView1.CurrentCell.ColumnIndex
                    For Each Cell As String In ary
                        ' Cells past the last row or column raise ArgumentOutOfRangeException,
                        ' which is swallowed. A pasted block is clipped at the grid's edge instead
                        ' of failing.
                        Try
                            Me.DataGridView1(nowCol, nowRow).Value = Cell
                        Catch ex As ArgumentOutOfRangeException
                        End Try

                        nowCol += 1
                    Next Cell
                    nowRow += 1
                Next ary
            End If

        ElseIf My.Computer.Clipboard.ContainsText(TextDataFormat.Text) Then
            Dim TempTxt As String = My.Computer.Clipboard.GetText()

            For Each Cell As DataGridViewCell In Me.DataGridView1.SelectedCells
                Cell.Value = TempTxt
            Next Cell
        End If

    End Sub ' sub

    ' 選択範囲の内容を削除する
    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click, DeleteContextStripMenuItem.Click
        Dim Cell As DataGridViewCell

        For Each Cell In Me.DataGridView1.SelectedCells
            Cell.Value = Nothing
        Next

    End Sub ' Sub

    ' 「編集」のメニューが開かれた時に同じ名前のメニューとその配下が選択可能か調べる
    Private Sub EditToolStripMenuItem_DropDownOpened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.DropDownOpened

        ' データグリッドビューでセルが選択されている状態だった場合
        If Me.DataGridView1.SelectedCells.Count > 0 Then

            Dim hasReadOnlyCell As Boolean = False
            Dim Cell As DataGridViewCell

            For Each Cell In Me.DataGridView1.SelectedCells
                If Cell.ReadOnly Then
                    hasReadOnlyCell = True
                End If
            Next

            ' 選択範囲に読み出し専用セルが存在する場合
            If hasReadOnlyCell Then

                ' A read-only cell anywhere in the selection leaves only Copy enabled. Find and
                ' replace is not set here and keeps its last state.
                Me.CutToolStripMenuItem.Enabled = False
                Me.CopyToolStripMenuItem.Enabled = True
                Me.PasteToolStripMenuItem.Enabled = False
                Me.DeleteToolStripMenuItem.Enabled = False

                Me.FillToolStripMenuItem.Enabled = False
                Me.ConvertToolStripMenuItem.Enabled = False
            Else
                Dim myDDItem As ToolStripItem
                ' Enables every dropdown item, separators included, which has no visible effect on
                ' them.
                For Each myDDItem In Me.EditToolStripMenuItem.DropDownItems
                    myDDItem.Enabled = True
                Next
            End If


        Else ' データグリッドビューでセルが選択されていない状態だった場合
            ' With no selection, Find and replace is disabled as well.
            Dim myDDItem As ToolStripItem
            For Each myDDItem In Me.EditToolStripMenuItem.DropDownItems
                myDDItem.Enabled = False
            Next
        End If

    End Sub ' Sub

    Sub New()

        ' デザイナで初期化

        Me.InitializeComponent()

    End Sub ' constructer

    ' 「なんもについて」を選択した時に起動される
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click

        MessageBox.Show(My.Application.Info.ProductName & " " & System.Windows.Forms.Application.ProductVersion & " β" & vbCrLf & My.Application.Info.Copyright _
        , "制作・著作" _
        , MessageBoxButtons.OK _
        , MessageBoxIcon.Information _
        )

        With Dialog3.FileNames
            .Add("Nammo.exe")
            .Add("SHGetFileInfo.dll")
            .Add("UltraID3Lib.dll")
        End With

        Dialog3.ShowDialog()

    End Sub ' sub

    ' 「なんも」右クリックメニューが開かれる寸前に呼び出される
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

        ' データグリッドビューでセルが選択されている状態だった場合
        If Me.DataGridView1.SelectedCells.Count > 0 Then

            Dim hasReadOnlyCell As Boolean = False
            Dim Cell As DataGridViewCell

            For Each Cell In Me.DataGridView1.SelectedCells
                If Cell.ReadOnly Then
                    hasReadOnlyCell = True
                End If
            Next

            ' 選択範囲に読み出し専用セルが存在する場合
            If hasReadOnlyCell Then

                Me.CutContextStripMenuItem.Enabled = False
                Me.CopyContextStripMenuItem.Enabled = True
                Me.PasteContextStripMenuItem.Enabled = False
                Me.DeleteContextStripMenuItem.Enabled = False

            Else
                ' Each item is cast to ToolStripMenuItem, so adding a separator or any other item
                ' type to ContextMenuStrip1 would throw InvalidCastException here and in the loop
                ' below.
                Dim myDDItem As ToolStripMenuItem
                For Each myDDItem In Me.ContextMenuStrip1.Items
                    myDDItem.Enabled = True
                Next
            End If


        Else ' データグリッドビューでセルが選択されていない状態だった場合
            Dim myDDItem As ToolStripMenuItem
            For Each myDDItem In Me.ContextMenuStrip1.Items
                myDDItem.Enabled = False
            Next
        End If

    End Sub ' sub

    Private Sub BindingSource1_CurrentChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingSource1.CurrentChanged

    End Sub

    ''' <summary>
    ''' Restored in CellEndEdit; the two must stay paired or the grid keeps no context menu.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit

        ' インライン編集中に右クリックメニュー表示禁止
        Me.DataGridView1.ContextMenuStrip = Nothing

    End Sub ' sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

        ' ErrorText is cleared, but validation marks cells through ToolTipText and BackColor,
        ' which stay until the cell is validated again.
        Me.DataGridView1.ContextMenuStrip = Me.ContextMenuStrip1

        ' エラー文字列初期化
        Me.DataGridView1.Rows(e.RowIndex).ErrorText = String.Empty

    End Sub ' sub

    Private Sub DataGridView1_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting

        Dim dataGridView As System.Windows.Forms.DataGridView = CType(sender, System.Windows.Forms.DataGridView)
        Dim isFormatted As Boolean = True

        Select Case dataGridView.Columns(e.ColumnIndex).Name
            Case "DirectoryDataGridViewTextBoxColumn"
                ' Only the displayed text is shortened; Value keeps what the table holds.
                e.Value = Path.GetDirectoryName(CStr(e.Value))
            Case "FileDataGridViewTextBoxColumn"
                e.Value = Path.GetFileName(CStr(e.Value))
            Case Else
                isFormatted = False
        End Select

        ' Other columns report False so the grid applies its normal formatting.
        e.FormattingApplied = isFormatted

    End Sub ' sub

    ' セルの入力値を検証する
    Private Sub DataGridView1_CellValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView1.CellValidating

        Dim Cell As DataGridViewCell = Me.DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex)

        ' Matching is by DataPropertyName, the bound DataSet column name, so these strings must
        ' match the column names in the schema read at startup.
        Select Case DataGridView1.Columns(e.ColumnIndex).DataPropertyName
            Case "TBPM information"
                ' The red background and tooltip only mark the value. e.Cancel is not set, so the
                ' edit is not refused. "^\d{0,}$" accepts any run of digits, including none. The
                ' .NET \d also matches non-ASCII digits such as full-width ones, so those pass
                ' too.
                If String.IsNullOrEmpty(e.FormattedValue.ToString()) Or _
                Regex.IsMatch(e.FormattedValue.ToString(), "^\d{0,}$") Then

                    'セルのエラー表示をクリア
                    Cell.ToolTipText = Nothing
                    Cell.Style.BackColor = Nothing
                Else
                    Cell.ToolTipText = "このフレームは、数字文字列です"
                    Cell.Style.BackColor = Color.Red
                End If
            Case "TDAT information"
                ' Exactly four digits are required here: "1234" passes, while "12" or "12345" is
                ' marked.
                If String.IsNullOrEmpty(e.FormattedValue.ToString()) Or _
                Regex.IsMatch(e.FormattedValue.ToString(), "^\d{4}$") Then

                    'セルのエラー表示をクリア
                    Cell.ToolTipText = Nothing
                    Cell.Style.BackColor = Nothing
                Else
                    Cell.ToolTipText = "このフレームは、４文字の数字文字列です"
                    Cell.Style.BackColor = Color.Red
                End If
            Case "TDLY information"
                If String.IsNullOrEmpty(e.FormattedValue.ToString()) Or _
                Regex.IsMatch(e.FormattedValue.ToString(), "^\d{0,}$") Then

                    'セルのエラー表示をクリア
                    Cell.ToolTipText = Nothing
                    Cell.Style.BackColor = Nothing
                Else
                    Cell.ToolTipText = "このフレームは、数字文字列です"
                    Cell.Style.BackColor = Color.Red
                End If
            Case "TIME information"
                If String.IsNullOrEmpty(e.FormattedValue.ToString()) Or _
                Regex.IsMatch(e.FormattedValue.ToString(), "^\d{4}$") Then

                    'セルのエラー表示をクリア
                    Cell.ToolTipText = Nothing
                    Cell.Style.BackColor = Nothing
                Else
                    Cell.ToolTipText = "このフレームは、４文字の数字文字列です"
                    Cell.Style.BackColor = Color.Red
                End If
            Case "TLEN information"
                If String.IsNullOrEmpty(e.FormattedValue.ToString()) Or _
                Regex.IsMatch(e.FormattedValue.ToString(), "^\d{0,}$") Then

                    'セルのエラー表示をクリア
                    Cell.ToolTipText = Nothing
                    Cell.Style.BackColor = Nothing
                Else
                    Cell.ToolTipText = "このフレームは、数字文字列です"
                    Cell.Style.BackColor = Color.Red
                End If
            Case "TORY information"
                If String.IsNullOrEmpty(e.FormattedValue.ToString()) Or _
                Regex.IsMatch(e.FormattedValue.ToString(), "^\d{4}$") Then

                    'セルのエラー表示をクリア
                    Cell.ToolTipText = Nothing
                    Cell.Style.BackColor = Nothing
                Else
                    Cell.ToolTipText = "このフレームは、４文字の数字文字列です"
                    Cell.Style.BackColor = Color.Red
                End If
            Case "TPOS1 information"
                If String.IsNullOrEmpty(e.FormattedValue.ToString()) Or _
                Regex.IsMatch(e.FormattedValue.ToString(), "^\d{0,}$") Then

                    'セルのエラー表示をクリア
                    Cell.ToolTipText = Nothing
                    Cell.Style.BackColor = Nothing
                Else
                    Cell.ToolTipText = "このフレームは、数字文字列です"
                    Cell.Style.BackColor = Color.Red
                End If
            Case "TPOS2 information"
                If String.IsNullOrEmpty(e.FormattedValue.ToString()) Or _
                Regex.IsMatch(e.FormattedValue.ToString(), "^\d{0,}$") Then

                    'セルのエラー表示をクリア
                    Cell.ToolTipText = Nothing
                    Cell.Style.BackColor = Nothing
                Else
                    Cell.ToolTipText = "このフレームは、数字文字列です"
                    Cell.Style.BackColor = Color.Red
                End If
            Case "TRCK1 information"
                If String.IsNullOrEmpty(e.FormattedValue.ToString()) Or _
                Regex.IsMatch(e.FormattedValue.ToString(), "^\d{0,}$") Then

                    'セルのエラー表示をクリア
                    Cell.ToolTipText = Nothing
                    Cell.Style.BackColor = Nothing
                Else
                    Cell.ToolTipText = "このフレームは、数字文字列です"
                    Cell.Style.BackColor = Color.Red
                End If
            Case "TRCK2 information"
                If String.IsNullOrEmpty(e.FormattedValue.ToString()) Or _
                Regex.IsMatch(e.FormattedValue.ToString(), "^\d{0,}$") Then

                    'セルのエラー表示をクリア
                    Cell.ToolTipText = Nothing
                    Cell.Style.BackColor = Nothing
                Else
                    Cell.ToolTipText = "このフレームは、数字文字列です"
                    Cell.Style.BackColor = Color.Red
                End If
            Case "TSIZ information"
                If String.IsNullOrEmpty(e.FormattedValue.ToString()) Or _
                Regex.IsMatch(e.FormattedValue.ToString(), "^\d{0,}$") Then

                    'セルのエラー表示をクリア
                    Cell.ToolTipText = Nothing
                    Cell.Style.BackColor = Nothing
                Else
                    Cell.ToolTipText = "このフレームは、数字文字列です"
                    Cell.Style.BackColor = Color.Red
                End If
            Case "TYER information"
                If String.IsNullOrEmpty(e.FormattedValue.ToString()) Or _
                Regex.IsMatch(e.FormattedValue.ToString(), "^\d{4}$") Then

                    'セルのエラー表示をクリア
                    Cell.ToolTipText = Nothing
                    Cell.Style.BackColor = Nothing
                Else
                    Cell.ToolTipText = "このフレームは、４文字の数字文字列です"
                    Cell.Style.BackColor = Color.Red
                End If
        End Select


        ' 編集中のTextboxで端から左右、または上下のキーが押された時にセルを移動させない
        If IsEdge Then
            ' IsEdge is one-shot. The flag set by the editing TextBox cancels only this
            ' validation, which keeps the cell from being left by the arrow key. It is then
            ' cleared so the next leave goes through.
            IsEdge = False
            e.Cancel = True
        End If

    End Sub ' sub

    ' ツールメニュー
    Private Sub OptionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionToolStripMenuItem.Click

        ' エンコードフォームの初期化
        Select Case My.Settings.TextEncoding
            ' An unknown stored value is shown as Unicode, matching what saving falls back to.
            Case "ISO-8859-1"
                Dialog1.ComboBox1.SelectedItem = "ISO-8859-1"
            Case "Unicode"
                Dialog1.ComboBox1.SelectedItem = "Unicode"
            Case Else
                Dialog1.ComboBox1.SelectedItem = "Unicode"
        End Select

        If Dialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            ' エンコーディングの設定
            My.Settings.TextEncoding = CStr(Dialog1.ComboBox1.SelectedItem)

        End If

    End Sub

    Private Sub ColumnsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColumnsToolStripMenuItem.Click

        Dim _Column As DataGridViewColumn
        For Each _Column In DataGridView1.Columns
            ' Columns are listed in index order, not in the order the user dragged them to.
            Dim n As Integer = Dialog2.CheckedListBox1.Items.Add(_Column.HeaderText)
            Dialog2.CheckedListBox1.SetItemChecked(n, _Column.Visible)

        Next

        If Dialog2.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim intCol As Integer = 0
            For Each _Column In DataGridView1.Columns
                ' This relies on the order used to build the list. Both loops walk
                ' DataGridView1.Columns by index, so item intCol belongs to the same column.
                _Column.Visible = Dialog2.CheckedListBox1.GetItemChecked(intCol)
                intCol += 1
            Next _Column
            'ユーザー固有の設定ファイルに書き込む
            Dim _DataGridViewSettings As New DataGridViewSettings
            ' Captured after the visibility changes so the saved file holds them.
            _DataGridViewSettings.GetDataGridView(DataGridView1)
            WriteDataGridViewSettings(_DataGridViewSettings)
        End If

        ' Cleared so the next opening does not list every column twice.
        Dialog2.CheckedListBox1.Items.Clear()

    End Sub ' sub

#Region "Inline TextBox Editing"

    Private Sub DataGridView1_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing

        ' targeting textbox
        If TypeOf (e.Control) Is DataGridViewTextBoxEditingControl Then

            ' getting editing textbox
            Dim editingTextBox As DataGridViewTextBoxEditingControl = CType(e.Control, DataGridViewTextBoxEditingControl)

            ' preventing the event from being wired multiple times
            RemoveHandler editingTextBox.PreviewKeyDown, AddressOf DataGridViewTextBoxEditingControl_PreviewKeyDown
            AddHandler editingTextBox.PreviewKeyDown, AddressOf DataGridViewTextBoxEditingControl_PreviewKeyDown

        End If

    End Sub ' sub

    ''' <summary>
    ''' Set by the editing TextBox's PreviewKeyDown, then consumed and cleared in CellValidating,
    ''' or cleared after the key when no cell is left.
    ''' </summary>
    Private IsEdge As Boolean

    Private Sub DataGridViewTextBoxEditingControl_PreviewKeyDown(ByVal sender As Object, _
                                                                    ByVal e As PreviewKeyDownEventArgs)

        ' obtaining current TextBox
        Dim editingTextBox As DataGridViewTextBoxEditingControl = _
            CType(sender, DataGridViewTextBoxEditingControl)

        ' SelectionStart is matched against 0 first. In an empty cell, where TextLength is also 0,
        ' only Left sets the flag.
        Select Case editingTextBox.SelectionStart
            Case 0
                If e.KeyCode = Keys.Left Then
                    IsEdge = True
                End If
            Case editingTextBox.TextLength
                If e.KeyCode = Keys.Right Then
                    IsEdge = True
                End If
            Case Else
        End Select

        ' filtering
        If (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down) Then
            IsEdge = True
        End If

        ' The flag is for this key alone. Where the grid has no cell to move to, as with Up in
        ' the first row, no validation consumes it, so it is cleared once the key is handled.
        Me.BeginInvoke(New MethodInvoker(Sub() IsEdge = False))

    End Sub ' sub

#End Region

    Private Sub DataGridView1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown

        Select Case e.Modifiers

            ' Modifiers must equal Control exactly, so Ctrl+Shift+Enter does nothing here.
            Case Keys.Control ' このフォームのCtrlキーが押されていた場合
                Select Case e.KeyCode

                    Case Keys.Enter ' Enterキーが押されていた場合
                        Dim Cell As DataGridViewCell
                        For Each Cell In Me.DataGridView1.SelectedCells
                            ' The current cell is part of the selection and simply keeps its own
                            ' value.
                            Cell.Value = Me.DataGridView1.CurrentCell.Value
                        Next Cell
                End Select

        End Select

    End Sub

    ' 現在選択されている列の１つ上の値を当てはめる
    Private Sub DownToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownToolStripMenuItem.Click
        ' Point is a structure, so Offset moves only this copy, not the grid's current cell.
        Dim cellad As Point = Me.DataGridView1.CurrentCellAddress

        ' "Down" fills in the spreadsheet sense: the current cell takes the value of the cell
        ' above it. Only the current cell changes, not the rest of the selection. On the first row
        ' nothing happens.
        cellad.Offset(0, -1)
        If cellad.Y >= 0 Then
            Dim Cell As DataGridViewCell
            Cell = Me.DataGridView1.CurrentCell
            Cell.Value = Me.DataGridView1.Rows(cellad.Y).Cells(cellad.X).Value
        End If

    End Sub

    ' 現在選択されている行の１つ左の値を当てはめる
    Private Sub RightToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RightToolStripMenuItem.Click
        Dim cellad As Point = Me.DataGridView1.CurrentCellAddress

        ' Same as the other fills: the neighbour is found by column index, so it may be a hidden
        ' column or not the one shown beside the cell.
        cellad.Offset(-1, 0)
        If cellad.X >= 0 Then
            Dim Cell As DataGridViewCell
            Cell = Me.DataGridView1.CurrentCell
            Cell.Value = Me.DataGridView1.Rows(cellad.Y).Cells(cellad.X).Value
        End If
    End Sub

    ' 現在選択されている列の１つ下の値を当てはめる
    Private Sub UpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpToolStripMenuItem.Click
        Dim cellad As Point = Me.DataGridView1.CurrentCellAddress

        cellad.Offset(0, 1)
        ' AllowUserToAddRows is False, so RowCount has no placeholder new row and the last real
        ' row is RowCount - 1.
        If cellad.Y < Me.DataGridView1.RowCount Then
            Dim Cell As DataGridViewCell
            Cell = Me.DataGridView1.CurrentCell
            Cell.Value = Me.DataGridView1.Rows(cellad.Y).Cells(cellad.X).Value
        End If
    End Sub

    ' 現在選択されている行の１つ右の値を当てはめる
    Private Sub LeftToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeftToolStripMenuItem.Click
        Dim cellad As Point = Me.DataGridView1.CurrentCellAddress

        cellad.Offset(1, 0)
        ' ColumnCount counts hidden columns and goes by index, not display order. Because
        ' AllowUserToOrderColumns is True, this neighbour may be hidden or shown somewhere else.
        If cellad.X < Me.DataGridView1.ColumnCount Then
            Dim Cell As DataGridViewCell
            Cell = Me.DataGridView1.CurrentCell
            Cell.Value = Me.DataGridView1.Rows(cellad.Y).Cells(cellad.X).Value
        End If
    End Sub

    ' 選択範囲を大文字化する
    Private Sub UpperCaseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpperCaseToolStripMenuItem.Click
        Dim Cell As DataGridViewCell

        For Each Cell In Me.DataGridView1.SelectedCells
            ' ValueType limits this to string columns. And evaluates both sides. A Nothing value
            ' passes the DBNull test, and CStr turns it into "".
            If Cell.ValueType Is GetType(String) And Cell.Value IsNot DBNull.Value Then
                Cell.Value = CStr(Cell.Value).ToUpper
            End If
        Next

    End Sub ' sub

    ' 選択範囲を小文字化する
    Private Sub LowerCaseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LowerCaseToolStripMenuItem.Click
        Dim Cell As DataGridViewCell

        For Each Cell In Me.DataGridView1.SelectedCells
            If Cell.ValueType Is GetType(String) And Cell.Value IsNot DBNull.Value Then
                Cell.Value = CStr(Cell.Value).ToLower
            End If
        Next

    End Sub ' sub

    ' 選択範囲に含まれる文字種をかなに統一する
    Private Sub HiraganaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HiraganaToolStripMenuItem.Click
        Dim Cell As DataGridViewCell

        For Each Cell In Me.DataGridView1.SelectedCells
            If Cell.ValueType Is GetType(String) And Cell.Value IsNot DBNull.Value Then
                Cell.Value = StrConv(CStr(Cell.Value), vbHiragana)
            End If
        Next

    End Sub

    ' 選択範囲に含まれる文字種をカタカナに統一する
    Private Sub KatakanaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KatakanaToolStripMenuItem.Click
        Dim Cell As DataGridViewCell

        For Each Cell In Me.DataGridView1.SelectedCells
            If Cell.ValueType Is GetType(String) And Cell.Value IsNot DBNull.Value Then
                Cell.Value = StrConv(CStr(Cell.Value), vbKatakana)
            End If
        Next

    End Sub

    ' 選択範囲に含まれる文字種を全角に統一する
    Private Sub WideToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WideToolStripMenuItem.Click
        Dim Cell As DataGridViewCell

        For Each Cell In Me.DataGridView1.SelectedCells
            If Cell.ValueType Is GetType(String) And Cell.Value IsNot DBNull.Value Then
                Cell.Value = StrConv(CStr(Cell.Value), vbWide)
            End If
        Next

    End Sub

    ' 選択範囲に含まれる文字種を半角に統一する
    Private Sub NarrowToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NarrowToolStripMenuItem.Click
        Dim Cell As DataGridViewCell

        For Each Cell In Me.DataGridView1.SelectedCells
            If Cell.ValueType Is GetType(String) And Cell.Value IsNot DBNull.Value Then
                Cell.Value = StrConv(CStr(Cell.Value), vbNarrow)
            End If
        Next

    End Sub

    ' 「検索と置換」
    Private Sub FindAndReplaceToolStripMenuItem_Click(ByVal sender As Object, _
                                                      ByVal e As System.EventArgs) Handles FindAndReplaceToolStripMenuItem.Click

        ' 変更入力フォームの表示
        Dialog4.ShowDialog()

    End Sub ' sub

    ' ファイル名をTIT2に入れる
    Private Sub FilenameToTIT2ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilenameToTIT2ToolStripMenuItem.Click

        For Each c As DataGridViewCell In Me.DataGridView1.SelectedCells
            If c.OwningColumn.Name = "TIT2 information" Then
                ' This reads Value, not the text CellFormatting displays. E.g. "D:\x\a.b.mp3"
                ' gives "a.b". Only TIT2 cells inside the selection are changed.
                c.Value = Path.GetFileNameWithoutExtension(CStr(c.OwningRow.Cells("FileDataGridViewTextBoxColumn").Value))
            End If
        Next ' c

    End Sub ' sub

    ' XML出力
    Private Sub ExportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToolStripMenuItem.Click

        SaveFileDialog1.Filter = BratazoProject.SHGetFileInfo.GetFileType(".xml") & " (*.xml)|*.xml|全てのファイル (*.*)|*.*"

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' WriteXml given only a file name writes the rows without the schema, hidden columns
            ' included.
            Me.DataSet1.Tables(0).WriteXml(SaveFileDialog1.FileName)

        End If

    End Sub

    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.Click

    End Sub

    Private Sub DataGridView1_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowEnter

    End Sub 'sub

    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' スキーマ読み込み
        Me.DataSet1.ReadXmlSchema(Path.Combine(Application.StartupPath, "DataSetSettings.xml"))

        ' レイアウト設定反映
        With DataGridView1

            ' The schema must be read before binding. "ID3" must be a table in it, and the other
            ' handlers reach it as Tables(0), so it must be the first table.
            BindingSource1.DataSource = DataSet1
            BindingSource1.DataMember = "ID3"
            ' Bound last: Mono's DataGridView makes no columns for a DataMember set after it.
            .DataSource = Me.BindingSource1

        End With

        ' The generated columns take their DataColumn's names; the file and directory columns are
        ' renamed to the names that CellFormatting and FilenameToTIT2 use, keeping their headers,
        ' before a saved layout is applied by name. Mono's cells report Object as their ValueType
        ' unless the template carries the column's, which the Edit menu and Dialog4 test for String.
        For Each cl As DataGridViewColumn In Me.DataGridView1.Columns
            cl.CellTemplate.ValueType = cl.ValueType
            If cl.DataPropertyName = "File" OrElse cl.DataPropertyName = "Directory" Then
                cl.HeaderText = cl.DataPropertyName
                cl.Name = cl.DataPropertyName & "DataGridViewTextBoxColumn"
            End If
        Next cl ' cl

        Dim _DataGridViewSettings As DataGridViewSettings = Me.ReadDataGridViewSettings()
        If Not IsNothing(_DataGridViewSettings) Then
            ' This must follow the binding, because the columns exist only once DataMember is set.
            _DataGridViewSettings.SetDataGridView(Me.DataGridView1)
        End If

    End Sub


    ''' <summary>
    ''' DataGridViewの表示設定を読み込む
    ''' </summary>
    Public Function ReadDataGridViewSettings() As DataGridViewSettings

        ' ユーザー固有の設定ファイルから読み込む
        Dim configPath As String = Me.GetUserConfigPath()

        ' An empty string means neither settings file exists, and the grid keeps its default
        ' layout.
        If configPath = "" Then Return Nothing

        Dim xmlSer As New XmlSerializer(GetType(DataGridViewSettings))
        ' The stream is opened outside Try and closed in Finally, so the file is released even
        ' when Deserialize throws. That exception then reaches Form1_Shown.
        Dim fs As New FileStream(configPath, FileMode.Open)

        Try
            Return DirectCast(xmlSer.Deserialize(fs), DataGridViewSettings)
        Finally
            fs.Close()
        End Try
    End Function

    ''' <summary>
    ''' DataGridViewの表示設定を書き込む
    ''' </summary>
    ''' <param name="_DataGridViewSettings">DataGridViewSettings</param>
    Public Sub WriteDataGridViewSettings(ByVal _DataGridViewSettings As DataGridViewSettings)

        ' ユーザー固有の設定ファイルへ保存
        Dim configPath As String = Path.Combine(Application.UserAppDataPath, "DataGridViewSettings.xml")

        Dim dir As String = Path.GetDirectoryName(configPath)
        If Not Directory.Exists(dir) Then
            Directory.CreateDirectory(dir)
        End If

        Dim xmlSer As New XmlSerializer(GetType(DataGridViewSettings))
        ' FileMode.Create truncates an existing file, so each save fully replaces the earlier
        ' settings.
        Dim fs As New FileStream(configPath, FileMode.Create)

        Try
            xmlSer.Serialize(fs, _DataGridViewSettings)
        Finally
            fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' ユーザー固有の設定ファイルのパスを取得する
    ''' </summary>
    Public Function GetUserConfigPath() As String
        ' ユーザー固有の設定ファイルから取得する
        Dim configPath As String = Path.Combine(Application.UserAppDataPath, "DataGridViewSettings.xml")
        ' The per-user copy written by WriteDataGridViewSettings wins over the one beside the
        ' executable.
        If File.Exists(configPath) Then
            Return configPath
        End If

        ' 元の設定ファイルから読み込む
        configPath = Path.Combine(Application.StartupPath, "DataGridViewSettings.xml")
        If File.Exists(configPath) Then
            Return configPath
        End If

        ' "" means no settings file; callers test for it, not for Nothing.
        Return ""
    End Function

End Class ' class
