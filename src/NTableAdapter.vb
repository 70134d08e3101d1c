Imports HundredMilesSoftware.UltraID3Lib
Imports System.Text

''' <summary>
''' Reads one MP3 file's ID3v2.3 frames and first MPEG frame header into a DataRow, and writes
''' edited rows back. Frame text passes through EncodingConvert between the frame's encoding and
''' Encoding.Default, the system ANSI code page on .NET Framework. The grid therefore holds only
''' characters that code page can represent.
''' </summary>
Public Class NTableAdapter

#Region "Private Declarations"
	''' <summary>
	''' One instance is reused by every call. Each Fill and Update starts with Read, so no tag state
	''' carries over from one file to the next.
	''' </summary>
	Private _UltraID3 As New UltraID3
	''' <summary>
	''' The path handed to the constructor. Both Fill overloads pass it to Read, so one adapter
	''' serves one file. Update instead takes each row's path from its "File" cell.
	''' </summary>
	Private _FileName As String
	''' <summary>
	''' Only the Update methods read this field, so set the Encoding property before calling Update.
	''' Every Fill method has a parameter of the same name that shadows it.
	''' </summary>
	Private _Encoding As Encoding
#End Region

#Region "Properties"

	''' <summary>
	''' Exposes _Encoding. With Encoding.Unicode, most text frames that UpdateID3v2 writes are
	''' tagged Unicode and carried as UTF-16. With Latin-1 they are tagged ISO88591 and cannot hold
	''' characters outside Latin-1. The Fill methods never read this property.
	''' </summary>
	Public Property Encoding() As Encoding
		Get
			Return _Encoding
		End Get
		Set(ByVal Value As Encoding)
			_Encoding = Value
		End Set
	End Property

#End Region

	''' <summary>
	''' FileName is used only by the Fill overloads. Update takes its path from each row's "File"
	''' cell.
	''' </summary>
	Public Sub New(ByVal FileName As String)
		' Only the path is stored and nothing touches the disk here, so a missing or unreadable
		' file first shows up as an exception from Read inside Fill.
		_FileName = FileName
	End Sub

	''' <summary>
	''' Returns -1 after adding one row. Returns 0 when the file is empty
	''' (ID3ZeroLengthFileException) or when the row breaks a table constraint such as a duplicate
	''' key; in both cases no row is added. Any other read error propagates.
	''' </summary>
	Public Function Fill(ByVal _DataTable As DataTable) As Integer
		' NewRow builds a detached row with the table's columns. Until Rows.Add succeeds the table
		' is untouched, so each early exit below simply drops this row.
		Dim DataRow As DataRow = _DataTable.NewRow()
		' The FileInfo object itself goes into the cell, not a path string. Update reads the path
		' back from this cell, so it must stay set for the row to be writable.
		DataRow.Item("File") = New System.IO.FileInfo(_FileName)
		Try
			' Read loads the ID3v2.3 tag, the ID3v1 tag and the first MPEG frame header into the
			' shared _UltraID3 instance. FillID3v2, FillMPEGFrame and FillID3v1 read only that
			' instance, so they must run after this call and before any other Read.
			_UltraID3.Read(_FileName)
		Catch ex As ID3ZeroLengthFileException
			' Leaving without assigning a return value yields 0, the Integer default, and the
			' detached row is discarded.
			Exit Function
		End Try
		' With no v2.3 tag, FillID3v2 is skipped and every frame column keeps its null default,
		' which the Update methods read as "no frame".
		If (_UltraID3.ID3v23Tag.FoundFlag) Then
			' True here makes Update run UpdateID3v2 for this row when it is later written.
			DataRow("ID3v2") = True
			FillID3v2(DataRow)
		Else
			' False is stored explicitly so the cell is never null. Update tests this cell as a
			' Boolean on every write, so it must hold a value.
			DataRow("ID3v2") = False
		End If
		' The MPEG header and ID3v1 columns are filled in both branches, so a file without an
		' ID3v2 tag still gets those columns.
		FillMPEGFrame(DataRow)
		FillID3v1(DataRow)
		Try
			_DataTable.Rows.Add(DataRow)
		Catch ex As ConstraintException
			Exit Function
		End Try
		' Accepting marks the row Unchanged. Update then writes it only after a cell has been
		' edited.
		DataRow.AcceptChanges()
		' -1 means one row was added; it is not a count. Summing the results over several files
		' does not give the number of rows added.
		Return -1
	End Function

	''' <summary>
	''' Re-reads the file, then refills one column, passing _Encoding as the source encoding in
	''' place of the one recorded in the frame. A column name without a case does nothing.
	''' </summary>
	Public Sub Fill(ByVal _DataRow As DataRow, ByVal _ColumnName As String, ByVal _Encoding As Encoding)
		' Read replaces every frame held in _UltraID3 with what is on disk, so grid edits not yet
		' written are not seen. The path is _FileName, so the row passed in must belong to this
		' adapter's file. Only the one chosen column is overwritten.
		_UltraID3.Read(_FileName)
		' Cases are keyed by frame id plus " information". TPOS and TRCK fill "TPOS1/TPOS2
		' information" and "TRCK1/TRCK2 information", and the URL frames fill "... URL" cells. To
		' reach those frames, a caller must pass the case label, not the grid column's own name.
		Select Case _ColumnName
			Case "TALB information"
				' A non-Nothing encoding forces the frame text through that encoding before
				' Encoding.Default. For example, choosing iso-8859-1 for a frame that holds Greek
				' letters turns each one into "?". Choosing Encoding.Unicode keeps them as far as
				' the code page allows.
				FillTALB(_DataRow, _Encoding)
			Case "TBPM information"
				FillTBPM(_DataRow, _Encoding)
			Case "TCOM information"
				FillTCOM(_DataRow, _Encoding)
			Case "TCON information"
				FillTCON(_DataRow, _Encoding)
			Case "TCOP information"
				FillTCOP(_DataRow, _Encoding)
			Case "TDAT information"
				FillTDAT(_DataRow, _Encoding)
			Case "TDLY information"
				FillTDLY(_DataRow, _Encoding)
			Case "TENC information"
				FillTENC(_DataRow, _Encoding)
			Case "TEXT information"
				FillTEXT(_DataRow, _Encoding)
			Case "TFLT information"
				FillTFLT(_DataRow, _Encoding)
			Case "TIME information"
				FillTIME(_DataRow, _Encoding)
			Case "TIT1 information"
				FillTIT1(_DataRow, _Encoding)
			Case "TIT2 information"
				FillTIT2(_DataRow, _Encoding)
			Case "TIT3 information"
				FillTIT3(_DataRow, _Encoding)
			Case "TKEY information"
				FillTKEY(_DataRow, _Encoding)
			Case "TLAN information"
				FillTLAN(_DataRow, _Encoding)
			Case "TLEN information"
				FillTLEN(_DataRow, _Encoding)
			Case "TMED information"
				FillTMED(_DataRow, _Encoding)
			Case "TOAL information"
				FillTOAL(_DataRow, _Encoding)
			Case "TOFN information"
				FillTOFN(_DataRow, _Encoding)
			Case "TOLY information"
				FillTOLY(_DataRow, _Encoding)
			Case "TOPE information"
				FillTOPE(_DataRow, _Encoding)
			Case "TORY information"
				FillTORY(_DataRow, _Encoding)
			Case "TOWN information"
				FillTOWN(_DataRow, _Encoding)
			Case "TPE1 information"
				FillTPE1(_DataRow, _Encoding)
			Case "TPE2 information"
				FillTPE2(_DataRow, _Encoding)
			Case "TPE3 information"
				FillTPE3(_DataRow, _Encoding)
			Case "TPE4 information"
				FillTPE4(_DataRow, _Encoding)
			Case "TPOS information"
				' FillTPOS fills both halves of the part-of-set pair from one frame, so this
				' single case refreshes two columns.
				FillTPOS(_DataRow, _Encoding)
			Case "TPUB information"
				FillTPUB(_DataRow, _Encoding)
			Case "TRCK information"
				' As with TPOS, this case refreshes both the track number and the track count
				' cells.
				FillTRCK(_DataRow, _Encoding)
			Case "TRDA information"
				FillTRDA(_DataRow, _Encoding)
			Case "TRSN information"
				FillTRSN(_DataRow, _Encoding)
			Case "TRSO information"
				FillTRSO(_DataRow, _Encoding)
			Case "TSIZ information"
				FillTSIZ(_DataRow, _Encoding)
			Case "TSRC information"
				FillTSRC(_DataRow, _Encoding)
			Case "TSSE information"
				FillTSSE(_DataRow, _Encoding)
			Case "TYER information"
				FillTYER(_DataRow, _Encoding)
			Case "WCOM information"
				' FillWCOM gathers every WCOM frame again and joins them into the multi-line cell,
				' not just the first one.
				FillWCOM(_DataRow, _Encoding)
			Case "WCOP information"
				FillWCOP(_DataRow, _Encoding)
			Case "WOAF information"
				FillWOAF(_DataRow, _Encoding)
			Case "WOAR information"
				FillWOAR(_DataRow, _Encoding)
			Case "WOAS information"
				FillWOAS(_DataRow, _Encoding)
			Case "WORS information"
				FillWORS(_DataRow, _Encoding)
			Case "WPAY information"
				FillWPAY(_DataRow, _Encoding)
			Case "WPUB information"
				FillWPUB(_DataRow, _Encoding)
		End Select
	End Sub

	''' <summary>
	''' Each helper is given Nothing, so text frames use the encoding recorded in the frame and URL
	''' frames use Latin-1. Every helper writes only its own columns, so the call order below
	''' carries no dependency.
	''' </summary>
	Public Sub FillID3v2(ByVal _DataRow As DataRow)
		' The version is a constant because only ID3v23Tag is read.
		_DataRow("ID3v2 Version") = 2.3
		FillTALB(_DataRow, Nothing)
		FillTBPM(_DataRow, Nothing)
		FillTCOM(_DataRow, Nothing)
		FillTCON(_DataRow, Nothing)
		FillTCOP(_DataRow, Nothing)
		FillTDAT(_DataRow, Nothing)
		FillTDLY(_DataRow, Nothing)
		FillTENC(_DataRow, Nothing)
		FillTEXT(_DataRow, Nothing)
		FillTFLT(_DataRow, Nothing)
		FillTIME(_DataRow, Nothing)
		FillTIT1(_DataRow, Nothing)
		FillTIT2(_DataRow, Nothing)
		FillTIT3(_DataRow, Nothing)
		FillTKEY(_DataRow, Nothing)
		FillTLAN(_DataRow, Nothing)
		FillTLEN(_DataRow, Nothing)
		FillTMED(_DataRow, Nothing)
		FillTOAL(_DataRow, Nothing)
		FillTOFN(_DataRow, Nothing)
		FillTOLY(_DataRow, Nothing)
		FillTOPE(_DataRow, Nothing)
		FillTORY(_DataRow, Nothing)
		FillTOWN(_DataRow, Nothing)
		FillTPE1(_DataRow, Nothing)
		FillTPE2(_DataRow, Nothing)
		FillTPE3(_DataRow, Nothing)
		FillTPE4(_DataRow, Nothing)
		FillTPOS(_DataRow, Nothing)
		FillTPUB(_DataRow, Nothing)
		FillTRCK(_DataRow, Nothing)
		FillTRDA(_DataRow, Nothing)
		FillTRSN(_DataRow, Nothing)
		FillTRSO(_DataRow, Nothing)
		FillTSIZ(_DataRow, Nothing)
		FillTSRC(_DataRow, Nothing)
		FillTSSE(_DataRow, Nothing)
		FillTYER(_DataRow, Nothing)
		FillWCOM(_DataRow, Nothing)
		FillWCOP(_DataRow, Nothing)
		FillWOAF(_DataRow, Nothing)
		FillWOAR(_DataRow, Nothing)
		FillWOAS(_DataRow, Nothing)
		FillWORS(_DataRow, Nothing)
		FillWPAY(_DataRow, Nothing)
		FillWPUB(_DataRow, Nothing)
	End Sub

	''' <summary>
	''' Pattern shared by every text Fill method. When _Encoding is Nothing, the frame's own
	''' encoding type is used. A missing frame leaves the column as it was, which is null for a new
	''' row. Null then means "no frame" to the matching Update method.
	''' </summary>
	Public Sub FillTALB(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TALB As ID3AlbumFrame

		' GetFrame returns Nothing when the tag has no album frame, and the following test relies
		' on that. A single-instance frame type yields at most one result.
		TALB = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.Album)
		If TALB IsNot Nothing Then
			If _Encoding Is Nothing Then
				' _Encoding is passed ByVal, so this assignment changes only the local copy. The
				' class field and the caller's argument are untouched, and the next helper called
				' by FillID3v2 starts from Nothing again.
				_Encoding = TextEncodingTypeToEncoding(TALB.TextEncodingType)
			End If
			' For a Latin-1 frame reading "Café", the text is encoded to Latin-1 bytes, transcoded
			' to the ANSI code page and decoded again. On a code page that holds "é", the cell
			' reads "Café" unchanged.
			_DataRow("TALB information") = EncodingConvert(_Encoding, Encoding.Default, TALB.Album)
		End If
	End Sub

	Public Sub FillTBPM(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TBPM As ID3BeatsPerMinuteFrame

		TBPM = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.BeatsPerMinute)
		If TBPM IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TBPM.TextEncodingType)
			End If
			' A numeric value used as a condition is False only at zero. A BPM of 0 therefore
			' leaves the column null, and UpdateTBPM then removes the frame.
			If TBPM.BeatsPerMinute Then
				' The number reaches EncodingConvert as its decimal text, so 120 becomes "120".
				' UpdateTBPM parses that text back with CLng.
				_DataRow("TBPM information") = _
					EncodingConvert(_Encoding, Encoding.Default, TBPM.BeatsPerMinute)
			End If
		End If
	End Sub

	Public Sub FillTCOM(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TCOM As ID3ComposersFrame
		Dim strComposer As String
		' Composers can hold several names. Unlike the plain text frames, this one fills a single
		' cell from a list.
		TCOM = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.Composers)
		If TCOM IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TCOM.TextEncodingType)
			End If
			' A refill replaces the column's text: the first name goes into the emptied column,
			' and every later name is appended on a new line.
			_DataRow("TCOM information") = DBNull.Value
			' When the frame exists but its Composers list is empty, the loop never runs and the
			' cell stays null. UpdateTCOM will then remove the frame on the next write.
			For Each strComposer In TCOM.Composers
				If _DataRow.IsNull("TCOM information") Then
					_DataRow("TCOM information") = _
							 EncodingConvert(_Encoding, Encoding.Default, strComposer)
				Else
					' vbNewLine is CR followed by LF. StringReader.ReadLine in UpdateTCOM treats
					' that pair as one break, so each name comes back as exactly one line.
					_DataRow("TCOM information") = _
						_DataRow("TCOM information") & vbNewLine & _
							EncodingConvert(_Encoding, Encoding.Default, strComposer)
				End If
			Next
		End If
	End Sub

	Public Sub FillTCON(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TCON As ID3GenreFrame
		TCON = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.Genre)
		If TCON IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TCON.TextEncodingType)
			End If
			' Genre is copied as the text the library exposes. No mapping to or from ID3v1 genre
			' numbers happens here.
			_DataRow("TCON information") = EncodingConvert(_Encoding, Encoding.Default, TCON.Genre)
		End If
	End Sub

	Public Sub FillTCOP(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TCOP As ID3CopyrightMessageFrame
		TCOP = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.CopyrightMessage)
		If TCOP IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TCOP.TextEncodingType)
			End If
			_DataRow("TCOP information") = _
							 EncodingConvert(_Encoding, Encoding.Default, TCOP.CopyrightMessage)
		End If
	End Sub

	Public Sub FillTDAT(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TDAT As ID3RecordingDayMonthFrame
		Dim Day, Month As Byte
		TDAT = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.RecordingDayMonth)
		If TDAT IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TDAT.TextEncodingType)
			End If
			' Month and Day are narrowed to Byte so that ToString("D2") can pad them to two
			' digits: 3 becomes "03", and 12 stays "12".
			Month = CByte(TDAT.Month)
			Day = CByte(TDAT.Day)
			' Written as MMDD with leading zeros. For example, 9 March gives "0309", which
			' UpdateTDAT reads back as two two-digit fields.
			_DataRow("TDAT information") = _
				EncodingConvert(_Encoding, Encoding.Default, _
					Month.ToString("D2") & Day.ToString("D2"))
		End If
	End Sub

	Public Sub FillTDLY(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TDLY As ID3PlaylistDelayMillisecondsFrame
		TDLY = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.PlaylistDelayMilliseconds)
		If TDLY IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TDLY.TextEncodingType)
			End If
			' CStr gives plain digits for a whole number, so 500 becomes "500". UpdateTDLY parses
			' that back with CLng.
			_DataRow("TDLY information") = _
				EncodingConvert(_Encoding, Encoding.Default, CStr(TDLY.PlaylistDelayMilliseconds))
		End If
	End Sub

	Public Sub FillTENC(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TENC As ID3EncodedByFrame
		TENC = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.EncodedBy)
		If TENC IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TENC.TextEncodingType)
			End If
			_DataRow("TENC information") = EncodingConvert(_Encoding, Encoding.Default, TENC.EncodedBy)
		End If
	End Sub

	Public Sub FillTEXT(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TEXT As ID3LyricistFrame
		TEXT = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.Lyricist)
		If TEXT IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TEXT.TextEncodingType)
			End If
			_DataRow("TEXT information") = _
				EncodingConvert(_Encoding, Encoding.Default, TEXT.Lyricist)
		End If
	End Sub

	Public Sub FillTFLT(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TFLT As ID3FileTypeFrame
		TFLT = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.FileType)
		If TFLT IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TFLT.TextEncodingType)
			End If
			_DataRow("TFLT information") = _
				EncodingConvert(_Encoding, Encoding.Default, TFLT.FileType)
		End If
	End Sub

	Public Sub FillTIME(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TIME As ID3DurationHoursMinutesFrame
		TIME = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.DurationHoursMinutes)
		If TIME IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TIME.TextEncodingType)
			End If
			' In the TimeSpan format "hhmm", hh is the hours component and mm the minutes, each
			' two digits. For example, 1 hour 5 minutes gives "0105", which UpdateTIME splits at
			' character 2.
			_DataRow("TIME information") = _
				EncodingConvert(_Encoding, Encoding.Default, TIME.Duration.ToString("hhmm"))
		End If
	End Sub

	Public Sub FillTIT1(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TIT1 As ID3ContentGroupDescriptionFrame
		TIT1 = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.ContentGroupDescription)
		If TIT1 IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TIT1.TextEncodingType)
			End If
			_DataRow("TIT1 information") = _
				EncodingConvert(_Encoding, Encoding.Default, TIT1.ContentGroupDescription)
		End If
	End Sub

	Public Sub FillTIT2(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TIT2 As ID3TitleFrame
		TIT2 = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.Title)
		If TIT2 IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TIT2.TextEncodingType)
			End If
			_DataRow("TIT2 information") = _
				EncodingConvert(_Encoding, Encoding.Default, TIT2.Title)
		End If
	End Sub

	Public Sub FillTIT3(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TIT3 As ID3SubtitleFrame
		TIT3 = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.Subtitle)
		If TIT3 IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TIT3.TextEncodingType)
			End If
			_DataRow("TIT3 information") = _
				EncodingConvert(_Encoding, Encoding.Default, TIT3.Subtitle)
		End If
	End Sub

	Public Sub FillTKEY(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TKEY As ID3InitialKeyFrame
		TKEY = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.InitialKey)
		If TKEY IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TKEY.TextEncodingType)
			End If
			_DataRow("TKEY information") = _
				EncodingConvert(_Encoding, Encoding.Default, TKEY.InitialKey)
		End If
	End Sub

	Public Sub FillTLAN(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TLAN As ID3LanguagesFrame
		TLAN = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.Languages)
		If TLAN IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TLAN.TextEncodingType)
			End If
			' Languages is taken as one string, so several language codes stay together in one
			' cell and go back as one string through UpdateTLAN.
			_DataRow("TLAN information") = _
				EncodingConvert(_Encoding, Encoding.Default, TLAN.Languages)
		End If
	End Sub

	Public Sub FillTLEN(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TLEN As ID3DurationMillisecondsFrame
		TLEN = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.DurationMilliseconds)
		If TLEN IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TLEN.TextEncodingType)
			End If
			' As with TDLY, the millisecond count becomes plain digits: 215000 gives "215000",
			' which CLng in UpdateTLEN reads back.
			_DataRow("TLEN information") = _
				EncodingConvert(_Encoding, Encoding.Default, CStr(TLEN.DurationMilliseconds))
		End If
	End Sub

	Public Sub FillTMED(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TMED As ID3MediaTypeFrame
		TMED = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.MediaType)
		If TMED IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TMED.TextEncodingType)
			End If
			_DataRow("TMED information") = _
				EncodingConvert(_Encoding, Encoding.Default, TMED.MediaType)
		End If
	End Sub

	Public Sub FillTOAL(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TOAL As ID3OriginalAlbumFrame
		TOAL = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.OriginalAlbum)
		If TOAL IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TOAL.TextEncodingType)
			End If
			_DataRow("TOAL information") = EncodingConvert(_Encoding, Encoding.Default, TOAL.OriginalAlbum)
		End If
	End Sub

	Public Sub FillTOFN(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TOFN As ID3OriginalFileNameFrame
		TOFN = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.OriginalFileName)
		If TOFN IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TOFN.TextEncodingType)
			End If
			' This is read through the frame's own encoding, but UpdateTOFN writes it back through
			' Latin-1 whatever the Encoding property holds. Only Latin-1 text survives a write.
			_DataRow("TOFN information") = EncodingConvert(_Encoding, Encoding.Default, TOFN.OriginalFileName)
		End If
	End Sub

	Public Sub FillTOLY(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TOLY As ID3OriginalLyricistFrame
		TOLY = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.OriginalLyricist)
		If TOLY IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TOLY.TextEncodingType)
			End If
			_DataRow("TOLY information") = EncodingConvert(_Encoding, Encoding.Default, TOLY.OriginalLyricist)
		End If
	End Sub

	Public Sub FillTOPE(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TOPE As ID3OriginalArtistFrame
		TOPE = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.OriginalArtist)
		If TOPE IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TOPE.TextEncodingType)
			End If
			_DataRow("TOPE information") = EncodingConvert(_Encoding, Encoding.Default, TOPE.OriginalArtist)
		End If
	End Sub

	Public Sub FillTORY(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TORY As ID3OriginalYearFrame
		TORY = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.OriginalYear)
		If TORY IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TORY.TextEncodingType)
			End If
			' UpdateTORY writes this cell back as text without parsing it, so any string is
			' accepted. TYER, by contrast, must pass CShort.
			_DataRow("TORY information") = EncodingConvert(_Encoding, Encoding.Default, TORY.OriginalYear)
		End If
	End Sub

	Public Sub FillTOWN(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TOWN As ID3FileOwnerFrame
		TOWN = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.FileOwner)
		If TOWN IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TOWN.TextEncodingType)
			End If
			_DataRow("TOWN information") = EncodingConvert(_Encoding, Encoding.Default, TOWN.FileOwner)
		End If
	End Sub

	Public Sub FillTPE1(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TPE1 As ID3ArtistFrame
		TPE1 = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.Artist)
		If TPE1 IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TPE1.TextEncodingType)
			End If
			_DataRow("TPE1 information") = EncodingConvert(_Encoding, Encoding.Default, TPE1.Artist)
		End If
	End Sub

	Public Sub FillTPE2(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TPE2 As ID3BandFrame
		TPE2 = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.Band)
		If TPE2 IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TPE2.TextEncodingType)
			End If
			_DataRow("TPE2 information") = EncodingConvert(_Encoding, Encoding.Default, TPE2.Band)
		End If
	End Sub

	Public Sub FillTPE3(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TPE3 As ID3ConductorFrame
		TPE3 = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.Conductor)
		If TPE3 IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TPE3.TextEncodingType)
			End If
			_DataRow("TPE3 information") = EncodingConvert(_Encoding, Encoding.Default, TPE3.Conductor)
		End If
	End Sub

	Public Sub FillTPE4(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TPE4 As ID3InterpretedByFrame
		TPE4 = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.InterpretedBy)
		If TPE4 IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TPE4.TextEncodingType)
			End If
			_DataRow("TPE4 information") = EncodingConvert(_Encoding, Encoding.Default, TPE4.InterpretedBy)
		End If
	End Sub

	Public Sub FillTPOS(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TPOS As ID3PartOfSetFrame
		TPOS = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.PartOfSet)
		If TPOS IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TPOS.TextEncodingType)
			End If
			' PartNum and PartCount become two separate cells, and both are set whenever the frame
			' exists. After a Fill the pair is therefore either both null or both filled, which
			' matches the both-null test in UpdateTPOS.
			_DataRow("TPOS1 information") = EncodingConvert(_Encoding, Encoding.Default, TPOS.PartNum)
			_DataRow("TPOS2 information") = EncodingConvert(_Encoding, Encoding.Default, TPOS.PartCount)
		End If
	End Sub

	Public Sub FillTPUB(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TPUB As ID3PublisherFrame
		TPUB = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.Publisher)
		If TPUB IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TPUB.TextEncodingType)
			End If
			_DataRow("TPUB information") = EncodingConvert(_Encoding, Encoding.Default, TPUB.Publisher)
		End If
	End Sub

	Public Sub FillTRCK(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TRCK As ID3TrackNumFrame
		TRCK = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.TrackNum)
		If TRCK IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TRCK.TextEncodingType)
			End If
			' TrackNum and TrackCount split the same way. UpdateTRCK parses each back with CShort,
			' so "3" and "12" become 3 and 12.
			_DataRow("TRCK1 information") = EncodingConvert(_Encoding, Encoding.Default, TRCK.TrackNum)
			_DataRow("TRCK2 information") = EncodingConvert(_Encoding, Encoding.Default, TRCK.TrackCount)
		End If
	End Sub

	Public Sub FillTRDA(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TRDA As ID3RecordingDatesFrame
		TRDA = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.RecordingDates)
		If TRDA IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TRDA.TextEncodingType)
			End If
			_DataRow("TRDA information") = EncodingConvert(_Encoding, Encoding.Default, TRDA.RecordingDates)
		End If
	End Sub

	Public Sub FillTRSN(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TRSN As ID3InternetRadioStationNameFrame
		TRSN = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.InternetRadioStationName)
		If TRSN IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TRSN.TextEncodingType)
			End If
			_DataRow("TRSN information") = EncodingConvert(_Encoding, Encoding.Default, TRSN.InternetRadioStationName)
		End If
	End Sub

	Public Sub FillTRSO(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TRSO As ID3InternetRadioStationOwnerFrame
		TRSO = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.InternetRadioStationOwner)
		If TRSO IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TRSO.TextEncodingType)
			End If
			_DataRow("TRSO information") = EncodingConvert(_Encoding, Encoding.Default, TRSO.InternetRadioStationOwner)
		End If
	End Sub

	Public Sub FillTSIZ(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TSIZ As ID3SizeBytesFrame
		TSIZ = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.SizeBytes)
		If TSIZ IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TSIZ.TextEncodingType)
			End If
			' The byte count becomes plain digits, which CLng in UpdateTSIZ parses back.
			_DataRow("TSIZ information") = EncodingConvert(_Encoding, Encoding.Default, CStr(TSIZ.SizeBytes))
		End If
	End Sub

	Public Sub FillTSRC(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TSRC As ID3InternationalStandardRecordingCodeFrame
		TSRC = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.InternationalStandardRecordingCode)
		If TSRC IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TSRC.TextEncodingType)
			End If
			_DataRow("TSRC information") = _
				EncodingConvert(_Encoding, Encoding.Default, TSRC.InternationalStandardRecordingCode)
		End If
	End Sub

	Public Sub FillTSSE(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TSSE As ID3EncoderSettingsFrame
		TSSE = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.EncoderSettings)
		If TSSE IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TSSE.TextEncodingType)
			End If
			_DataRow("TSSE information") = EncodingConvert(_Encoding, Encoding.Default, TSSE.EncoderSettings)
		End If
	End Sub

	Public Sub FillTYER(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim TYER As ID3YearFrame
		TYER = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.Year)
		If TYER IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = TextEncodingTypeToEncoding(TYER.TextEncodingType)
			End If
			' Year reaches EncodingConvert as text. UpdateTYER parses it back with CShort, so a
			' cell holding "1999" round-trips to 1999.
			_DataRow("TYER information") = EncodingConvert(_Encoding, Encoding.Default, TYER.Year)
		End If
	End Sub

	Public Sub FillWCOM(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim WCOM As ID3CommercialInformationWebAddressFrame
		Dim strWCOM As String = Nothing
		' WCOM may occur several times. Each address goes on its own line, and UpdateWCOM splits
		' the lines back into separate frames. WOAR works the same way.
		For Each WCOM In _UltraID3.ID3v23Tag.Frames.GetFrames(MultipleInstanceFrameTypes.CommercialInformationWebAddress)
			' Nothing marks that no WCOM frame has been seen yet. An empty first address gives ""
			' rather than Nothing, so a frame with a blank address still produces a non-null cell.
			If strWCOM Is Nothing Then
				strWCOM = WCOM.WebAddress
			Else
				strWCOM = strWCOM & vbNewLine & WCOM.WebAddress
			End If
		Next
		' With no WCOM frames the cell stays null. A null cell makes UpdateWCOM remove the frame
		' type, which writes back the same absence.
		If strWCOM IsNot Nothing Then
			If _Encoding Is Nothing Then
				' URL frames carry no encoding byte. ID3v2.3 stores them as ISO-8859-1, so that is
				' the default here.
				_Encoding = Encoding.GetEncoding("iso-8859-1")
			End If
			' The joined text is converted as one string. Its CR LF breaks pass through Latin-1
			' and the ANSI code page unchanged, so UpdateWCOM can still split on them.
			_DataRow("WCOM URL") = EncodingConvert(_Encoding, Encoding.Default, strWCOM)
		End If
	End Sub

	Public Sub FillWCOP(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim WCOP As ID3CopyrightInformationWebAddressFrame
		' WCOP is single-instance, so at most one address is read. The URL helpers after it follow
		' the same shape, with Latin-1 as the default source encoding.
		WCOP = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.CopyrightInformationWebAddress)
		If WCOP IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = Encoding.GetEncoding("iso-8859-1")
			End If
			_DataRow("WCOP URL") = EncodingConvert(_Encoding, Encoding.Default, WCOP.WebAddress)
		End If
	End Sub

	Public Sub FillWOAF(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim WOAF As ID3OfficialAudioFileWebAddressFrame
		WOAF = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.OfficialAudioFileWebAddress)
		If WOAF IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = Encoding.GetEncoding("iso-8859-1")
			End If
			_DataRow("WOAF URL") = EncodingConvert(_Encoding, Encoding.Default, WOAF.WebAddress)
		End If
	End Sub

	Public Sub FillWOAR(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim WOAR As ID3OfficialArtistWebAddressFrame
		Dim strWOAR As String = Nothing
		' The joining works as in FillWCOM: three WOAR frames become three lines in one cell, in
		' the order GetFrames yields them.
		For Each WOAR In _UltraID3.ID3v23Tag.Frames.GetFrames(MultipleInstanceFrameTypes.OfficialArtistWebAddress)
			If strWOAR Is Nothing Then
				strWOAR = WOAR.WebAddress
			Else
				strWOAR = strWOAR & vbNewLine & WOAR.WebAddress
			End If
		Next
		If strWOAR IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = Encoding.GetEncoding("iso-8859-1")
			End If
			_DataRow("WOAR URL") = EncodingConvert(_Encoding, Encoding.Default, strWOAR)
		End If
	End Sub

	Public Sub FillWOAS(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim WOAS As ID3OfficialAudioSourceWebAddressFrame
		WOAS = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.OfficialAudioSourceWebAddress)
		If WOAS IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = Encoding.GetEncoding("iso-8859-1")
			End If
			_DataRow("WOAS URL") = EncodingConvert(_Encoding, Encoding.Default, WOAS.WebAddress)
		End If
	End Sub

	Public Sub FillWORS(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim WORS As ID3OfficialInternetRadioStationWebAddressFrame
		WORS = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.OfficialInternetRadioStationWebAddress)
		If WORS IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = Encoding.GetEncoding("iso-8859-1")
			End If
			_DataRow("WORS URL") = EncodingConvert(_Encoding, Encoding.Default, WORS.WebAddress)
		End If
	End Sub

	Public Sub FillWPAY(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim WPAY As ID3PaymentWebAddressFrame
		WPAY = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.PaymentWebAddress)
		If WPAY IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = Encoding.GetEncoding("iso-8859-1")
			End If
			_DataRow("WPAY URL") = EncodingConvert(_Encoding, Encoding.Default, WPAY.WebAddress)
		End If
	End Sub

	Public Sub FillWPUB(ByVal _DataRow As DataRow, ByVal _Encoding As Encoding)
		Dim WPUB As ID3PublisherWebAddressFrame
		WPUB = _UltraID3.ID3v23Tag.Frames.GetFrame(SingleInstanceFrameTypes.PublisherWebAddress)
		If WPUB IsNot Nothing Then
			If _Encoding Is Nothing Then
				_Encoding = Encoding.GetEncoding("iso-8859-1")
			End If
			_DataRow("WPUB URL") = EncodingConvert(_Encoding, Encoding.Default, WPUB.WebAddress)
		End If
	End Sub

	''' <summary>
	''' Each header field is stored as the ToString of its UltraID3Lib value, so these columns hold
	''' display text rather than raw header bits.
	''' </summary>
	Public Sub FillMPEGFrame(ByVal _DataRow As DataRow)
		' All eleven columns come from this one object, which describes the first MPEG frame that
		' Read located. No later frame is examined.
		Dim FirstMPEGFrameInfo As MPEGFrameInfo = _UltraID3.FirstMPEGFrameInfo

		' No Update method reads any of these header columns, so edits to them never reach the
		' file.
		_DataRow("ID") = FirstMPEGFrameInfo.Level.ToString
		_DataRow("Layer") = FirstMPEGFrameInfo.Layer.ToString
		_DataRow("Protection bit") = FirstMPEGFrameInfo.ProtectionFlag.ToString
		_DataRow("Bitrate index") = FirstMPEGFrameInfo.Bitrate.ToString
		_DataRow("Sampling frequency") = FirstMPEGFrameInfo.Frequency.ToString
		_DataRow("Padding bit") = FirstMPEGFrameInfo.PaddingFlag.ToString
		_DataRow("Private bit") = FirstMPEGFrameInfo.PrivateFlag.ToString
		_DataRow("Mode") = FirstMPEGFrameInfo.Mode.ToString
		_DataRow("Copyright") = FirstMPEGFrameInfo.CopyrightFlag.ToString
		_DataRow("original/copy") = FirstMPEGFrameInfo.OriginalFlag.ToString
		_DataRow("Emphasis") = FirstMPEGFrameInfo.Emphasis.ToString
	End Sub

	Public Sub FillID3v1(ByVal _DataRow As DataRow)
		Dim ID3v1Tag As ID3v1Tag = _UltraID3.ID3v1Tag
		' When no v1 tag was found, only the flag column is set and the field columns keep their
		' nulls.
		If ID3v1Tag.FoundFlag Then
			_DataRow("ID3v1") = True
			' Like the MPEG columns, the ID3v1 columns are display-only. Neither UpdateID3v2 nor
			' Update reads any of them.
			_DataRow("Title") = ID3v1Tag.Title
			_DataRow("Artist") = ID3v1Tag.Artist
			_DataRow("Album") = ID3v1Tag.Album
			_DataRow("Year") = ID3v1Tag.Year
			_DataRow("Comment") = ID3v1Tag.Comments
			_DataRow("Album track") = ID3v1Tag.TrackNum
			_DataRow("Genre") = ID3v1Tag.Genre
		Else
			_DataRow("ID3v1") = False
		End If
	End Sub

	''' <summary>
	''' Returns a table with no columns. Fill needs a table that already has the "File", "ID3v2",
	''' frame and MPEG header columns; otherwise the DataRow indexer throws ArgumentException.
	''' </summary>
	Public Function GetData() As DataTable
		' Each call builds a fresh, empty table, and nothing is cached between calls.
		Return New DataTable()
	End Function

#Region "Update"

	''' <summary>
	''' Rows are written in table order, and the first exception stops the loop, so the rows after
	''' it are not written. The return value is always 0.
	''' </summary>
	Public Function Update(ByVal _DataTable As DataTable) As Integer
		Dim DataRow As DataRow
		' Update(DataRow) neither adds nor removes rows and never calls AcceptChanges, so
		' enumerating Rows while it runs leaves the collection intact. Added and Deleted rows are
		' visited too, and the RowState check ignores them.
		For Each DataRow In _DataTable.Rows
			' The per-row result is discarded.
			Update(DataRow)
		Next
	End Function

	''' <summary>
	''' Only Modified rows reach the file; Added, Deleted and Unchanged rows are skipped. The file
	''' is read again from the path in "File", so any frame not edited below comes from disk rather
	''' than from an earlier Fill. The row is not accepted afterwards and so stays Modified. The
	''' function never assigns a return value, so it returns 0.
	''' </summary>
	Public Function Update(ByVal _DataRow As DataRow) As Integer
		' Because RowState decides, a row that was edited and then reverted with RejectChanges is
		' Unchanged again and is not written.
		Select Case _DataRow.RowState
			Case DataRowState.Modified
				' "File" holds the FileInfo stored by Fill. Its ToString gives the path as it was
				' passed to the FileInfo constructor.
				_UltraID3.Read(_DataRow.Item("File").ToString)
				' If the ID3v2 cell is False, no frame is updated and WriteFlag is cleared before
				' Write.
				If _DataRow.Item("ID3v2") Then
					' WriteFlag is set from the row's ID3v2 cell on every write. So the cell, not
					' what Read found on disk, decides this.
					_UltraID3.ID3v23Tag.WriteFlag = True
					' Every text frame of this file uses the _Encoding field, not anything stored
					' in the row.
					UpdateID3v2(_DataRow)
				Else
					_UltraID3.ID3v23Tag.WriteFlag = False
				End If
				' Write runs for every Modified row, even one whose only change was in a column
				' that no Update method reads.
				_UltraID3.Write()
		End Select

	End Function

	''' <summary>
	''' Precondition: _Encoding must already be set. Most text frames take both their encoding type
	''' and their byte conversion from it. Frames converted through a fixed Latin-1 encoding ignore
	''' it.
	''' </summary>
	Public Sub UpdateID3v2(ByVal _DataRow As DataRow)
		' Every frame column is written back, not just the edited cells. An unedited text frame is
		' rebuilt from the grid text with the Encoding property's encoding. For example, a frame
		' read as Unicode is written as Latin-1 when the property is Latin-1.
		UpdateTALB(_DataRow)
		UpdateTBPM(_DataRow)
		UpdateTCOM(_DataRow)
		UpdateTCON(_DataRow)
		UpdateTCOP(_DataRow)
		UpdateTDAT(_DataRow)
		UpdateTDLY(_DataRow)
		UpdateTENC(_DataRow)
		UpdateTEXT(_DataRow)
		UpdateTFLT(_DataRow)
		UpdateTIME(_DataRow)
		UpdateTIT1(_DataRow)
		UpdateTIT2(_DataRow)
		UpdateTIT3(_DataRow)
		UpdateTKEY(_DataRow)
		UpdateTLAN(_DataRow)
		UpdateTLEN(_DataRow)
		UpdateTMED(_DataRow)
		UpdateTOAL(_DataRow)
		UpdateTOFN(_DataRow)
		UpdateTOLY(_DataRow)
		UpdateTOPE(_DataRow)
		UpdateTORY(_DataRow)
		UpdateTOWN(_DataRow)
		UpdateTPE1(_DataRow)
		UpdateTPE2(_DataRow)
		UpdateTPE3(_DataRow)
		UpdateTPE4(_DataRow)
		UpdateTPOS(_DataRow)
		UpdateTPUB(_DataRow)
		UpdateTRCK(_DataRow)
		UpdateTRDA(_DataRow)
		UpdateTRSN(_DataRow)
		UpdateTRSO(_DataRow)
		UpdateTSIZ(_DataRow)
		UpdateTSRC(_DataRow)
		UpdateTSSE(_DataRow)
		UpdateTYER(_DataRow)
		UpdateWCOM(_DataRow)
		UpdateWCOP(_DataRow)
		UpdateWOAF(_DataRow)
		UpdateWOAR(_DataRow)
		UpdateWOAS(_DataRow)
		UpdateWORS(_DataRow)
		UpdateWPAY(_DataRow)
		UpdateWPUB(_DataRow)
	End Sub

	''' <summary>
	''' Pattern shared by every Update method. A null cell removes every frame of this type. Any
	''' other value, an empty string included, replaces all frames of the type with the new one.
	''' DataRowVersion.Current is read, so edits not yet accepted are the ones written.
	''' </summary>
	Public Sub UpdateTALB(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TALB information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.Album)
		Else
			' The empty string passed to the constructor is overwritten by the Album assignment
			' two steps below.
			Dim TALB As New ID3AlbumFrame("")
			' The type tag and the conversion below both come from _Encoding. For Latin-1 and
			' Unicode, the encoding byte recorded in the frame therefore matches the bytes stored.
			TALB.TextEncodingType = EncodingToTextEncodingType(_Encoding)
			' This reverses the Fill conversion: the grid text is taken as ANSI and pushed through
			' _Encoding. Characters the code page lacked were already lost at Fill, so a round
			' trip cannot restore them.
			TALB.Album = EncodingConvert(Encoding.Default, _Encoding, _DataRow("TALB information", DataRowVersion.Current).ToString)
			' ReplaceFrames takes a collection, so even a single frame is wrapped in a one-item
			' collection. Every single-frame Update below repeats this shape.
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TALB)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.Album)
		End If
	End Sub

	Public Sub UpdateTBPM(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TBPM information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.BeatsPerMinute)
		Else
			' Numeric frames are converted through Latin-1 before CLng parses them. An empty or
			' non-numeric cell throws InvalidCastException out of Update. The same holds for TDLY,
			' TLEN and TSIZ.
			Dim TBPM As New ID3BeatsPerMinuteFrame()
			' CLng parses decimal text and rounds, so "120" gives 120 and "120.6" gives 121.
			TBPM.BeatsPerMinute = CLng(EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("TBPM information", DataRowVersion.Current).ToString))
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TBPM)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.BeatsPerMinute)
		End If
	End Sub

	Public Sub UpdateTCOM(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TCOM information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.Composers)
		Else
			Dim TCOM As New ID3ComposersFrame()
			TCOM.TextEncodingType = EncodingToTextEncodingType(_Encoding)
			' Each line of the cell, as FillTCOM writes them, becomes one Composers entry.
			Dim sr As New IO.StringReader(_DataRow("TCOM information", DataRowVersion.Current).ToString)
			Do
				' ReadLine splits on CR, LF or CR LF and returns Nothing at the end. An empty cell
				' gives no lines at all, so the frame is written with an empty Composers list.
				Dim strComposer As String = sr.ReadLine()
				If IsNothing(strComposer) Then Exit Do
				' Each name is converted separately, from ANSI through _Encoding, which reverses
				' FillTCOM.
				TCOM.Composers.Add(EncodingConvert(Encoding.Default, _Encoding, strComposer))
			Loop
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TCOM)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.Composers)
		End If
	End Sub

	Public Sub UpdateTCON(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TCON information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.Genre)
		Else
			' The constructor receives the type computed from _Encoding, and the text below is
			' converted with that same _Encoding.
			Dim TCON As New ID3GenreFrame(EncodingToTextEncodingType(_Encoding))
			TCON.Genre = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TCON information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TCON)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.Genre)
		End If

	End Sub

	Public Sub UpdateTCOP(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TCOP information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.CopyrightMessage)
		Else
			Dim TCOP As New ID3CopyrightMessageFrame(EncodingToTextEncodingType(_Encoding))
			TCOP.CopyrightMessage = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TCOP information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TCOP)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.CopyrightMessage)
		End If
	End Sub

	Public Sub UpdateTDAT(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TDAT information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.RecordingDayMonth)
		Else
			Dim TDAT As New ID3RecordingDayMonthFrame()
			' The cell must have at least four characters, month first and then day: "0309" sets
			' Month 3 and Day 9. Shorter text throws ArgumentOutOfRangeException. A pair that is
			' not a number, or a value above 255, fails in CByte.
			TDAT.Month = CByte(EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("TDAT information", DataRowVersion.Current).ToString.Substring(0, 2)))
			' Characters 2 and 3 give the day, and anything after the fourth character is ignored,
			' so "03091" still gives Month 3 and Day 9.
			TDAT.Day = CByte(EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("TDAT information", DataRowVersion.Current).ToString.Substring(2, 2)))
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TDAT)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.RecordingDayMonth)
		End If
	End Sub

	Public Sub UpdateTDLY(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TDLY information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.PlaylistDelayMilliseconds)
		Else
			Dim TDLY As New ID3PlaylistDelayMillisecondsFrame()
			' "500" becomes 500 milliseconds here. The cell must hold numeric text, as with TBPM.
			TDLY.PlaylistDelayMilliseconds = CLng(EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("TDLY information", DataRowVersion.Current).ToString))
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TDLY)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.PlaylistDelayMilliseconds)
		End If
	End Sub

	Public Sub UpdateTENC(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TENC information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.EncodedBy)
		Else
			Dim TENC As New ID3EncodedByFrame(EncodingToTextEncodingType(_Encoding))
			TENC.EncodedBy = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TENC information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TENC)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.EncodedBy)
		End If
	End Sub

	Public Sub UpdateTEXT(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TEXT information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.Lyricist)
		Else
			Dim _LyricistFrame As New ID3LyricistFrame(EncodingToTextEncodingType(_Encoding))
			_LyricistFrame.Lyricist = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TEXT information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(_LyricistFrame)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.Lyricist)
		End If
	End Sub

	Public Sub UpdateTFLT(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TFLT information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.FileType)
		Else
			Dim TFLT As New ID3FileTypeFrame(EncodingToTextEncodingType(_Encoding))
			TFLT.FileType = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TFLT information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TFLT)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.FileType)
		End If
	End Sub

	Public Sub UpdateTIME(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TIME information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.DurationHoursMinutes)
		Else
			' The zero TimeSpan passed to the constructor is replaced by the Duration assignment
			' that follows.
			Dim TIME As New ID3DurationHoursMinutesFrame(New TimeSpan())
			' The tag is fixed at ISO88591 whatever the Encoding property holds. The digits below
			' are also converted through Latin-1, so the tag and the bytes agree.
			TIME.TextEncodingType = TextEncodingTypes.ISO88591
			' The cell is read as HHMM: "0130" gives 1 hour, 30 minutes and zero seconds.
			' Characters 0–1 and 2–3 must each parse as an integer, and the cell must have at
			' least four characters.
			TIME.Duration = New TimeSpan(CInt(EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("TIME information", DataRowVersion.Current).ToString.Substring(0, 2))), _
				CInt(EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("TIME information", DataRowVersion.Current).ToString.Substring(2, 2))), 0)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TIME)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.DurationHoursMinutes)
		End If
	End Sub

	Public Sub UpdateTIT1(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TIT1 information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.ContentGroupDescription)
		Else
			Dim TIT1 As New ID3ContentGroupDescriptionFrame(EncodingToTextEncodingType(_Encoding))
			TIT1.ContentGroupDescription = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TIT1 information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TIT1)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.ContentGroupDescription)
		End If
	End Sub

	Public Sub UpdateTIT2(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TIT2 information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.Title)
		Else
			' Title is written with the Encoding property's encoding. Setting Encoding.Unicode
			' before Update keeps non-Latin titles that the grid could display.
			Dim TIT2 As New ID3TitleFrame(EncodingToTextEncodingType(_Encoding))
			TIT2.Title = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TIT2 information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TIT2)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.Title)
		End If
	End Sub

	Public Sub UpdateTIT3(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TIT3 information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.Subtitle)
		Else
			Dim TIT3 As New ID3SubtitleFrame(EncodingToTextEncodingType(_Encoding))
			TIT3.Subtitle = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TIT3 information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TIT3)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.Subtitle)
		End If
	End Sub

	Public Sub UpdateTKEY(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TKEY information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.InitialKey)
		Else
			Dim TKEY As New ID3InitialKeyFrame(EncodingToTextEncodingType(_Encoding))
			TKEY.InitialKey = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TKEY information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TKEY)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.InitialKey)
		End If
	End Sub

	Public Sub UpdateTLAN(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TLAN information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.Languages)
		Else
			Dim TLAN As New ID3LanguagesFrame(EncodingToTextEncodingType(_Encoding))
			TLAN.Languages = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TLAN information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TLAN)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.Languages)
		End If
	End Sub

	Public Sub UpdateTLEN(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TLEN information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.DurationMilliseconds)
		Else
			' The cell must hold numeric text; "215000" is stored as 215000 milliseconds.
			Dim TLEN As New ID3DurationMillisecondsFrame()
			TLEN.DurationMilliseconds = CLng(EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("TLEN information", DataRowVersion.Current).ToString))
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TLEN)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.DurationMilliseconds)
		End If
	End Sub

	Public Sub UpdateTMED(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TMED information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.MediaType)
		Else
			Dim TMED As New ID3MediaTypeFrame()
			' TMED, TOFN, TORY and TSRC are always converted through Latin-1, whatever the
			' Encoding property holds. Any character outside Latin-1 becomes "?".
			TMED.MediaType = EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("TMED information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TMED)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.MediaType)
		End If
	End Sub

	Public Sub UpdateTOAL(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TOAL information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.OriginalAlbum)
		Else
			Dim TOAL As New ID3OriginalAlbumFrame(EncodingToTextEncodingType(_Encoding))
			TOAL.OriginalAlbum = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TOAL information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TOAL)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.OriginalAlbum)
		End If
	End Sub

	Public Sub UpdateTOFN(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TOFN information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.OriginalFileName)
		Else
			Dim TOFN As New ID3OriginalFileNameFrame()
			TOFN.OriginalFileName = EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("TOFN information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TOFN)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.OriginalFileName)
		End If
	End Sub

	Public Sub UpdateTOLY(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TOLY information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.OriginalLyricist)
		Else
			Dim TOLY As New ID3OriginalLyricistFrame(EncodingToTextEncodingType(_Encoding))
			TOLY.OriginalLyricist = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TOLY information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TOLY)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.OriginalLyricist)
		End If
	End Sub

	Public Sub UpdateTOPE(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TOPE information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.OriginalArtist)
		Else
			Dim TOPE As New ID3OriginalArtistFrame(EncodingToTextEncodingType(_Encoding))
			TOPE.OriginalArtist = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TOPE information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TOPE)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.OriginalArtist)
		End If
	End Sub

	Public Sub UpdateTORY(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TORY information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.OriginalYear)
		Else
			' OriginalYear is assigned as text, so any string survives. TYER below, by contrast,
			' must pass CShort.
			Dim TORY As New ID3OriginalYearFrame()
			TORY.OriginalYear = EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("TORY information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TORY)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.OriginalYear)
		End If
	End Sub

	Public Sub UpdateTOWN(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TOWN information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.FileOwner)
		Else
			Dim TOWN As New ID3FileOwnerFrame(EncodingToTextEncodingType(_Encoding))
			TOWN.FileOwner = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TOWN information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TOWN)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.FileOwner)
		End If
	End Sub

	Public Sub UpdateTPE1(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TPE1 information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.Artist)
		Else
			Dim TPE1 As New ID3ArtistFrame(EncodingToTextEncodingType(_Encoding))
			TPE1.Artist = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TPE1 information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TPE1)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.Artist)
		End If
	End Sub

	Public Sub UpdateTPE2(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TPE2 information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.Band)
		Else
			Dim TPE2 As New ID3BandFrame(EncodingToTextEncodingType(_Encoding))
			TPE2.Band = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TPE2 information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TPE2)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.Band)
		End If
	End Sub

	Public Sub UpdateTPE3(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TPE3 information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.Conductor)
		Else
			Dim TPE3 As New ID3ConductorFrame(EncodingToTextEncodingType(_Encoding))
			TPE3.Conductor = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TPE3 information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TPE3)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.Conductor)
		End If
	End Sub

	Public Sub UpdateTPE4(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TPE4 information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.InterpretedBy)
		Else
			Dim TPE4 As New ID3InterpretedByFrame(EncodingToTextEncodingType(_Encoding))
			TPE4.InterpretedBy = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TPE4 information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TPE4)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.InterpretedBy)
		End If
	End Sub

	Public Sub UpdateTPOS(ByVal _DataRow As DataRow)
		Try
			' Both cells must be null for the frame to be removed. If only one is empty, or either
			' is not a number, CByte throws InvalidCastException. That exception is caught below,
			' and the frame keeps the value read from disk.
			If (_DataRow.IsNull("TPOS1 information") And _DataRow.IsNull("TPOS2 information")) Then
				_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.PartOfSet)
			Else
				Dim TPOS As New ID3PartOfSetFrame()
				' PartNum is assigned first. If PartCount then fails, the half-built frame is
				' discarded before ReplaceFrames runs, so neither value reaches the tag.
				TPOS.PartNum = CByte(EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
					_DataRow("TPOS1 information", DataRowVersion.Current).ToString))
				TPOS.PartCount = CByte(EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
					_DataRow("TPOS2 information", DataRowVersion.Current).ToString))
				Dim tempFrameCollection As New ID3FrameCollection
				tempFrameCollection.Add(TPOS)
				_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.PartOfSet)
			End If
		Catch ex As InvalidCastException
			' After the catch, UpdateID3v2 goes on to UpdateTPUB. A bad TPOS cell therefore does
			' not stop the rest of the row from being written.
			Exit Try
		End Try
	End Sub

	Public Sub UpdateTPUB(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TPUB information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.Publisher)
		Else
			Dim TPUB As New ID3PublisherFrame(EncodingToTextEncodingType(_Encoding))
			TPUB.Publisher = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TPUB information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TPUB)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.Publisher)
		End If
	End Sub

	Public Sub UpdateTRCK(ByVal _DataRow As DataRow)
		' As with TPOS, both cells must be null for the frame to be removed. Here, though, an
		' empty or non-numeric cell is not caught: CShort throws out of Update.
		If (_DataRow.IsNull("TRCK1 information") And _DataRow.IsNull("TRCK2 information")) Then
			' A Fill from a file that has a TRCK frame always sets both track cells, so removal
			' happens only when the user clears both.
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.TrackNum)
		Else
			Dim TRCK As New ID3TrackNumFrame()
			' The frame is always tagged ISO88591, while its text passes through _Encoding below.
			TRCK.TextEncodingType = TextEncodingTypes.ISO88591
			' With Latin-1 or Unicode as _Encoding, digits pass through unchanged, so "7" gives
			' TrackNum 7.
			TRCK.TrackNum = CShort(EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TRCK1 information", DataRowVersion.Current).ToString))
			TRCK.TrackCount = CShort(EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TRCK2 information", DataRowVersion.Current).ToString))
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TRCK)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.TrackNum)
		End If
	End Sub

	Public Sub UpdateTRDA(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TRDA information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.RecordingDates)
		Else
			Dim TRDA As New ID3RecordingDatesFrame()
			' The frame is tagged with the type for _Encoding, but its text is converted through
			' Latin-1 below, so characters outside Latin-1 become "?".
			TRDA.TextEncodingType = EncodingToTextEncodingType(_Encoding)
			TRDA.RecordingDates = EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("TRDA information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TRDA)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.RecordingDates)
		End If
	End Sub

	Public Sub UpdateTRSN(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TRSN information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.InternetRadioStationName)
		Else
			Dim TRSN As New ID3InternetRadioStationNameFrame(EncodingToTextEncodingType(_Encoding))
			TRSN.InternetRadioStationName = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TRSN information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TRSN)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.InternetRadioStationName)
		End If
	End Sub

	Public Sub UpdateTRSO(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TRSO information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.InternetRadioStationOwner)
		Else
			Dim TRSO As New ID3InternetRadioStationOwnerFrame(EncodingToTextEncodingType(_Encoding))
			TRSO.InternetRadioStationOwner = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TRSO information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TRSO)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.InternetRadioStationOwner)
		End If
	End Sub

	Public Sub UpdateTSIZ(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TSIZ information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.SizeBytes)
		Else
			Dim TSIZ As New ID3SizeBytesFrame()
			' This is parsed like TBPM: "4096" becomes 4096, and CLng rounds decimal text.
			TSIZ.SizeBytes = CLng(EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("TSIZ information", DataRowVersion.Current).ToString))
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TSIZ)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.SizeBytes)
		End If
	End Sub

	Public Sub UpdateTSRC(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TSRC information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.InternationalStandardRecordingCode)
		Else
			Dim TSRC As New ID3InternationalStandardRecordingCodeFrame()
			TSRC.InternationalStandardRecordingCode = EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("TSRC information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TSRC)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.InternationalStandardRecordingCode)
		End If
	End Sub

	Public Sub UpdateTSSE(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TSSE information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.EncoderSettings)
		Else
			Dim TSSE As New ID3EncoderSettingsFrame(EncodingToTextEncodingType(_Encoding))
			TSSE.EncoderSettings = EncodingConvert(Encoding.Default, _Encoding, _
				_DataRow("TSSE information", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TSSE)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.EncoderSettings)
		End If
	End Sub

	Public Sub UpdateTYER(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("TYER information")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.Year)
		Else
			Dim TYER As New ID3YearFrame()
			' The year must fit a Short; an empty or non-numeric cell throws out of Update.
			TYER.Year = CShort(EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("TYER information", DataRowVersion.Current).ToString))
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(TYER)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.Year)
		End If
	End Sub

	Public Sub UpdateWCOM(ByVal _DataRow As DataRow)
		' IsNull checks the current value, so clearing the cell in the grid removes every WCOM
		' frame on the next write.
		If (_DataRow.IsNull("WCOM URL")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.CommercialInformationWebAddress)
		Else
			' One frame is built per line of the cell. A blank line inside the text gives a frame
			' with an empty address. A trailing line break adds no frame, since ReadLine returns
			' Nothing once the text is used up.
			Dim sr As New IO.StringReader(_DataRow("WCOM URL", DataRowVersion.Current).ToString)
			' All lines are gathered first so that a single ReplaceFrames call swaps in the whole
			' set.
			Dim combinedFrames As New ID3FrameCollection
			Do
				Dim WCOM As ID3CommercialInformationWebAddressFrame
				' ReadLine strips the line break itself, so no CR or LF reaches the stored
				' address.
				Dim strWCOM As String = sr.ReadLine()
				If IsNothing(strWCOM) Then Exit Do
				WCOM = New ID3CommercialInformationWebAddressFrame
				' The Encoding property is ignored for URL frames. Each line goes through Latin-1
				' whatever _Encoding holds.
				WCOM.WebAddress = EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), strWCOM)
				combinedFrames.Add(WCOM)
			Loop
			' Every WCOM frame on file is replaced by the new set, so a line deleted from the cell
			' drops its frame.
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(combinedFrames, FrameTypes.CommercialInformationWebAddress)
		End If
	End Sub

	Public Sub UpdateWCOP(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("WCOP URL")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.CopyrightInformationWebAddress)
		Else
			' Unlike WCOM and WOAR, this cell is not split into lines. A multi-line value becomes
			' one address that contains the line breaks.
			Dim WCOP As New ID3CopyrightInformationWebAddressFrame
			WCOP.WebAddress = EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("WCOP URL", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(WCOP)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.CopyrightInformationWebAddress)
		End If
	End Sub

	Public Sub UpdateWOAF(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("WOAF URL")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.OfficialAudioFileWebAddress)
		Else
			' This is single-instance like WCOP, and the same whole-cell rule applies to WOAS,
			' WORS, WPAY and WPUB below.
			Dim WOAF As New ID3OfficialAudioFileWebAddressFrame
			WOAF.WebAddress = EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("WOAF URL", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(WOAF)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.OfficialAudioFileWebAddress)
		End If
	End Sub

	Public Sub UpdateWOAR(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("WOAR URL")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.OfficialArtistWebAddress)
		Else
			' This is built the same way as UpdateWCOM: each line of the cell becomes its own WOAR
			' frame, and a line deleted from the cell drops its frame.
			Dim sr As New IO.StringReader(_DataRow("WOAR URL", DataRowVersion.Current).ToString)
			Dim combinedFrames As New ID3FrameCollection
			Do
				Dim WOAR As ID3OfficialArtistWebAddressFrame
				Dim strWOAR As String = sr.ReadLine()
				If IsNothing(strWOAR) Then Exit Do
				WOAR = New ID3OfficialArtistWebAddressFrame
				WOAR.WebAddress = EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), strWOAR)
				combinedFrames.Add(WOAR)
			Loop
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(combinedFrames, FrameTypes.OfficialArtistWebAddress)
		End If
	End Sub

	Public Sub UpdateWOAS(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("WOAS URL")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.OfficialAudioSourceWebAddress)
		Else
			Dim WOAS As New ID3OfficialAudioSourceWebAddressFrame
			WOAS.WebAddress = EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("WOAS URL", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(WOAS)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.OfficialAudioSourceWebAddress)
		End If
	End Sub

	Public Sub UpdateWORS(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("WORS URL")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.OfficialInternetRadioStationWebAddress)
		Else
			Dim WORS As New ID3OfficialInternetRadioStationWebAddressFrame
			WORS.WebAddress = EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("WORS URL", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(WORS)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.OfficialInternetRadioStationWebAddress)
		End If
	End Sub

	Public Sub UpdateWPAY(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("WPAY URL")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.PaymentWebAddress)
		Else
			Dim WPAY As New ID3PaymentWebAddressFrame
			WPAY.WebAddress = EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("WPAY URL", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(WPAY)
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.PaymentWebAddress)
		End If
	End Sub

	Public Sub UpdateWPUB(ByVal _DataRow As DataRow)
		If (_DataRow.IsNull("WPUB URL")) Then
			_UltraID3.ID3v23Tag.Frames.Remove(FrameTypes.PublisherWebAddress)
		Else
			Dim WPUB As New ID3PublisherWebAddressFrame
			WPUB.WebAddress = EncodingConvert(Encoding.Default, Encoding.GetEncoding("iso-8859-1"), _
				_DataRow("WPUB URL", DataRowVersion.Current).ToString)
			Dim tempFrameCollection As New ID3FrameCollection
			tempFrameCollection.Add(WPUB)
			' A one-item set leaves exactly one WPUB frame in the tag, even if the file held
			' several before.
			_UltraID3.ID3v23Tag.Frames.ReplaceFrames(tempFrameCollection, FrameTypes.PublisherWebAddress)
		End If
	End Sub

