' Stand-in for UltraID3Lib.dll: the ID3v2.3 frames that Nammo reads and writes, one class a frame
' type, and the collection that holds a tag's frames in their order.
Imports System.Text

Public Enum TextEncodingTypes As Byte
    ISO88591 = 0
    Unicode = 1
End Enum

''' <summary>Each value is the frame type's row in ID3Frame.Table.</summary>
Public Enum FrameTypes
    ''' <summary>
    ''' This stub knows only the text and URL frame types listed here, while UltraID3Lib also
    ''' handles other kinds of frame, such as comments and attached pictures; in this stub those
    ''' frames become ID3UnknownFrame objects and keep their bytes as read.
    ''' </summary>
    Album
    BeatsPerMinute
    Composers
    Genre
    CopyrightMessage
    RecordingDayMonth
    PlaylistDelayMilliseconds
    EncodedBy
    Lyricist
    FileType
    DurationHoursMinutes
    ContentGroupDescription
    Title
    Subtitle
    InitialKey
    Languages
    DurationMilliseconds
    MediaType
    OriginalAlbum
    OriginalFileName
    OriginalLyricist
    OriginalArtist
    OriginalYear
    FileOwner
    Artist
    Band
    Conductor
    InterpretedBy
    PartOfSet
    Publisher
    TrackNum
    RecordingDates
    InternetRadioStationName
    InternetRadioStationOwner
    SizeBytes
    InternationalStandardRecordingCode
    EncoderSettings
    Year
    CommercialInformationWebAddress
    CopyrightInformationWebAddress
    OfficialAudioFileWebAddress
    OfficialArtistWebAddress
    OfficialAudioSourceWebAddress
    OfficialInternetRadioStationWebAddress
    PaymentWebAddress
    PublisherWebAddress
End Enum

Public Enum SingleInstanceFrameTypes
    Album = FrameTypes.Album
    BeatsPerMinute = FrameTypes.BeatsPerMinute
    Composers = FrameTypes.Composers
    Genre = FrameTypes.Genre
    CopyrightMessage = FrameTypes.CopyrightMessage
    RecordingDayMonth = FrameTypes.RecordingDayMonth
    PlaylistDelayMilliseconds = FrameTypes.PlaylistDelayMilliseconds
    EncodedBy = FrameTypes.EncodedBy
    Lyricist = FrameTypes.Lyricist
    FileType = FrameTypes.FileType
    DurationHoursMinutes = FrameTypes.DurationHoursMinutes
    ContentGroupDescription = FrameTypes.ContentGroupDescription
    Title = FrameTypes.Title
    Subtitle = FrameTypes.Subtitle
    InitialKey = FrameTypes.InitialKey
    Languages = FrameTypes.Languages
    DurationMilliseconds = FrameTypes.DurationMilliseconds
    MediaType = FrameTypes.MediaType
    OriginalAlbum = FrameTypes.OriginalAlbum
    OriginalFileName = FrameTypes.OriginalFileName
    OriginalLyricist = FrameTypes.OriginalLyricist
    OriginalArtist = FrameTypes.OriginalArtist
    OriginalYear = FrameTypes.OriginalYear
    FileOwner = FrameTypes.FileOwner
    Artist = FrameTypes.Artist
    Band = FrameTypes.Band
    Conductor = FrameTypes.Conductor
    InterpretedBy = FrameTypes.InterpretedBy
    PartOfSet = FrameTypes.PartOfSet
    Publisher = FrameTypes.Publisher
    TrackNum = FrameTypes.TrackNum
    RecordingDates = FrameTypes.RecordingDates
    InternetRadioStationName = FrameTypes.InternetRadioStationName
    InternetRadioStationOwner = FrameTypes.InternetRadioStationOwner
    SizeBytes = FrameTypes.SizeBytes
    InternationalStandardRecordingCode = FrameTypes.InternationalStandardRecordingCode
    EncoderSettings = FrameTypes.EncoderSettings
    Year = FrameTypes.Year
    CopyrightInformationWebAddress = FrameTypes.CopyrightInformationWebAddress
    OfficialAudioFileWebAddress = FrameTypes.OfficialAudioFileWebAddress
    OfficialAudioSourceWebAddress = FrameTypes.OfficialAudioSourceWebAddress
    OfficialInternetRadioStationWebAddress = FrameTypes.OfficialInternetRadioStationWebAddress
    PaymentWebAddress = FrameTypes.PaymentWebAddress
    PublisherWebAddress = FrameTypes.PublisherWebAddress
