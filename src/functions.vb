''' <summary>
''' Fills c_cells rows and columns 1 to 9 with new cells holding their own position and value zero.
''' </summary>
Module functions

    Public Sub initializeGrid()
        For row = 1 To 9
            For col = 1 To 9

                c_cells(row, col) = New cell()
                c_cells(row, col).row = row
                c_cells(row, col).col = col
                c_cells(row, col).val = 0
            Next
        Next
    End Sub


End Module
