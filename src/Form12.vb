''' <summary>
''' The setup form for model code 4. Its settings line has the layout Form15 reads and writes.
''' </summary>
Public Class Form12
    Inherits Form15
End Class