End Enum

Public Enum MultipleInstanceFrameTypes
    CommercialInformationWebAddress = FrameTypes.CommercialInformationWebAddress
    OfficialArtistWebAddress = FrameTypes.OfficialArtistWebAddress
End Enum

Public MustInherit Class ID3Frame

    ' From frame type (a FrameTypes value is its row) to frame id and class.
    Friend Shared ReadOnly Table As (Id As String, FrameClass As Type)() = {
        ("TALB", GetType(ID3AlbumFrame)),
        ("TBPM", GetType(ID3BeatsPerMinuteFrame)),
        ("TCOM", GetType(ID3ComposersFrame)),
        ("TCON", GetType(ID3GenreFrame)),
        ("TCOP", GetType(ID3CopyrightMessageFrame)),
        ("TDAT", GetType(ID3RecordingDayMonthFrame)),
        ("TDLY", GetType(ID3PlaylistDelayMillisecondsFrame)),
        ("TENC", GetType(ID3EncodedByFrame)),
        ("TEXT", GetType(ID3LyricistFrame)),
        ("TFLT", GetType(ID3FileTypeFrame)),
        ("TIME", GetType(ID3DurationHoursMinutesFrame)),
        ("TIT1", GetType(ID3ContentGroupDescriptionFrame)),
        ("TIT2", GetType(ID3TitleFrame)),
        ("TIT3", GetType(ID3SubtitleFrame)),
        ("TKEY", GetType(ID3InitialKeyFrame)),
        ("TLAN", GetType(ID3LanguagesFrame)),
        ("TLEN", GetType(ID3DurationMillisecondsFrame)),
        ("TMED", GetType(ID3MediaTypeFrame)),
        ("TOAL", GetType(ID3OriginalAlbumFrame)),
        ("TOFN", GetType(ID3OriginalFileNameFrame)),
        ("TOLY", GetType(ID3OriginalLyricistFrame)),
        ("TOPE", GetType(ID3OriginalArtistFrame)),
        ("TORY", GetType(ID3OriginalYearFrame)),
        ("TOWN", GetType(ID3FileOwnerFrame)),
        ("TPE1", GetType(ID3ArtistFrame)),
        ("TPE2", GetType(ID3BandFrame)),
        ("TPE3", GetType(ID3ConductorFrame)),
        ("TPE4", GetType(ID3InterpretedByFrame)),
        ("TPOS", GetType(ID3PartOfSetFrame)),
        ("TPUB", GetType(ID3PublisherFrame)),
        ("TRCK", GetType(ID3TrackNumFrame)),
        ("TRDA", GetType(ID3RecordingDatesFrame)),
        ("TRSN", GetType(ID3InternetRadioStationNameFrame)),
        ("TRSO", GetType(ID3InternetRadioStationOwnerFrame)),
        ("TSIZ", GetType(ID3SizeBytesFrame)),
        ("TSRC", GetType(ID3InternationalStandardRecordingCodeFrame)),
        ("TSSE", GetType(ID3EncoderSettingsFrame)),
        ("TYER", GetType(ID3YearFrame)),
        ("WCOM", GetType(ID3CommercialInformationWebAddressFrame)),
        ("WCOP", GetType(ID3CopyrightInformationWebAddressFrame)),
        ("WOAF", GetType(ID3OfficialAudioFileWebAddressFrame)),
        ("WOAR", GetType(ID3OfficialArtistWebAddressFrame)),
        ("WOAS", GetType(ID3OfficialAudioSourceWebAddressFrame)),
        ("WORS", GetType(ID3OfficialInternetRadioStationWebAddressFrame)),
        ("WPAY", GetType(ID3PaymentWebAddressFrame)),
        ("WPUB", GetType(ID3PublisherWebAddressFrame))}

    Friend Flags As Byte() = {0, 0}

    Friend ReadOnly Property FrameType As FrameTypes
        Get
            Return CType(Array.FindIndex(Table, Function(entry) entry.FrameClass Is Me.GetType()), FrameTypes)
        End Get
    End Property

    Friend Overridable ReadOnly Property FrameId As String
        Get
            Return Table(FrameType).Id
        End Get
    End Property

    Friend MustOverride Function GetData() As Byte()

    Friend MustOverride Sub SetData(ByVal Data As Byte())

    ''' <summary>
    ''' The frame of the class that Table gives for Id; a frame of another id, or one compressed,
    ''' encrypted or grouped, is kept as it is.
    ''' </summary>
    Friend Shared Function Create(ByVal Id As String, ByVal Flags As Byte(), ByVal Data As Byte()) As ID3Frame
        Dim row As Integer = Array.FindIndex(Table, Function(entry) entry.Id = Id)
        Dim frame As ID3Frame
        If row < 0 OrElse (Flags(1) And &HE0) <> 0 Then
            frame = New ID3UnknownFrame(Id)
        Else
            Dim constructor As Reflection.ConstructorInfo = Table(row).FrameClass.GetConstructors()(0)
            frame = DirectCast(constructor.Invoke(Array.ConvertAll(constructor.GetParameters(),
                Function(parameter) If(parameter.ParameterType.IsValueType, Activator.CreateInstance(parameter.ParameterType), Nothing))), ID3Frame)
        End If
        frame.Flags = Flags
        frame.SetData(Data)
        Return frame
    End Function

