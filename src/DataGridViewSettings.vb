''' <summary>
''' DataGridViewの列の表示設定。Form1がXmlSerializerでDataGridViewSettings.xmlに読み書きする
''' </summary>
Public Class DataGridViewSettings

    ''' <summary>
    ''' 列ごとの表示設定
    ''' </summary>
    Public Class ColumnSettings
        Public Name As String
        Public Visible As Boolean
        Public DisplayIndex As Integer
        Public Width As Integer
    End Class

    Public Columns As New List(Of ColumnSettings)

    ' DataGridViewの列の表示設定を取り込む
    Public Sub GetDataGridView(ByVal _DataGridView As DataGridView)

        ' Clearing first makes a second call replace the earlier settings instead of adding a
        ' second entry for every column.
        Columns.Clear()
        ' Columns are read in the order of the grid's Columns collection, not in display order, so
        ' each column's on-screen position is kept only in DisplayIndex.
        For Each _Column As DataGridViewColumn In _DataGridView.Columns
            Columns.Add(New ColumnSettings With {.Name = _Column.Name, .Visible = _Column.Visible, _
                                                 .DisplayIndex = _Column.DisplayIndex, .Width = _Column.Width})
        Next _Column

    End Sub ' sub

    ' 同じ名前の列に表示設定を当てはめる
    Public Sub SetDataGridView(ByVal _DataGridView As DataGridView)

        ' Display indexes are given from the lowest up, so each column lands where it was.
        For Each _ColumnSettings As ColumnSettings In Columns.OrderBy(Function(c) c.DisplayIndex)
            ' A saved name with no matching column is skipped, and a column with no saved entry
            ' keeps its current visibility, position and width.
            If _DataGridView.Columns.Contains(_ColumnSettings.Name) Then
                With _DataGridView.Columns(_ColumnSettings.Name)
                    .Visible = _ColumnSettings.Visible
                    .DisplayIndex = _ColumnSettings.DisplayIndex
                    .Width = _ColumnSettings.Width
                End With
            End If
        Next _ColumnSettings

    End Sub ' sub

End Class
