''' <summary>
''' The setup form for model code 2. Its settings line has the layout Form15 reads and writes.
''' </summary>
Public Class Form10
    Inherits Form15
End Class
