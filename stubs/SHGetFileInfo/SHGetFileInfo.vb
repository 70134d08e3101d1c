' Stand-in for SHGetFileInfo.dll (namespace BratazoProject), which asks the Windows shell for a
' file type's name. Here the name comes from this machine's shared-mime-info database.
Imports System.IO
Imports System.Globalization
Imports System.Xml.Linq

Public Class SHGetFileInfo

    Private Const MimeFolder As String = "/usr/share/mime"

    ''' <summary>
    ''' The name of the type of files with the extension Extension (".mp3"), in the current UI
    ''' language where the database has one; "" for an extension the database lacks.
    ''' </summary>
    Public Shared Function GetFileType(ByVal Extension As String) As String
        Dim glob As String = "*" & Extension.ToLowerInvariant()
        Dim globs As String = Path.Combine(MimeFolder, "globs2")
        If Not File.Exists(globs) Then Return ""

        ' globs2 lines read "weight:type:glob[:flags]", the heaviest first.
        Dim mimeType As String = (From line In File.ReadLines(globs)
                                  Let fields = line.Split(":"c)
                                  Where Not line.StartsWith("#") AndAlso fields.Length >= 3 AndAlso
                                        fields(2).ToLowerInvariant() = glob
                                  Select fields(1)).FirstOrDefault()
        Dim typeFile As String = If(mimeType Is Nothing, "", Path.Combine(MimeFolder, mimeType & ".xml"))
        If Not File.Exists(typeFile) Then Return ""

        Dim comments = XDocument.Load(typeFile).Root.Elements(XName.Get("comment", "http://www.freedesktop.org/standards/shared-mime-info"))
        Dim culture As CultureInfo = CultureInfo.CurrentUICulture
        For Each language As String In {culture.Name.Replace("-", "_"), culture.TwoLetterISOLanguageName, Nothing}
            For Each comment As XElement In comments
                If CStr(comment.Attribute(XNamespace.Xml + "lang")) = language Then Return comment.Value
            Next
        Next
        Return ""
    End Function

End Class
