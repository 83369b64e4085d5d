''' <summary>
''' The setup form for model code 3. Its settings line has the layout Form15 reads and writes.
''' </summary>
Public Class Form11
    Inherits Form15
End Class
