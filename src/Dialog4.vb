' Finds or replaces text in the cells of the grid on Form1, driven by the dialog's search and
' replace boxes and its option check boxes. Both buttons build one Regex from the same options,
' then visit either the currently selected cells or every cell in every row. Each cell is passed
' to a per-cell helper that sets its Selected state, so the grid's selection ends up marking the
' matches. Replace also rewrites the value of each matching cell.
Imports System.Text.RegularExpressions

Public Class Dialog4

    Private Sub Dialog4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        RegularExpressionSearchCheckBox.Checked = True
        ' A single selected cell is treated as no selection, so the search covers the whole grid
        ' by default unless at least two cells are selected.
        If (1 < Form1.DataGridView1.SelectedCells.Count) Then
            InSelectionCheckBox.Checked = True
        Else
            InSelectionCheckBox.Checked = False
        End If

    End Sub

    Private Sub FindButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindButton.Click

        Dim _Regex As Regex
        Dim _RegexOptions As RegexOptions = RegexOptions.None
        Dim _String As String = SearchTextBox.Text

        'ステータスラベルクリア
        ToolStripStatusLabel1.Text = vbNullString

        '大文字と小文字を区別する
        If (MatchCaseCheckBox.Checked) Then
        Else
            ' Without Match case, "abc" also matches "ABC".
            _RegexOptions = _RegexOptions Or RegexOptions.IgnoreCase
        End If

        '通常検索ならば特殊記号をエスケープ
        If (RegularExpressionSearchCheckBox.Checked) Then
        Else
            ' Plain search escapes regex symbols, so "a.b" matches only the literal text and not
            ' "axb".
            _String = Regex.Escape(_String)
        End If

        'コンパイルと生成
        Try
            ' An invalid pattern throws ArgumentException here; its message goes to the status
            ' label and no cell is touched.
            _Regex = New Regex(_String, _RegexOptions)
        Catch _ArgumentException As ArgumentException
            ToolStripStatusLabel1.Text = _ArgumentException.Message
            Return
        End Try

        '検索ルゥプ
        '----------------------------------------------------------------------------------------------------
        If (InSelectionCheckBox.Checked) Then
            '選択範囲内検索ON
            For Each _DataGridViewCell As DataGridViewCell In Form1.DataGridView1.SelectedCells
                ' Cells that do not match are deselected, so the selection narrows to the matches
                ' inside it.
                FindDataGridViewCellSelected(_DataGridViewCell, _Regex)
            Next
        Else
            '選択範囲_DataGridView先頭から検索します
            '各行
            For Each _DataGridViewRow As DataGridViewRow In Form1.DataGridView1.Rows
                '各列
                For Each _DataGridViewCell As DataGridViewCell In _DataGridViewRow.Cells
                    ' Every cell's Selected state is overwritten, so the earlier selection is
                    ' replaced by the set of matches.
                    FindDataGridViewCellSelected(_DataGridViewCell, _Regex)
                Next
            Next
        End If
        '----------------------------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Selects the cell only when it has a value, its ValueType is String and the regex matches
    ''' somewhere in its text; otherwise the cell is deselected.
    ''' </summary>
    Private Sub FindDataGridViewCellSelected(ByVal _DataGridViewCell As DataGridViewCell, ByVal _Regex As Regex)

        If (IsNothing(_DataGridViewCell.Value)) Then
            _DataGridViewCell.Selected = False
            Return
        End If
        ' The test uses the cell's ValueType, so a cell of a numeric column is deselected even
        ' when its text would match.
        If (_DataGridViewCell.ValueType Is GetType(String)) Then
            '文字列の場合検索
            If (_Regex.IsMatch(_DataGridViewCell.Value.ToString, 0)) Then
                _DataGridViewCell.Selected = True
            Else
                _DataGridViewCell.Selected = False
            End If
            Return
        End If
        _DataGridViewCell.Selected = False

    End Sub

    ''' <summary>
    ''' Builds the regex exactly as FindButton_Click does, then runs the replace helper instead of
    ''' the find helper.
    ''' </summary>
    Private Sub ReplaceButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceButton.Click

        Dim _Regex As Regex
        Dim _RegexOptions As RegexOptions = RegexOptions.None
        Dim _String As String = SearchTextBox.Text

        'ステータスラベルクリア
        ToolStripStatusLabel1.Text = vbNullString

        '大文字と小文字を区別する
        If (MatchCaseCheckBox.Checked) Then
        Else
            _RegexOptions = _RegexOptions Or RegexOptions.IgnoreCase
        End If

        '通常検索ならば特殊記号をエスケープ
        If (RegularExpressionSearchCheckBox.Checked) Then
        Else
            _String = Regex.Escape(_String)
        End If

        'コンパイルと生成
        Try
            _Regex = New Regex(_String, _RegexOptions)
        Catch _ArgumentException As ArgumentException
            ToolStripStatusLabel1.Text = _ArgumentException.Message
            Return
        End Try

        '置換ルゥプ
        '----------------------------------------------------------------------------------------------------
        If (InSelectionCheckBox.Checked) Then
            '選択範囲内検索ON
            For Each _DataGridViewCell As DataGridViewCell In Form1.DataGridView1.SelectedCells
                ReplaceDataGridViewCellSelected(_DataGridViewCell, _Regex)
            Next
        Else
            '選択範囲_DataGridView先頭から検索します
            '各行
            For Each _DataGridViewRow As DataGridViewRow In Form1.DataGridView1.Rows
                '各列
                For Each _DataGridViewCell As DataGridViewCell In _DataGridViewRow.Cells
                    ReplaceDataGridViewCellSelected(_DataGridViewCell, _Regex)
                Next
            Next
        End If
        '----------------------------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Same selection rules as FindDataGridViewCellSelected, but a matching cell also gets its
    ''' value rewritten.
    ''' </summary>
    Private Sub ReplaceDataGridViewCellSelected(ByVal _DataGridViewCell As DataGridViewCell, ByVal _Regex As Regex)

        If (IsNothing(_DataGridViewCell.Value)) Then
            _DataGridViewCell.Selected = False
            Return
        End If
        If (_DataGridViewCell.ValueType Is GetType(String)) Then
            '文字列の場合検索
            If (_Regex.IsMatch(_DataGridViewCell.Value.ToString, 0)) Then
                ' Regex.Replace substitutes every match, not only the first: pattern "a" on
                ' "banana" with replacement "o" gives "bonono". The replacement text may use $
                ' substitutions such as $1.
                _DataGridViewCell.Value = _Regex.Replace(_DataGridViewCell.Value.ToString, ReplaceTextBox.Text)
                _DataGridViewCell.Selected = True
            Else
                _DataGridViewCell.Selected = False
            End If
            Return
        End If
        _DataGridViewCell.Selected = False

    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click

        ' Cells selected by the last find or replace stay selected in Form1's grid after the
        ' dialog closes.
        Me.Close()

    End Sub

End Class
