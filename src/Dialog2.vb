''' <summary>
''' View > Columns. Form1 lists the grid's columns in CheckedListBox1 before ShowDialog, applies the
''' checks after OK and clears the list; the buttons close the dialog through their DialogResult.
''' </summary>
Public Class Dialog2

End Class
