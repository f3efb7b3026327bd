''' <summary>
''' The help window that Form1's help button opens: it only says how the program is used.
''' </summary>
Public Class XtraForm2

End Class
