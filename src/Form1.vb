Public Class Form1
    Inherits Form

    ' The starting puzzle, row by row; 0 is an open cell.
    Private puzzle As String = "530070000600195000098000060800060003400803001700020006060000280000419005000080079"

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer, row As Integer, col As Integer, g As Graphics, sf As New StringFormat()
        Dim p = sizee + gapee, m = 2 * sizee
        initializeGrid()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center

        ' Tiles go in before the cells, so they lie in front of them; tile 0 is blank.
        For i = 0 To 10
            minis(i) = New miniSquare()
            minis(i).val = i
            minis(i).Minipic = New PictureBox()
            minis(i).Minipic.Size = New Size(sizee, sizee)
            minis(i).Minipic.BackColor = Color.LightSteelBlue
            minis(i).Minipic.Visible = (i = 10)
            minis(i).Minipic.Image = New Bitmap(CInt(sizee), CInt(sizee))
            g = Graphics.FromImage(minis(i).Minipic.Image)
            If i >= 1 And i <= 9 Then g.DrawString(CStr(i), New Font(Font.FontFamily, sizee / 3), Brushes.Black, New RectangleF(0, 0, sizee, sizee), sf)
            g.Dispose()
            Controls.Add(minis(i).Minipic)
        Next

        ' The picker round an anchor at (0, 0): 1 2 3 4 above the cell, 5 and 6 beside it, 7 8 9 0 below.
        For i = 1 To 4
            minis(i).Minipic.Location = New Point((i - 3) * p + gapee \ 2, -sizee / 2 - p)
            minis((i + 6) Mod 10).Minipic.Location = New Point((i - 3) * p + gapee \ 2, sizee / 2 + gapee)
        Next
        minis(5).Minipic.Location = New Point(-sizee / 2 - p, -sizee / 2)
        minis(6).Minipic.Location = New Point(sizee / 2 + gapee, -sizee / 2)

        ' A wider gap between the 3 x 3 boxes; the margin m keeps the picker inside the window.
        For row = 0 To 8
            For col = 0 To 8
                grid(row, col) = New square()
                grid(row, col).x = col
                grid(row, col).y = row
                grid(row, col).pic = New PictureBox()
                grid(row, col).pic.Bounds = New Rectangle(m + col * p + (col \ 3) * 2 * gapee, m + row * p + (row \ 3) * 2 * gapee, sizee, sizee)
                grid(row, col).pic.BackColor = Color.White
                i = Val(Mid(puzzle, row * 9 + col + 1, 1))
                If i > 0 Then
                    grid(row, col).original = True
                    grid(row, col).val = i
                    grid(row, col).pic.Image = minis(i).Minipic.Image
                    grid(row, col).pic.BackColor = Color.Gainsboro
                    cells(row + 1, col + 1) = Trim(Str(i))
                End If
                Controls.Add(grid(row, col).pic)
            Next
        Next

        ' Tile 10, the control block, stays beside the grid.
        minis(10).Minipic.Location = New Point(grid(8, 8).pic.Right + m, m)
        ClientSize = New Size(minis(10).Minipic.Right + sizee, grid(8, 8).pic.Bottom + m)
        Text = "SuDoKu"
    End Sub
End Class