End Class

Friend Class ID3UnknownFrame
    Inherits ID3Frame

    Private ReadOnly _Id As String
    Private _Data As Byte()

    Public Sub New(ByVal Id As String)
        _Id = Id
    End Sub

    Friend Overrides ReadOnly Property FrameId As String
        Get
            Return _Id
        End Get
    End Property

    Friend Overrides Function GetData() As Byte()
        Return _Data
    End Function

    Friend Overrides Sub SetData(ByVal Data As Byte())
        _Data = Data
    End Sub

End Class

''' <summary>
''' A text frame: an encoding byte (0 ISO-8859-1, 1 UTF-16 behind its byte-order mark), then the
''' text, which each subclass shows under its own name.
''' </summary>
Public MustInherit Class ID3TextFrame
    Inherits ID3Frame

    Public Property TextEncodingType As TextEncodingTypes

    Protected Overridable Property Text As String = ""

    Friend Overrides Function GetData() As Byte()
        Dim textEncoding As Encoding = If(TextEncodingType = TextEncodingTypes.Unicode, Encoding.Unicode, UltraID3.Latin1)
        Return New Byte() {TextEncodingType}.Concat(textEncoding.GetPreamble()).Concat(textEncoding.GetBytes(If(Text, ""))).ToArray()
    End Function

    Friend Overrides Sub SetData(ByVal Data As Byte())
        If Data.Length = 0 Then Return
        TextEncodingType = If(Data(0) = 1, TextEncodingTypes.Unicode, TextEncodingTypes.ISO88591)
        Dim textEncoding As Encoding = UltraID3.Latin1
        Dim start As Integer = 1
        If TextEncodingType = TextEncodingTypes.Unicode Then
            ' The byte-order mark, $FF $FE or $FE $FF, says which UTF-16 follows.
            Dim bigEndian As Boolean = Data.Length >= 3 AndAlso Data(1) = &HFE AndAlso Data(2) = &HFF
            textEncoding = If(bigEndian, Encoding.BigEndianUnicode, Encoding.Unicode)
            If bigEndian OrElse (Data.Length >= 3 AndAlso Data(1) = &HFF AndAlso Data(2) = &HFE) Then start = 3
        End If
        ' A terminating null ends the text.
        Text = textEncoding.GetString(Data, start, Data.Length - start).Split(ChrW(0))(0)
    End Sub

End Class

''' <summary>A frame whose text is a number, or two as "n/m", which the subclasses name.</summary>
Public MustInherit Class ID3NumberFrame
    Inherits ID3TextFrame

    Protected First, Second As Long

    Protected Overrides Property Text As String
        Get
            Return If(Second > 0, First & "/" & Second, CStr(First))
        End Get
        Set(ByVal Value As String)
            Dim numbers As String() = Value.Split("/"c)
            Long.TryParse(numbers(0), First)
            Second = 0
            If numbers.Length > 1 Then Long.TryParse(numbers(1), Second)
        End Set
    End Property

End Class

''' <summary>TCOM: the composers' names, separated by "/".</summary>
Public Class ID3ComposersFrame
    Inherits ID3TextFrame

    Public Property Composers As New List(Of String)

    Protected Overrides Property Text As String
        Get
            Return String.Join("/", Composers)
        End Get
        Set(ByVal Value As String)
            Composers = New List(Of String)(Value.Split("/"c))
        End Set
    End Property