#End Region

	''' <summary>
	''' Only ISO88591 and Unicode map to an Encoding. Any other value returns Nothing, which the
	''' Fill methods then pass to EncodingConvert as the source encoding.
	''' </summary>
	Private Function TextEncodingTypeToEncoding(ByVal TextEncodingType As TextEncodingTypes) As Encoding
		' Only the Fill helpers call this, and only when their caller passed Nothing. It turns the
		' frame's recorded type into the source encoding for EncodingConvert.
		Select Case TextEncodingType
			Case TextEncodingTypes.ISO88591
				' The encoding is looked up by name on each call. EncodingToTextEncodingType
				' compares against an instance obtained the same way.
				Return Encoding.GetEncoding("iso-8859-1")
			Case TextEncodingTypes.Unicode
				' Encoding.Unicode can encode every char of the frame's string, so this branch
				' loses nothing before the ANSI step.
				Return Encoding.Unicode
			Case Else
				Return Nothing
		End Select
	End Function

	''' <summary>
	''' Only Latin-1 and UTF-16 little-endian are recognised. Any other encoding, including UTF-8
	''' and Encoding.Default, is tagged ISO88591. SourceEncoding must not be Nothing, because Equals
	''' is called on it.
	''' </summary>
	Private Function EncodingToTextEncodingType(ByVal SourceEncoding As Encoding) As TextEncodingTypes
		' Select Case True tests each Case expression in order and takes the first one that is
		' True.
		Select Case True
			' Encoding.Equals compares the encodings' settings, not object identity. A fresh
			' GetEncoding("iso-8859-1") instance therefore still matches.
			Case SourceEncoding.Equals(Encoding.GetEncoding("iso-8859-1"))
				Return TextEncodingTypes.ISO88591
			Case SourceEncoding.Equals(Encoding.Unicode)
				Return TextEncodingTypes.Unicode
			Case Else
				Return TextEncodingTypes.ISO88591
		End Select
	End Function

	''' <summary>
	''' Round-trips the text through bytes. It encodes SourceString with SourceEncoding, transcodes
	''' the bytes to DestinationEncoding, then decodes them. Any character one of the two encodings
	''' cannot hold comes back as "?", so only text both can represent survives. For example,
	''' EncodingConvert(Encoding.Unicode, Encoding.GetEncoding("iso-8859-1"), "Ω") gives "?". A
	''' Nothing encoding makes the call throw.
	''' </summary>
	Public Function EncodingConvert(ByVal SourceEncoding As Encoding, _
			ByVal DestinationEncoding As Encoding, ByVal SourceString As String) As String
		' Tracing "é" from Latin-1 to Unicode: GetBytes gives one byte, Convert yields two UTF-16
		' bytes, and GetString returns "é" again. The "?" replacements come from the encodings'
		' default fallbacks during GetBytes and Convert.
		Return DestinationEncoding.GetString(Encoding.Convert(SourceEncoding, DestinationEncoding, _
			SourceEncoding.GetBytes(SourceString)))
	End Function

End Class
