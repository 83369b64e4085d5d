''' <summary>
''' The setup form for model code 5. Its settings line has the layout Form15 reads and writes.
''' </summary>
Public Class Form13
    Inherits Form15
End Class