End Class

''' <summary>TDAT: the recording date as DDMM.</summary>
Public Class ID3RecordingDayMonthFrame
    Inherits ID3TextFrame

    Public Property Day As Byte
    Public Property Month As Byte

    Protected Overrides Property Text As String
        Get
            Return Day.ToString("D2") & Month.ToString("D2")
        End Get
        Set(ByVal Value As String)
            Value = Value.PadRight(4)
            Byte.TryParse(Value.Substring(0, 2), Day)
            Byte.TryParse(Value.Substring(2, 2), Month)
        End Set
    End Property

End Class

''' <summary>TIME: the recording time as HHMM.</summary>
Public Class ID3DurationHoursMinutesFrame
    Inherits ID3TextFrame

    Public Property Duration As TimeSpan

    Public Sub New(ByVal Duration As TimeSpan)
        Me.Duration = Duration
    End Sub

    Protected Overrides Property Text As String
        Get
            Return Duration.Hours.ToString("D2") & Duration.Minutes.ToString("D2")
        End Get
        Set(ByVal Value As String)
            Dim hours, minutes As Integer
            Value = Value.PadRight(4)
            Integer.TryParse(Value.Substring(0, 2), hours)
            Integer.TryParse(Value.Substring(2, 2), minutes)
            Duration = New TimeSpan(hours, minutes, 0)
        End Set
    End Property

End Class

