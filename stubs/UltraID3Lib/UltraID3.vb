' Stand-in for UltraID3Lib.dll (namespace HundredMilesSoftware.UltraID3Lib), which no registry
' here serves. It reads and writes ID3v2.3 tags, reads the ID3v1 tag and the first MPEG audio
' frame header, with only the members that Nammo calls.
Imports System.IO
Imports System.Text

Public Class ID3ZeroLengthFileException
    Inherits Exception

    Public Sub New(ByVal FileName As String)
        MyBase.New(FileName & " is empty.")
    End Sub
End Class

''' <summary>
''' One MP3 file: Read parses it, Write rewrites it as the ID3v2.3 tag followed by the rest of
''' the file as it was read.
''' </summary>
Public Class UltraID3

    Friend Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding("iso-8859-1")

    Private _FileName As String
    Private _Data As Byte()
    Private _AudioStart As Integer

    Public Property ID3v23Tag As New ID3v23Tag
    Public Property ID3v1Tag As New ID3v1Tag(New Byte() {})
    Public Property FirstMPEGFrameInfo As MPEGFrameInfo

    Public Sub Read(ByVal FileName As String)
        Dim data As Byte() = File.ReadAllBytes(FileName)
        If data.Length = 0 Then Throw New ID3ZeroLengthFileException(FileName)

        Dim tag As New ID3v23Tag
        Dim tagEnd As Integer = tag.Read(data)
        Dim mpegFrameInfo As MPEGFrameInfo = MPEGFrameInfo.Find(data, tagEnd)
        If mpegFrameInfo Is Nothing Then
            Throw New InvalidDataException("No MPEG audio frame header was found in " & FileName & ".")
        End If

        _FileName = FileName
        _Data = data
        ' A tag of another version is not parsed, so it stays with the audio data.
        _AudioStart = If(tag.FoundFlag, tagEnd, 0)
        ID3v23Tag = tag
        ID3v1Tag = New ID3v1Tag(data)
        FirstMPEGFrameInfo = mpegFrameInfo
    End Sub

    Public Sub Write()
        Using stream As New FileStream(_FileName, FileMode.Create)
            If ID3v23Tag.WriteFlag Then
                Dim tag As Byte() = ID3v23Tag.ToBytes()
                stream.Write(tag, 0, tag.Length)
            End If
            stream.Write(_Data, _AudioStart, _Data.Length - _AudioStart)
        End Using
    End Sub

    Friend Shared Function ReadInt32(ByVal Data As Byte(), ByVal Offset As Integer, ByVal BitsPerByte As Integer) As Integer
        Dim value As Integer = 0
        For i As Integer = Offset To Offset + 3
            value = (value << BitsPerByte) Or Data(i)
        Next
        Return value
    End Function

    Friend Shared Function WriteInt32(ByVal Value As Integer, ByVal BitsPerByte As Integer) As Byte()
        Dim mask As Integer = (1 << BitsPerByte) - 1
        Return New Byte() {CByte((Value >> (3 * BitsPerByte)) And mask), CByte((Value >> (2 * BitsPerByte)) And mask),
                           CByte((Value >> BitsPerByte) And mask), CByte(Value And mask)}
    End Function

    Friend Shared Function Slice(ByVal Data As Byte(), ByVal Start As Integer, ByVal Count As Integer) As Byte()
        Dim result(Math.Max(0, Math.Min(Count, Data.Length - Start)) - 1) As Byte
        Array.Copy(Data, Start, result, 0, result.Length)
        Return result
    End Function

End Class

