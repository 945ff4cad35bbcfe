''' <summary>
''' Holds a row, a column and a value as public fields, with no behavior.
''' </summary>
Public Class cell
    Public row As Integer
    Public col As Integer
    Public val As Integer
End Class