''' <summary>A URL frame: the address in ISO-8859-1, with no encoding byte.</summary>
Public MustInherit Class ID3WebAddressFrame
    Inherits ID3Frame

    Public Property WebAddress As String = ""

    Friend Overrides Function GetData() As Byte()
        Return UltraID3.Latin1.GetBytes(WebAddress)
    End Function

    Friend Overrides Sub SetData(ByVal Data As Byte())
        WebAddress = UltraID3.Latin1.GetString(Data).Split(ChrW(0))(0)
    End Sub

End Class

''' <summary>A tag's frames, in the order they are written.</summary>
Public Class ID3FrameCollection
    Inherits List(Of ID3Frame)

    Public Function GetFrame(ByVal FrameType As SingleInstanceFrameTypes) As ID3Frame
        Return Me.FirstOrDefault(Function(frame) frame.FrameType = FrameType)
    End Function

    Public Function GetFrames(ByVal FrameType As MultipleInstanceFrameTypes) As ID3FrameCollection
        Dim frames As New ID3FrameCollection
        frames.AddRange(Me.Where(Function(frame) frame.FrameType = FrameType))
        Return frames
    End Function

    Public Overloads Sub Remove(ByVal FrameType As FrameTypes)
        RemoveAll(Function(frame) frame.FrameType = FrameType)
    End Sub

    ''' <summary>Frames take the place of the first frame of the type, or go at the end.</summary>
    Public Sub ReplaceFrames(ByVal Frames As ID3FrameCollection, ByVal FrameType As FrameTypes)
        Dim index As Integer = FindIndex(Function(frame) frame.FrameType = FrameType)
        Remove(FrameType)
        InsertRange(If(index < 0, Count, index), Frames)
    End Sub

End Class

Public Class ID3AlbumFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal Album As String)
        Text = Album
    End Sub

    Public Property Album As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3BeatsPerMinuteFrame
    Inherits ID3NumberFrame

    Public Property BeatsPerMinute As Long
        Get
            Return CLng(First)
        End Get
        Set(ByVal Value As Long)
            First = Value
        End Set
    End Property
End Class

Public Class ID3GenreFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property Genre As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3CopyrightMessageFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property CopyrightMessage As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3PlaylistDelayMillisecondsFrame
    Inherits ID3NumberFrame

    Public Property PlaylistDelayMilliseconds As Long
        Get
            Return CLng(First)
        End Get
        Set(ByVal Value As Long)
            First = Value
        End Set
    End Property
End Class

Public Class ID3EncodedByFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property EncodedBy As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3LyricistFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property Lyricist As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3FileTypeFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property FileType As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3ContentGroupDescriptionFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property ContentGroupDescription As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3TitleFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property Title As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3SubtitleFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property Subtitle As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3InitialKeyFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property InitialKey As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3LanguagesFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property Languages As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3DurationMillisecondsFrame
    Inherits ID3NumberFrame

    Public Property DurationMilliseconds As Long
        Get
            Return CLng(First)
        End Get
        Set(ByVal Value As Long)
            First = Value
        End Set
    End Property
End Class

Public Class ID3MediaTypeFrame
    Inherits ID3TextFrame

    Public Property MediaType As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3OriginalAlbumFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property OriginalAlbum As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3OriginalFileNameFrame
    Inherits ID3TextFrame

    Public Property OriginalFileName As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3OriginalLyricistFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property OriginalLyricist As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3OriginalArtistFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property OriginalArtist As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3OriginalYearFrame
    Inherits ID3NumberFrame

    Public Property OriginalYear As Short
        Get
            Return CShort(First)
        End Get
        Set(ByVal Value As Short)
            First = Value
        End Set
    End Property
End Class

Public Class ID3FileOwnerFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property FileOwner As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3ArtistFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property Artist As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3BandFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property Band As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3ConductorFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property Conductor As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3InterpretedByFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property InterpretedBy As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3PartOfSetFrame
    Inherits ID3NumberFrame

    Public Property PartNum As Byte
        Get
            Return CByte(First)
        End Get
        Set(ByVal Value As Byte)
            First = Value
        End Set
    End Property

    Public Property PartCount As Byte
        Get
            Return CByte(Second)
        End Get
        Set(ByVal Value As Byte)
            Second = Value
        End Set
    End Property
End Class

Public Class ID3PublisherFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property Publisher As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3TrackNumFrame
    Inherits ID3NumberFrame

    Public Property TrackNum As Short
        Get
            Return CShort(First)
        End Get
        Set(ByVal Value As Short)
            First = Value
        End Set
    End Property

    Public Property TrackCount As Short
        Get
            Return CShort(Second)
        End Get
        Set(ByVal Value As Short)
            Second = Value
        End Set
    End Property
End Class

Public Class ID3RecordingDatesFrame
    Inherits ID3TextFrame

    Public Property RecordingDates As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3InternetRadioStationNameFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property InternetRadioStationName As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3InternetRadioStationOwnerFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property InternetRadioStationOwner As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3SizeBytesFrame
    Inherits ID3NumberFrame

    Public Property SizeBytes As Long
        Get
            Return CLng(First)
        End Get
        Set(ByVal Value As Long)
            First = Value
        End Set
    End Property
End Class

Public Class ID3InternationalStandardRecordingCodeFrame
    Inherits ID3TextFrame

    Public Property InternationalStandardRecordingCode As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3EncoderSettingsFrame
    Inherits ID3TextFrame

    Public Sub New(ByVal TextEncodingType As TextEncodingTypes)
        Me.TextEncodingType = TextEncodingType
    End Sub

    Public Property EncoderSettings As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
End Class

Public Class ID3YearFrame
    Inherits ID3NumberFrame

    Public Property Year As Short
        Get
            Return CShort(First)
        End Get
        Set(ByVal Value As Short)
            First = Value
        End Set
    End Property
End Class

Public Class ID3CommercialInformationWebAddressFrame
    Inherits ID3WebAddressFrame
End Class

Public Class ID3CopyrightInformationWebAddressFrame
    Inherits ID3WebAddressFrame
End Class

Public Class ID3OfficialAudioFileWebAddressFrame
    Inherits ID3WebAddressFrame
End Class

Public Class ID3OfficialArtistWebAddressFrame
    Inherits ID3WebAddressFrame
End Class

Public Class ID3OfficialAudioSourceWebAddressFrame
    Inherits ID3WebAddressFrame
End Class

Public Class ID3OfficialInternetRadioStationWebAddressFrame
    Inherits ID3WebAddressFrame
End Class

Public Class ID3PaymentWebAddressFrame
    Inherits ID3WebAddressFrame
End Class

Public Class ID3PublisherWebAddressFrame
    Inherits ID3WebAddressFrame
End Class