Public Class ID3v23Tag

    Public Property FoundFlag As Boolean
    Public Property WriteFlag As Boolean = True
    Public Property Frames As New ID3FrameCollection

    ''' <summary>
    ''' Parses the ID3v2 tag at the start of Data and returns where it ends (0 without one). Only
    ''' a version 2.3 tag sets FoundFlag and fills Frames.
    ''' </summary>
    Friend Function Read(ByVal Data As Byte()) As Integer
        If Data.Length < 10 OrElse UltraID3.Latin1.GetString(Data, 0, 3) <> "ID3" Then Return 0
        Dim tagEnd As Integer = Math.Min(10 + UltraID3.ReadInt32(Data, 6, 7), Data.Length)
        If Data(3) <> 3 Then Return tagEnd
        FoundFlag = True

        Dim body As Byte() = UltraID3.Slice(Data, 10, tagEnd - 10)
        If (Data(5) And &H80) <> 0 Then body = Resynchronise(body)
        Dim position As Integer = 0
        If (Data(5) And &H40) <> 0 AndAlso body.Length >= 4 Then position = 4 + UltraID3.ReadInt32(body, 0, 8)

        ' Frames run until the padding (a zero byte where an id would start) or the tag's end.
        Do While position + 10 <= body.Length AndAlso body(position) <> 0
            Dim id As String = UltraID3.Latin1.GetString(body, position, 4)
            Dim size As Integer = UltraID3.ReadInt32(body, position + 4, 8)
            Dim flags As Byte() = UltraID3.Slice(body, position + 8, 2)
            Dim frameData As Byte() = UltraID3.Slice(body, position + 10, size)
            Frames.Add(ID3Frame.Create(id, flags, frameData))
            position += 10 + size
        Loop
        Return tagEnd
    End Function

    Friend Function ToBytes() As Byte()
        Dim body As New List(Of Byte)
        For Each frame As ID3Frame In Frames
            Dim data As Byte() = frame.GetData()
            body.AddRange(UltraID3.Latin1.GetBytes(frame.FrameId))
            body.AddRange(UltraID3.WriteInt32(data.Length, 8))
            body.AddRange(frame.Flags)
            body.AddRange(data)
        Next
        Dim header As New List(Of Byte)(UltraID3.Latin1.GetBytes("ID3"))
        header.AddRange({3, 0, 0})
        header.AddRange(UltraID3.WriteInt32(body.Count, 7))
        Return header.Concat(body).ToArray()
    End Function

    ' Undoes the unsynchronisation scheme: every $FF $00 stands for $FF.
    Private Shared Function Resynchronise(ByVal Data As Byte()) As Byte()
        Dim result As New List(Of Byte)(Data.Length)
        For i As Integer = 0 To Data.Length - 1
            If Not (i > 0 AndAlso Data(i - 1) = &HFF AndAlso Data(i) = 0) Then result.Add(Data(i))
        Next
        Return result.ToArray()
    End Function

End Class

