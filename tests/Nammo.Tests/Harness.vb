Imports System.IO
Imports System.Text

''' <summary>
''' Test helpers: MP3 files written byte by byte into a temporary folder, Form1 shown as the
''' program shows it (its default instance), and the modal dialogs that a menu item opens answered
''' while the item waits on them.
''' </summary>
Friend Module Harness

    Friend ReadOnly Latin1 As Encoding = Encoding.GetEncoding("iso-8859-1")

    ' Three MPEG-1 layer III frames: 128 kbit/s, 44100 Hz, stereo, 417 bytes each.
    Friend ReadOnly Audio As Byte() = Enumerable.Repeat(New Byte() {&HFF, &HFB, &H90, &H64}.Concat(New Byte(412) {}), 3).SelectMany(Function(f) f).ToArray()

    Friend Function Frame(ByVal Id As String, ByVal Data As Byte()) As Byte()
        Return Latin1.GetBytes(Id).Concat(BitConverter.GetBytes(Data.Length).Reverse()).Concat(New Byte() {0, 0}).Concat(Data).ToArray()
    End Function

    Friend Function TextFrame(ByVal Id As String, ByVal Value As String, Optional ByVal Unicode As Boolean = False) As Byte()
        If Unicode Then Return Frame(Id, New Byte() {1, &HFF, &HFE}.Concat(Encoding.Unicode.GetBytes(Value)).ToArray())
        Return Frame(Id, New Byte() {0}.Concat(Latin1.GetBytes(Value)).ToArray())
    End Function

    Friend Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "nammo-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>An MP3 file in Folder: an ID3v2.3 tag of Frames (none without them), then Audio.</summary>
    Friend Function Mp3(ByVal Folder As String, ByVal Name As String, ByVal ParamArray Frames As Byte()()) As String
        Dim body As Byte() = Frames.SelectMany(Function(f) f).ToArray()
        Dim size As Integer = body.Length
        Dim header As Byte() = {&H49, &H44, &H33, 3, 0, 0, CByte(size >> 21 And 127), CByte(size >> 14 And 127), CByte(size >> 7 And 127), CByte(size And 127)}
        Dim fileName As String = Path.Combine(Folder, Name)
        File.WriteAllBytes(fileName, If(Frames.Length = 0, Audio, header.Concat(body).Concat(Audio).ToArray()))
        Return fileName
    End Function

    ''' <summary>The data of the first frame Id in the file's tag; Nothing without one.</summary>
    Friend Function FrameData(ByVal FileName As String, ByVal Id As String) As Byte()
        Dim data As Byte() = File.ReadAllBytes(FileName)
        Dim tagEnd As Integer = 10 + (CInt(data(6)) << 21 Or CInt(data(7)) << 14 Or CInt(data(8)) << 7 Or data(9))
        Dim position As Integer = 10
        Do While position + 10 <= tagEnd
            Dim size As Integer = CInt(data(position + 4)) << 24 Or CInt(data(position + 5)) << 16 Or CInt(data(position + 6)) << 8 Or data(position + 7)
            If Latin1.GetString(data, position, 4) = Id Then Return data.Skip(position + 10).Take(size).ToArray()
            position += 10 + size
        Loop
        Return Nothing
    End Function

    ''' <summary>Form1's default instance, shown; a fresh start has no stored column layout.</summary>
    Friend Function Start(Optional ByVal Fresh As Boolean = True) As Form1
        If Fresh Then File.Delete(Path.Combine(Application.UserAppDataPath, "DataGridViewSettings.xml"))
        Dim form As Form1 = Global.Nammo.My.MyProject.Forms.Form1
        form.Show()
        Pump()
        Return form
    End Function

    Friend Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>Fills a row for each file, as File > Open does with the files chosen in its dialog.</summary>
    Friend Sub Open(ByVal Form As Form1, ByVal ParamArray FileNames As String())
        For Each fileName As String In FileNames
            Dim adapter As New NTableAdapter(fileName)
            adapter.Fill(Form.DataSet1.Tables(0))
        Next
        Pump()
    End Sub

    ''' <summary>
    ''' Clicks Item and answers the modal dialogs that it opens, in order, one action each; returns
    ''' when the click does.
    ''' </summary>
    Friend Sub Click(ByVal Item As ToolStripItem, ByVal ParamArray Answers As Action(Of Form)())
        Dim pending As New Queue(Of Action(Of Form))(Answers)
        Dim answered As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each dialog As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       ' A dialog beyond the answers given is closed, so that the test goes on to fail.
                                       If dialog.Modal AndAlso dialog.Visible AndAlso answered.Add(dialog) Then
                                           If pending.Count > 0 Then pending.Dequeue()(dialog) Else dialog.Close()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Item.PerformClick()
        timer.Dispose()
        Pump()
    End Sub

    Friend Sub Accept(ByVal Dialog As Form)
        CType(Dialog.AcceptButton, Button).PerformClick()
    End Sub

    ''' <summary>Selects exactly the cells given as (column name, row) pairs, the first one current.</summary>
    Friend Sub SelectCells(ByVal Form As Form1, ByVal ParamArray Cells As Object())
        Dim grid As DataGridView = Form.DataGridView1
        grid.CurrentCell = grid.Rows(CInt(Cells(1))).Cells(CStr(Cells(0)))
        grid.ClearSelection()
        For i As Integer = 0 To Cells.Length - 1 Step 2
            grid.Rows(CInt(Cells(i + 1))).Cells(CStr(Cells(i))).Selected = True
        Next
    End Sub

    Friend Function Cell(ByVal Form As Form1, ByVal Column As String, ByVal Row As Integer) As Object
        Return Form.DataGridView1.Rows(Row).Cells(Column).Value
    End Function

    ''' <summary>Raises the control's KeyDown as a key press would.</summary>
    Friend Sub KeyDown(ByVal Target As Control, ByVal Key As Keys)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, {New KeyEventArgs(Key)})
    End Sub

    ''' <summary>Types Text into a cell and leaves it for the row's file cell, which validates it.</summary>
    Friend Function Edit(ByVal Form As Form1, ByVal Column As String, ByVal Row As Integer, ByVal Text As String) As DataGridViewCell
        Dim grid As DataGridView = Form.DataGridView1
        grid.CurrentCell = grid.Rows(Row).Cells(Column)
        grid.BeginEdit(True)
        grid.EditingControl.Text = Text
        grid.CurrentCell = grid.Rows(Row).Cells("FileDataGridViewTextBoxColumn")
        Return grid.Rows(Row).Cells(Column)
    End Function

End Module

''' <summary>A test's temporary folder, and the Form1 it shows, both gone after the test.</summary>
Public MustInherit Class FormTests
    Implements IDisposable

    Protected ReadOnly Folder As String = NewFolder()
    Protected Form As Form1

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing Then Form.Dispose()
        IO.Directory.Delete(Folder, True)
    End Sub

End Class
