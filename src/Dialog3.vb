Imports System.IO

''' <summary>
''' Help > About, after the message box: each file Form1 puts in FileNames, with the version of
''' that file beside Nammo.exe.
''' </summary>
Public Class Dialog3

    Public FileNames As New List(Of String)

    ' ShowDialog shows the same default instance every time, so the list is made anew at each
    ' showing, and FileNames is emptied as the dialog closes since Form1 adds the names again.
    Private Sub Dialog3_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        ListBox1.Items.Clear()
        If Me.Visible Then
            For Each _FileName As String In FileNames
                ListBox1.Items.Add(_FileName & "  " & _
                    FileVersionInfo.GetVersionInfo(Path.Combine(Application.StartupPath, _FileName)).FileVersion)
            Next
        Else
            FileNames.Clear()
        End If

    End Sub ' sub

End Class