''' <summary>The ID3v1 (or v1.1) tag in the last 128 bytes of a file.</summary>
Public Class ID3v1Tag

    Public ReadOnly FoundFlag As Boolean
    Public ReadOnly Title, Artist, Album, Year, Comments As String
    Public ReadOnly TrackNum As Byte
    Public ReadOnly Genre As Byte

    Friend Sub New(ByVal Data As Byte())
        Dim start As Integer = Data.Length - 128
        If start < 0 OrElse UltraID3.Latin1.GetString(Data, start, 3) <> "TAG" Then Return
        FoundFlag = True
        Title = Field(Data, start + 3, 30)
        Artist = Field(Data, start + 33, 30)
        Album = Field(Data, start + 63, 30)
        Year = Field(Data, start + 93, 4)
        ' ID3v1.1 keeps the track number in the comment's last byte, behind a zero byte.
        If Data(start + 125) = 0 AndAlso Data(start + 126) <> 0 Then
            TrackNum = Data(start + 126)
            Comments = Field(Data, start + 97, 28)
        Else
            Comments = Field(Data, start + 97, 30)
        End If
        Genre = Data(start + 127)
    End Sub

    Private Shared Function Field(ByVal Data As Byte(), ByVal Start As Integer, ByVal Length As Integer) As String
        Return UltraID3.Latin1.GetString(Data, Start, Length).Split(ChrW(0))(0).TrimEnd()
    End Function

End Class

Public Enum MPEGLevels
    MPEG25
    Reserved
    MPEG2
    MPEG1
End Enum

Public Enum MPEGLayers
    Reserved
    LayerIII
    LayerII
    LayerI
End Enum

Public Enum MPEGModes
    Stereo
    JointStereo
    DualChannel
    SingleChannel
End Enum

Public Enum MPEGEmphases
    None
    Microseconds50_15
    Reserved
    CCITJ17
End Enum

''' <summary>The fields of one MPEG audio frame header.</summary>
Public Class MPEGFrameInfo

    Public ReadOnly Level As MPEGLevels
    Public ReadOnly Layer As MPEGLayers
    ''' <summary>True where a CRC follows the header (the protection bit is 0).</summary>
    Public ReadOnly ProtectionFlag As Boolean
    ''' <summary>kbit/s; 0 for the free format.</summary>
    Public ReadOnly Bitrate As Integer
    ''' <summary>Hz.</summary>
    Public ReadOnly Frequency As Integer
    Public ReadOnly PaddingFlag, PrivateFlag As Boolean
    Public ReadOnly Mode As MPEGModes
    Public ReadOnly CopyrightFlag, OriginalFlag As Boolean
    Public ReadOnly Emphasis As MPEGEmphases

    ' By row: MPEG-1 layer I, II, III; MPEG-2 and 2.5 layer I; MPEG-2 and 2.5 layers II and III.
    Private Shared ReadOnly Bitrates As Integer()() = {
        New Integer() {0, 32, 64, 96, 128, 160, 192, 224, 256, 288, 320, 352, 384, 416, 448},
        New Integer() {0, 32, 48, 56, 64, 80, 96, 112, 128, 160, 192, 224, 256, 320, 384},
        New Integer() {0, 32, 40, 48, 56, 64, 80, 96, 112, 128, 160, 192, 224, 256, 320},
        New Integer() {0, 32, 48, 56, 64, 80, 96, 112, 128, 144, 160, 176, 192, 224, 256},
        New Integer() {0, 8, 16, 24, 32, 40, 48, 56, 64, 80, 96, 112, 128, 144, 160}}

    Private Shared ReadOnly MPEG1Frequencies As Integer() = {44100, 48000, 32000}

    Private Sub New(ByVal Header As Byte())
        Level = CType((Header(1) >> 3) And 3, MPEGLevels)
        Layer = CType((Header(1) >> 1) And 3, MPEGLayers)
        ProtectionFlag = (Header(1) And 1) = 0
        Dim row As Integer = If(Level = MPEGLevels.MPEG1, 3 - Layer, If(Layer = MPEGLayers.LayerI, 3, 4))
        Bitrate = Bitrates(row)(Header(2) >> 4)
        Frequency = MPEG1Frequencies((Header(2) >> 2) And 3) \ If(Level = MPEGLevels.MPEG1, 1, If(Level = MPEGLevels.MPEG2, 2, 4))
        PaddingFlag = (Header(2) And 2) <> 0
        PrivateFlag = (Header(2) And 1) <> 0
        Mode = CType(Header(3) >> 6, MPEGModes)
        CopyrightFlag = (Header(3) And 8) <> 0
        OriginalFlag = (Header(3) And 4) <> 0
        Emphasis = CType(Header(3) And 3, MPEGEmphases)
    End Sub

    ''' <summary>The first valid frame header at or after Start; Nothing where there is none.</summary>
    Friend Shared Function Find(ByVal Data As Byte(), ByVal Start As Integer) As MPEGFrameInfo
        For i As Integer = Start To Data.Length - 4
            If Data(i) = &HFF AndAlso (Data(i + 1) And &HE0) = &HE0 AndAlso
               ((Data(i + 1) >> 3) And 3) <> MPEGLevels.Reserved AndAlso ((Data(i + 1) >> 1) And 3) <> MPEGLayers.Reserved AndAlso
               (Data(i + 2) >> 4) <> 15 AndAlso ((Data(i + 2) >> 2) And 3) <> 3 Then
                Return New MPEGFrameInfo(UltraID3.Slice(Data, i, 4))
            End If
        Next
        Return Nothing
    End Function

End Class
