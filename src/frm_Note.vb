''' <summary>
''' The note saved with a scan. frm_Record fills TextBox with the readings before ShowDialog and
''' reads it back afterwards; OK closes the dialog.
''' </summary>
Public Class frm_Note

End Class
