Imports System.IO

''' <summary>The rules that the jobs rest on: frame forms, the grid's edges and options, the menus.</summary>
Public Class RuleTests
    Inherits FormTests

    ''' <summary>
    ''' Each call builds a new DataSet from the schema file alone, so the returned ID3 table has its
    ''' columns but no rows, and no test sees another's data.
    ''' </summary>
    Private Function Table() As DataTable
        Dim data As New DataSet
        data.ReadXmlSchema(Path.Combine(Application.StartupPath, "DataSetSettings.xml"))
        Return data.Tables("ID3")
    End Function

    ''' <summary>
    ''' The first byte of a text frame gives its encoding: 1 means UTF-16, so three bytes are
    ''' skipped (that byte and the two-byte byte order mark). Any other value is read as Latin-1
    ''' after the single encoding byte.
    ''' </summary>
    Private Function FrameText(ByVal FileName As String, ByVal Id As String) As String
        Dim data As Byte() = FrameData(FileName, Id)
        If data(0) = 1 Then Return System.Text.Encoding.Unicode.GetString(data, 3, data.Length - 3)
        Return Latin1.GetString(data, 1, data.Length - 1)
    End Function

    <Fact>
    Public Sub FrameForms_RoundTripThroughFillAndUpdate()
        ' Two WCOM frames are written so that the test can check that repeated frames merge into
        ' one cell.
        Dim fileName As String = Mp3(Folder, "a.mp3", TextFrame("TIT2", "題名", True), TextFrame("TDAT", "0903"), TextFrame("TIME", "0130"),
                                     TextFrame("TRCK", "3/12"), TextFrame("TPOS", "1/2"), TextFrame("TCOM", "Bach/Handel"), TextFrame("TYER", "2001"),
                                     Frame("WCOM", Latin1.GetBytes("http://a/")), Frame("WCOM", Latin1.GetBytes("http://b/")))
        Dim rows As DataTable = Table()
        Call New NTableAdapter(fileName).Fill(rows)
        Dim row As DataRow = rows.Rows(0)
        ' The grid splits and reorders frame values. TDAT "0903" shows as "0309" with its two
        ' pairs swapped. "3/12" splits into TRCK1 "3" and TRCK2 "12". The slash in TCOM and the
        ' two WCOM frames both become lines joined by vbNewLine.
        Assert.Equal({"題名", "0309", "0130", "3", "12", "1", "2", "Bach" & vbNewLine & "Handel", "http://a/" & vbNewLine & "http://b/"},
                     {"TIT2 information", "TDAT information", "TIME information", "TRCK1 information", "TRCK2 information",
                      "TPOS1 information", "TPOS2 information", "TCOM information", "WCOM URL"}.Select(Function(c) row(c)))
        ' Each edit below is checked against the file after Update: a swapped date, one half of
        ' each split pair, three URLs where two were, and a deleted year.
        row("TDAT information") = "1225"
        row("TRCK1 information") = "4"
        row("TPOS2 information") = "3"
        row("WCOM URL") = "http://x/" & vbNewLine & "http://y/" & vbNewLine & "http://z/"
        row("TYER information") = DBNull.Value
        ' The adapter gets an empty file name, yet Update still writes to the file that was
        ' filled.
        Dim adapter As New NTableAdapter("")
        ' Writing once in Latin-1 and again in UTF-16 shows that TCOM rejoins its lines with a
        ' slash in either encoding, and that FrameText can decode both.
        For Each encoding As System.Text.Encoding In {Latin1, System.Text.Encoding.Unicode}
            adapter.Encoding = encoding
            adapter.Update(rows)
            Assert.Equal("Bach/Handel", FrameText(fileName, "TCOM"))
        Next
        ' "1225" entered in the grid is stored as "2512", the reverse of the swap made when
        ' reading.
        Assert.Equal("2512", FrameText(fileName, "TDAT"))
        Assert.Equal("0130", FrameText(fileName, "TIME"))
        ' Only TRCK1 changed, so the unchanged TRCK2 "12" is kept in the rejoined "4/12".
        Assert.Equal("4/12", FrameText(fileName, "TRCK"))
        Assert.Equal("1/3", FrameText(fileName, "TPOS"))
        ' DBNull in a cell removes the whole frame rather than writing an empty one.
        Assert.Null(FrameData(fileName, "TYER"))
        ' A second fill into a new table checks that the UTF-16 title and the three-URL cell
        ' survive the write.
        Dim again As DataTable = Table()
        Call New NTableAdapter(fileName).Fill(again)
        Assert.Equal("題名", again.Rows(0)("TIT2 information"))
        Assert.Equal(row("WCOM URL"), again.Rows(0)("WCOM URL"))
        Assert.Equal(row("TCOM information"), again.Rows(0)("TCOM information"))
        ' This overload refills one column of one row with a given encoding, and the composers
        ' read back the same through Latin-1.
        Call New NTableAdapter(fileName).Fill(again.Rows(0), "TCOM information", Latin1)
        Assert.Equal(row("TCOM information"), again.Rows(0)("TCOM information"))
    End Sub

    <Fact>
    Public Sub Files_WithoutATagOrWithoutAudio()
        ' With no frames given, the file holds audio only, with no ID3v2 tag.
        Dim untagged As String = Mp3(Folder, "untagged.mp3")
        Dim rows As DataTable = Table()
        Call New NTableAdapter(untagged).Fill(rows)
        Assert.False(CBool(rows.Rows(0)("ID3v2")))
        ' Even without a tag, the ID column is filled, here with "MPEG1".
        Assert.Equal("MPEG1", rows.Rows(0)("ID"))
        rows.Rows(0)("TIT2 information") = "x"
        Dim adapter As New NTableAdapter("")
        adapter.Encoding = System.Text.Encoding.Unicode
        ' A title is set on the untagged row, but the bytes afterwards still equal Audio, so
        ' Update adds no tag to this file.
        adapter.Update(rows)
        Assert.Equal(Audio, File.ReadAllBytes(untagged))
        Dim notes As String = Path.Combine(Folder, "notes.mp3")
        ' A text file with no audio makes Fill throw, and the row count staying at 1 shows that
        ' the failed fill adds no row.
        File.WriteAllText(notes, "no audio here")
        Assert.ThrowsAny(Of Exception)(Function() New NTableAdapter(notes).Fill(rows))
        Assert.Equal(1, rows.Rows.Count)
    End Sub

    <Fact>
    Public Sub Validation_ChecksEachNumericFrameByItsRule()
        ' A bad numeric entry turns the cell's back colour red and sets a tooltip, while free-text
        ' frames are not checked.
        Form = Start()
        Open(Form, Mp3(Folder, "a.mp3", TextFrame("TIT2", "a")))
        Assert.Equal(Drawing.Color.Red, Edit(Form, "TBPM information", 0, "12a").Style.BackColor)
        Assert.NotEqual(Drawing.Color.Red, Edit(Form, "TBPM information", 0, "120").Style.BackColor)
        Assert.Equal("このフレームは、数字文字列です", Edit(Form, "TRCK2 information", 0, "x").ToolTipText)
        ' Three digits fail the TDAT rule even though each of them is a digit.
        Assert.Equal(Drawing.Color.Red, Edit(Form, "TDAT information", 0, "123").Style.BackColor)
        ' An empty value passes, so a frame may be cleared without the cell being flagged.
        Assert.NotEqual(Drawing.Color.Red, Edit(Form, "TYER information", 0, "").Style.BackColor)
        Assert.NotEqual(Drawing.Color.Red, Edit(Form, "TIT2 information", 0, "abc").Style.BackColor)
    End Sub

    <Fact>
    Public Sub Paste_ABlockGoesFromTheCurrentCellAndIsClippedAtTheEdge()
        Form = Start()
        ' The grid holds two files, with two known values each, to copy as a two-by-two block.
        Open(Form, Mp3(Folder, "a.mp3", TextFrame("TIT2", "a2"), TextFrame("TIT3", "a3")), Mp3(Folder, "b.mp3", TextFrame("TIT2", "b2"), TextFrame("TIT3", "b3")))
        SelectCells(Form, "TIT2 information", 0, "TIT3 information", 0, "TIT2 information", 1, "TIT3 information", 1)
        Click(Form.CopyToolStripMenuItem)
        SelectCells(Form, "TPE1 information", 0)
        ' The block is pasted with the selected cell as its top-left corner, so TIT2 and TIT3 land
        ' in TPE1 and TPE2.
        Click(Form.PasteToolStripMenuItem)
        Assert.Equal({"a2", "a3", "b2", "b3"}, {Cell(Form, "TPE1 information", 0), Cell(Form, "TPE2 information", 0),
                                              Cell(Form, "TPE1 information", 1), Cell(Form, "TPE2 information", 1)})
        ' Pasting from the last row leaves room for only the block's first row, so the second is
        ' dropped.
        SelectCells(Form, "TPE1 information", 1)
        Click(Form.PasteToolStripMenuItem)
        Assert.Equal({"a2", "a3"}, {Cell(Form, "TPE1 information", 1), Cell(Form, "TPE2 information", 1)})
    End Sub

    <Fact>
    Public Sub Fill_DoesNothingAtTheGridsEdges()
        ' Each fill direction below is run on a single selected cell, and the values before and
        ' after are the same.
        Form = Start()
        Open(Form, Mp3(Folder, "a.mp3", TextFrame("TIT2", "a")), Mp3(Folder, "b.mp3", TextFrame("TIT2", "b")))
        SelectCells(Form, "TIT2 information", 0)
        Click(Form.DownToolStripMenuItem)
        SelectCells(Form, "TIT2 information", 1)
        Click(Form.UpToolStripMenuItem)
        SelectCells(Form, "Genre", 1)
        Click(Form.LeftToolStripMenuItem)
        Assert.Equal({"a", "b"}, {Cell(Form, "TIT2 information", 0), Cell(Form, "TIT2 information", 1)})
        Assert.Equal(DBNull.Value, Cell(Form, "Genre", 1))
        SelectCells(Form, "FileDataGridViewTextBoxColumn", 1)
        Click(Form.RightToolStripMenuItem)
        Assert.Equal(Path.Combine(Folder, "b.mp3"), Cell(Form, "FileDataGridViewTextBoxColumn", 1))
    End Sub

    <Fact>
    Public Sub FindAndReplace_PlainCaseSelectionAndBadPattern()
        Form = Start()
        Open(Form, Mp3(Folder, "a.mp3", TextFrame("TIT2", "a.b"), TextFrame("TIT3", "axb")), Mp3(Folder, "b.mp3", TextFrame("TIT2", "A.B")))
        Dim status As String = Nothing
        ' The helper fills in the dialog, runs Find when Replacement is Nothing and Replace
        ' otherwise, records the status text and closes the dialog.
        Dim find = Sub(Search As String, RegularExpression As Boolean, MatchCase As Boolean, InSelection As Boolean, Replacement As String)
                       Click(Form.FindAndReplaceToolStripMenuItem, Sub(dialog)
                                                                       Dim d As Dialog4 = CType(dialog, Dialog4)
                                                                       d.SearchTextBox.Text = Search
                                                                       d.ReplaceTextBox.Text = Replacement
                                                                       d.RegularExpressionSearchCheckBox.Checked = RegularExpression
                                                                       d.MatchCaseCheckBox.Checked = MatchCase
                                                                       d.InSelectionCheckBox.Checked = InSelection
                                                                       If Replacement Is Nothing Then d.FindButton.PerformClick() Else d.ReplaceButton.PerformClick()
                                                                       status = d.ToolStripStatusLabel1.Text
                                                                       d.Close()
                                                                   End Sub)
                   End Sub
        ' This search is plain text and matches case, so the dot is literal: "axb" does not match
        ' and "A.B" fails on case, which leaves one selected cell.
        find("a.b", False, True, False, Nothing)
        Assert.Equal({"a.b"}, Form.DataGridView1.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))
        SelectCells(Form, "TIT2 information", 0, "TIT2 information", 1)
        ' This replace ignores case and is limited to the selection, so both TIT2 cells change
        ' while "axb" in TIT3 stays as it is.
        find("b", False, False, True, "c")
        Assert.Equal({"a.c", "A.c", "axb"}, {Cell(Form, "TIT2 information", 0), Cell(Form, "TIT2 information", 1), Cell(Form, "TIT3 information", 0)})
        ' "(" is not a valid pattern, so the dialog reports it in its status and replaces nothing.
        find("(", True, False, False, "z")
        Assert.NotEmpty(status)
        Assert.Equal("axb", Cell(Form, "TIT3 information", 0))
    End Sub

    <Fact>
    Public Sub EditMenus_EnableBySelectionAndReadOnlyCells()
        Form = Start()
        Open(Form, Mp3(Folder, "a.mp3", TextFrame("TIT2", "a")))
        Dim menu As ToolStripMenuItem() = {Form.CutToolStripMenuItem, Form.CopyToolStripMenuItem, Form.PasteToolStripMenuItem, Form.DeleteToolStripMenuItem,
                                           Form.FillToolStripMenuItem, Form.ConvertToolStripMenuItem}
        Dim context As ToolStripMenuItem() = {Form.CutContextStripMenuItem, Form.CopyContextStripMenuItem, Form.PasteContextStripMenuItem, Form.DeleteContextStripMenuItem}
        Dim enabled = Function(Items As ToolStripMenuItem()) Items.Select(Function(i) i.Enabled).ToArray()
        ' Opening and closing each menu is what updates its items' Enabled state, so the state is
        ' read only after this runs.
        Dim openMenus = Sub()
                       Form.EditToolStripMenuItem.ShowDropDown()
                       Form.EditToolStripMenuItem.HideDropDown()
                       Form.ContextMenuStrip1.Show(Form.DataGridView1, Drawing.Point.Empty)
                       Form.ContextMenuStrip1.Close()
                   End Sub
        ' A selection that includes the read-only Layer cell leaves only Copy enabled in both
        ' menus.
        SelectCells(Form, "TIT2 information", 0, "Layer", 0)
        openMenus()
        Assert.Equal({False, True, False, False, False, False}, enabled(menu))
        Assert.Equal({False, True, False, False}, enabled(context))
        SelectCells(Form, "TIT2 information", 0)
        openMenus()
        Assert.Equal({True, True, True, True, True, True}, enabled(menu))
        Assert.Equal({True, True, True, True}, enabled(context))
        ' With nothing selected, every item in both menus is disabled.
        Form.DataGridView1.ClearSelection()
        openMenus()
        Assert.Equal({False, False, False, False, False, False}, enabled(menu))
        Assert.Equal({False, False, False, False}, enabled(context))
    End Sub

    <Fact>
    Public Sub ColumnLayout_KeepsOrderAndWidthAcrossARestart()
        Form = Start()
        ' Each column is recorded as its display index and width, so any change to either one
        ' shows in the comparison.
        Dim layout = Function() Form.DataGridView1.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.DisplayIndex & " " & c.Width).ToArray()
        Dim fresh As String() = layout()
        Form.DataGridView1.Columns("TIT2 information").DisplayIndex = 0
        Form.DataGridView1.Columns("TPE1 information").Width = 150
        Dim saved As String() = layout()
        ' This check makes sure the changes are real, so the comparison after the restart does not
        ' pass on defaults.
        Assert.NotEqual(fresh, saved)
        Click(Form.ColumnsToolStripMenuItem, AddressOf Accept)
        Form.Dispose()
        ' Fresh:=False starts the form without resetting its stored settings, so the layout saved
        ' through the Columns dialog is loaded again.
        Form = Start(Fresh:=False)
        Assert.Equal(saved, layout())
    End Sub

End Class
