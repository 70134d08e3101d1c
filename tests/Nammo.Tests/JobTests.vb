Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>One test a job of shared/JOBS.md, through Form1 as the program shows it.</summary>
Public Class JobTests
    Inherits FormTests

    ''' <summary>
    ''' Writes an MP3 into the test's folder and returns its full path. The tag has four frames: a
    ''' Latin-1 TIT2 of "Title " &amp; Name so that rows can be told apart, a Unicode TPE1 (encoding
    ''' byte 1 and a little-endian byte order mark), a Latin-1 TYER of 2001, and an APIC frame of
    ''' fixed bytes. The three audio frames follow the tag.
    ''' </summary>
    Private Function Song(ByVal Name As String) As String
        Return Mp3(Folder, Name, TextFrame("TIT2", "Title " & Name), TextFrame("TPE1", "アーティスト", True), TextFrame("TYER", "2001"),
                   Frame("APIC", New Byte() {0, &H69, &H2F, &H70, 0, 3, 0, 1, 2, 3}))
    End Function

    ' Form1 shown with a row for each of the songs named.
    Private Function StartWith(ByVal ParamArray Names As String()) As Form1
        ' Starts fresh, with no stored layout, and sets the Form field so that Dispose closes the
        ' window. Open fills rows in the order of Names, so row 0 is the first name given.
        Form = Start()
        Open(Form, Names.Select(AddressOf Song).ToArray())
        Return Form
    End Function

    <Fact>
    Public Sub Start_BindsTableID3AndShowsEveryColumn()
        ' A grid column for every table column, all visible, can be expected only because Start
        ' deleted any stored layout.
        Form = Start()
        Assert.Equal("ID3", Form.BindingSource1.DataMember)
        Assert.Equal(Form.DataSet1.Tables("ID3").Columns.Count, Form.DataGridView1.Columns.Count)
        Assert.True(Form.DataGridView1.Columns.Cast(Of DataGridViewColumn).All(Function(c) c.Visible))
    End Sub

    <Fact>
    Public Sub Open_AddsOneRowPerNewNonEmptyFile()
        Form = Start()
        Dim a As String = Song("a.mp3")
        Dim b As String = Song("b.mp3")
        ' Appends 128 bytes, the size of an ID3v1 tag: "TAG", then the 8 bytes of "v1 title" at
        ' the start of the title field, then 117 zero bytes (3 + 8 + 117 = 128). The asserts
        ' expect this file's ID3v1 flag set and its Title read as "v1 title".
        File.WriteAllBytes(b, File.ReadAllBytes(b).Concat(Latin1.GetBytes("TAGv1 title")).Concat(New Byte(116) {}).ToArray())
        ' A zero-length file; the count below expects it to add no row.
        File.WriteAllBytes(Path.Combine(Folder, "empty.mp3"), New Byte() {})
        Dim filter As String = Nothing
        Form.OpenFileDialog1.InitialDirectory = Folder
        ' Quoted names in FileName make the dialog, once accepted, pick all three files at once.
        Form.OpenFileDialog1.FileName = """a.mp3"" ""b.mp3"" ""empty.mp3"""
        ' The answer reads the filter while the dialog is still open, then accepts.
        Click(Form.OpenToolStripMenuItem, Sub(dialog)
                                              filter = Form.OpenFileDialog1.Filter
                                              Accept(dialog)
                                          End Sub)
        ' Opens a.mp3 a second time. The count below is still 2 (a, b, empty and a again), so a
        ' file already listed adds no row.
        Open(Form, a)
        Assert.StartsWith("MP3 ", filter)
        Assert.Equal(2, Form.DataSet1.Tables(0).Rows.Count)
        Assert.Equal("Title b.mp3", Cell(Form, "TIT2 information", 1))
        Assert.Equal("アーティスト", Cell(Form, "TPE1 information", 0))
        Assert.Equal("LayerIII", Cell(Form, "Layer", 0))
        Assert.Equal("128", Cell(Form, "Bitrate index", 0))
        Assert.Equal("44100", Cell(Form, "Sampling frequency", 0))
        Assert.Equal("JointStereo", Cell(Form, "Mode", 0))
        ' Row 0 (a.mp3) has no ID3v1 tag and row 1 (b.mp3) has the one appended above.
        Assert.Equal({False, True, "v1 title"}, {Cell(Form, "ID3v1", 0), Cell(Form, "ID3v1", 1), Cell(Form, "Title", 1)})
    End Sub

    <Fact>
    Public Sub OpenFolder_AddsARowForEachFile()
        Form = Start()
        Song("a.mp3")
        Song("b.mp3")
        ' Folder holds just the two songs, so accepting the folder dialog should give exactly two
        ' rows.
        Form.FolderBrowserDialog1.SelectedPath = Folder
        Click(Form.FolderBrowseToolStripMenuItem, AddressOf Accept)
        Assert.Equal(2, Form.DataGridView1.Rows.Count)
    End Sub

    <Fact>
    Public Sub Save_WritesTheEditBackKeepingAudioAndOtherFrames()
        StartWith("a.mp3")
        Dim fileName As String = Path.Combine(Folder, "a.mp3")
        ' The picture is read before saving so that the save can be shown to leave it byte for
        ' byte.
        Dim picture As Byte() = FrameData(fileName, "APIC")
        Form.DataGridView1.Rows(0).Cells("TIT2 information").Value = "新しい題"
        Click(Form.SaveToolStripMenuItem)
        Dim data As Byte() = File.ReadAllBytes(fileName)
        ' The audio bytes still end the file, so rewriting the tag did not touch them.
        Assert.Equal(Audio, data.Skip(data.Length - Audio.Length))
        Assert.Equal(picture, FrameData(fileName, "APIC"))
        ' Clears the table and reopens the file so that the asserts read what was written to disk,
        ' not the row in memory.
        Form.DataSet1.Tables(0).Clear()
        Open(Form, fileName)
        Assert.Equal("新しい題", Cell(Form, "TIT2 information", 0))
        ' TYER was not edited and still reads back, so frames other than the edited one survive
        ' the save.
        Assert.Equal("2001", Cell(Form, "TYER information", 0))
    End Sub

    <Fact>
    Public Sub Close_RemovesTheSelectedRows()
        StartWith("a.mp3", "b.mp3")
        ' Only row 0 is selected, so Close should leave row 1 (b.mp3), which becomes index 0.
        Form.DataGridView1.ClearSelection()
        Form.DataGridView1.Rows(0).Selected = True
        Click(Form.CloseToolStripMenuItem)
        Assert.Equal(1, Form.DataGridView1.Rows.Count)
        Assert.Equal("Title b.mp3", Cell(Form, "TIT2 information", 0))
    End Sub

    <Fact>
    Public Sub Export_WritesTheTableToTheChosenFile()
        StartWith("a.mp3")
        Dim filter As String = Nothing
        Form.SaveFileDialog1.InitialDirectory = Folder
        Form.SaveFileDialog1.FileName = "out.xml"
        Click(Form.ExportToolStripMenuItem, Sub(dialog)
                                                filter = Form.SaveFileDialog1.Filter
                                                Accept(dialog)
                                            End Sub)
        Assert.StartsWith("XML ", filter)
        ' DataSet.WriteXml names elements with XmlConvert.EncodeName, which turns the space in a
        ' column name into _x0020_.
        Assert.Contains("<TIT2_x0020_information>Title a.mp3</TIT2_x0020_information>", File.ReadAllText(Path.Combine(Folder, "out.xml")))
    End Sub

    <Fact>
    Public Sub Quit_ClosesTheWindow()
        Form = Start()
        Click(Form.QuitToolStripMenuItem)
        Assert.True(Form.IsDisposed)
    End Sub

    <Fact>
    Public Sub CutCopyPasteDelete_InTheMenuAndTheContextMenu()
        ' Mixes the main menu and the context menu. Copy is done from one, Paste into two cells,
        ' across two columns, from the other.
        StartWith("a.mp3", "b.mp3")
        SelectCells(Form, "TIT2 information", 0)
        Click(Form.CopyToolStripMenuItem)
        SelectCells(Form, "TIT2 information", 1, "TALB information", 1)
        Click(Form.PasteContextStripMenuItem)
        Assert.Equal("Title a.mp3", Cell(Form, "TALB information", 1))
        Assert.Equal("Title a.mp3", Cell(Form, "TIT2 information", 1))
        SelectCells(Form, "TYER information", 0)
        ' Cut leaves DBNull in the cell and the old value on the clipboard.
        Click(Form.CutContextStripMenuItem)
        Assert.Equal(DBNull.Value, Cell(Form, "TYER information", 0))
        Assert.Contains("2001", Clipboard.GetText())
        SelectCells(Form, "TIT2 information", 0)
        Click(Form.DeleteToolStripMenuItem)
        Assert.Equal(DBNull.Value, Cell(Form, "TIT2 information", 0))
    End Sub

    <Fact>
    Public Sub FindAndReplace_SelectsAndRewritesMatches()
        StartWith("a.mp3", "b.mp3")
        ' With InSelectionCheckBox cleared the search covers the whole grid. The anchored pattern
        ' "^Title b\." matches only row 1's title, and Find selects that cell. Close ends the
        ' modal loop so that the click returns.
        Click(Form.FindAndReplaceToolStripMenuItem, Sub(dialog)
                                                        Dim find As Dialog4 = CType(dialog, Dialog4)
                                                        find.InSelectionCheckBox.Checked = False
                                                        find.RegularExpressionSearchCheckBox.Checked = True
                                                        find.SearchTextBox.Text = "^Title b\."
                                                        find.FindButton.PerformClick()
                                                        find.Close()
                                                    End Sub)
        Assert.Equal({"TIT2 information"}, Form.DataGridView1.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.OwningColumn.Name))
        Assert.Equal(1, Form.DataGridView1.SelectedCells(0).RowIndex)
        ' A plain-text replace of "Title" by "Name". The asserts expect both rows to change.
        Click(Form.FindAndReplaceToolStripMenuItem, Sub(dialog)
                                                        Dim replace As Dialog4 = CType(dialog, Dialog4)
                                                        replace.RegularExpressionSearchCheckBox.Checked = False
                                                        replace.SearchTextBox.Text = "Title"
                                                        replace.ReplaceTextBox.Text = "Name"
                                                        replace.ReplaceButton.PerformClick()
                                                        replace.Close()
                                                    End Sub)
        Assert.Equal("Name a.mp3", Cell(Form, "TIT2 information", 0))
        Assert.Equal("Name b.mp3", Cell(Form, "TIT2 information", 1))
    End Sub

    <Fact>
    Public Sub Fill_TakesTheNeighbourInEachDirection()
        ' Row 1's TIT2 cell has neighbours on all four sides: row 0 above, row 2 below, and the
        ' TIT1 and TIT3 cells set just below. Each fill direction takes the value from the
        ' opposite neighbour. Down copies from above, so it gives row 0's title; Right copies from
        ' the left, so it gives "left". The cell stays selected for all four clicks.
        StartWith("a.mp3", "b.mp3", "c.mp3")
        Dim grid As DataGridView = Form.DataGridView1
        grid.Rows(1).Cells("TIT1 information").Value = "left"
        grid.Rows(1).Cells("TIT3 information").Value = "right"
        SelectCells(Form, "TIT2 information", 1)
        Click(Form.DownToolStripMenuItem)
        Assert.Equal("Title a.mp3", Cell(Form, "TIT2 information", 1))
        Click(Form.UpToolStripMenuItem)
        Assert.Equal("Title c.mp3", Cell(Form, "TIT2 information", 1))
        Click(Form.RightToolStripMenuItem)
        Assert.Equal("left", Cell(Form, "TIT2 information", 1))
        Click(Form.LeftToolStripMenuItem)
        Assert.Equal("right", Cell(Form, "TIT2 information", 1))
    End Sub

    <Fact>
    Public Sub Convert_ChangesTheSelectedCells()
        StartWith("a.mp3")
        ' Each tuple pairs a menu item with an input and its expected result. The loop writes the
        ' input into the current cell, clicks the item and checks the cell.
        Dim conversions = {(Form.UpperCaseToolStripMenuItem, "aBc", "ABC"), (Form.LowerCaseToolStripMenuItem, "aBc", "abc"),
                           (Form.HiraganaToolStripMenuItem, "カナ", "かな"), (Form.KatakanaToolStripMenuItem, "かな", "カナ"),
                           (Form.WideToolStripMenuItem, "A1", "Ａ１"), (Form.NarrowToolStripMenuItem, "Ａ１", "A1")}
        SelectCells(Form, "TIT2 information", 0)
        For Each conversion In conversions
            Form.DataGridView1.CurrentCell.Value = conversion.Item2
            Click(conversion.Item1)
            Assert.Equal(conversion.Item3, Cell(Form, "TIT2 information", 0))
        Next
    End Sub

    <Fact>
    Public Sub CtrlEnter_CopiesTheCurrentValueIntoTheSelection()
        StartWith("a.mp3", "b.mp3")
        ' SelectCells makes row 0's TIT2 cell current. Ctrl+Enter must copy its value into every
        ' other selected cell, including one in another column.
        SelectCells(Form, "TIT2 information", 0, "TIT2 information", 1, "TALB information", 1)
        KeyDown(Form.DataGridView1, Keys.Control Or Keys.Enter)
        Assert.Equal("Title a.mp3", Cell(Form, "TIT2 information", 1))
        Assert.Equal("Title a.mp3", Cell(Form, "TALB information", 1))
    End Sub

    <Fact>
    Public Sub Validation_MarksANumericFrameThatDoesNotFit()
        StartWith("a.mp3")
        ' Edit commits the text by moving to the file cell, which runs validation. A two-digit
        ' year should turn the cell red and set a tooltip; four digits should clear both.
        Dim year As DataGridViewCell = Edit(Form, "TYER information", 0, "12")
        Assert.Equal(Drawing.Color.Red, year.Style.BackColor)
        Assert.Equal("このフレームは、４文字の数字文字列です", year.ToolTipText)
        Edit(Form, "TYER information", 0, "2012")
        Assert.Equal("", year.ToolTipText)
        Assert.NotEqual(Drawing.Color.Red, year.Style.BackColor)
    End Sub

    <Fact>
    Public Sub Display_ShowsTheFolderAndTheFileName()
        StartWith("a.mp3")
        Dim row As DataGridViewRow = Form.DataGridView1.Rows(0)
        ' The folder and the name are shown as two formatted values taken from the same full path.
        Assert.Equal(Folder, row.Cells("DirectoryDataGridViewTextBoxColumn").FormattedValue)
        Assert.Equal("a.mp3", row.Cells("FileDataGridViewTextBoxColumn").FormattedValue)
    End Sub

    <Fact>
    Public Sub InlineEditing_AnArrowAtTheTextsEdgeKeepsTheCellInEdit()
        StartWith("a.mp3", "b.mp3")
        Dim grid As DataGridView = Form.DataGridView1
        SelectCells(Form, "TIT2 information", 0)
        grid.BeginEdit(True)
        Dim box As TextBox = CType(grid.EditingControl, TextBox)
        box.SelectionStart = box.TextLength
        ' OnPreviewKeyDown is called through reflection with Right, while the caret sits at the
        ' end of the text. The following attempt to move to TIT3 is then expected to leave TIT2
        ' current and still in edit mode.
        GetType(Control).GetMethod("OnPreviewKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {New PreviewKeyDownEventArgs(Keys.Right)})
        grid.CurrentCell = grid.Rows(0).Cells("TIT3 information")
        Assert.Equal("TIT2 information", grid.CurrentCell.OwningColumn.Name)
        Assert.True(grid.IsCurrentCellInEditMode)
    End Sub

    <Fact>
    Public Sub Columns_HiddenColumnStaysHiddenAtTheNextStart()
        Form = Start()
        ' Unchecks TIT2 in the column dialog and accepts, which should hide the column at once.
        Click(Form.ColumnsToolStripMenuItem, Sub(dialog)
                                                 Dim list As CheckedListBox = CType(dialog, Dialog2).CheckedListBox1
                                                 Assert.True(list.GetItemChecked(list.Items.IndexOf("TIT2 information")))
                                                 list.SetItemChecked(list.Items.IndexOf("TIT2 information"), False)
                                                 Accept(dialog)
                                             End Sub)
        Assert.False(Form.DataGridView1.Columns("TIT2 information").Visible)
        ' Disposing the default instance makes My.Forms create a new Form1 on the next access.
        ' Start(Fresh:=False) keeps the stored layout file, so the hidden column must come back
        ' hidden while TIT3 stays visible.
        Form.Dispose()
        Form = Start(Fresh:=False)
        Assert.False(Form.DataGridView1.Columns("TIT2 information").Visible)
        Assert.True(Form.DataGridView1.Columns("TIT3 information").Visible)
    End Sub

    <Fact>
    Public Sub FileNameToTIT2_TakesTheFileNameWithoutExtension()
        ' A name with two dots: only the last extension should be dropped, giving "a.b".
        StartWith("a.b.mp3")
        SelectCells(Form, "TIT2 information", 0)
        Click(Form.FilenameToTIT2ToolStripMenuItem)
        Assert.Equal("a.b", Cell(Form, "TIT2 information", 0))
    End Sub

    <Fact>
    Public Sub Options_TheChosenEncodingIsKeptAndSavesTheFrames()
        StartWith("a.mp3")
        Dim fileName As String = Path.Combine(Folder, "a.mp3")
        ' The setting is forced to Unicode first, so the first pass checks that the dialog shows
        ' the stored value. Each pass chooses an encoding, then checks that Save and Reload keep
        ' it. It then saves the file and checks each text frame's leading encoding byte: 0 for
        ' ISO-8859-1 and 1 for Unicode. TPE1 was written as Unicode, so a 0 on the ISO-8859-1 pass
        ' shows that unedited frames are rewritten in the chosen encoding too.
        Global.Nammo.My.Settings.TextEncoding = "Unicode"
        For Each choice As String In {"ISO-8859-1", "Unicode"}
            Dim saved As String = Global.Nammo.My.Settings.TextEncoding
            Dim shown As Object = Nothing
            Click(Form.OptionToolStripMenuItem, Sub(dialog)
                                                    Dim combo As ComboBox = CType(dialog, Dialog1).ComboBox1
                                                    shown = combo.SelectedItem
                                                    combo.SelectedItem = choice
                                                    Accept(dialog)
                                                End Sub)
            Assert.Equal(saved, shown)
            Global.Nammo.My.Settings.Save()
            Global.Nammo.My.Settings.Reload()
            Assert.Equal(choice, Global.Nammo.My.Settings.TextEncoding)
            Form.DataGridView1.Rows(0).Cells("TALB information").Value = choice
            Click(Form.SaveToolStripMenuItem)
            Assert.Equal(If(choice = "Unicode", 1, 0), FrameData(fileName, "TALB")(0))
            Assert.Equal(If(choice = "Unicode", 1, 0), FrameData(fileName, "TPE1")(0))
        Next
    End Sub

    <Fact>
    Public Sub About_ListsTheThreeFilesWithTheirVersionsEachTime()
        Form = Start()
        ' Two passes show that the listing is the same each time and does not grow. The answers go
        ' in the order the dialogs appear: a message box first, whose caption is recorded before
        ' it is closed, then Dialog3, whose list is read before it is accepted.
        For time As Integer = 1 To 2
            Dim caption As String = Nothing
            Dim files As String() = Nothing
            Click(Form.AboutToolStripMenuItem, Sub(message)
                                                   caption = message.Text
                                                   message.Close()
                                               End Sub,
                                               Sub(dialog)
                                                   files = CType(dialog, Dialog3).ListBox1.Items.Cast(Of String).ToArray()
                                                   Accept(dialog)
                                               End Sub)
            Assert.Equal("制作・著作", caption)
            Assert.Equal({"Nammo.exe  1.0.0.0", "SHGetFileInfo.dll  1.0.0.0", "UltraID3Lib.dll  1.0.0.0"}, files)
        Next
        ' Application.ProductVersion, shown here and naming the layout's folder, when Nammo.exe runs.
        Assert.Equal("1.0.0", FileVersionInfo.GetVersionInfo(GetType(Form1).Assembly.Location).ProductVersion)
    End Sub

    <Fact>
    Public Sub Navigator_MovesAndDeletes()
        ' With three rows, MoveLast gives position 2 (zero-based). After MovePrevious the position
        ' box shows "2", one-based for position 1. First then Next returns to 1. Delete removes
        ' b.mp3, leaving c.mp3 at index 1.
        StartWith("a.mp3", "b.mp3", "c.mp3")
        Form.BindingNavigatorMoveLastItem.PerformClick()
        Assert.Equal(2, Form.BindingSource1.Position)
        Form.BindingNavigatorMovePreviousItem.PerformClick()
        Assert.Equal("2", Form.BindingNavigatorPositionItem.Text)
        Form.BindingNavigatorMoveFirstItem.PerformClick()
        Form.BindingNavigatorMoveNextItem.PerformClick()
        Assert.Equal(1, Form.BindingSource1.Position)
        Form.BindingNavigatorDeleteItem.PerformClick()
        Assert.Equal(2, Form.DataGridView1.Rows.Count)
        Assert.Equal("Title c.mp3", Cell(Form, "TIT2 information", 1))
    End Sub

End Class
