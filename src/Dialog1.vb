''' <summary>
''' Tools > Options. Form1 selects the saved encoding in ComboBox1 before ShowDialog and stores the
''' selected item after OK; the buttons close the dialog through their DialogResult.
''' </summary>
Public Class Dialog1

End Class
