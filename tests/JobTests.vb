' All tests share the modules' state, so they stay in this one class and run one after another.
Public Class JobTests
    ''' <summary>
    ''' Each test gets a fresh form from Start, which disposes the previous one so that only one
    ''' form is shown.
    ''' </summary>
    Private Shared main As Form1

    Private Shared Sub Start()
        If main IsNot Nothing Then main.Dispose()
        main = New Form1()
        main.Show()
        ' Pumps messages for up to ten seconds until the new form is active, so that Load has run
        ' before any assertion.
        Dim until = Now.AddSeconds(10)
        While Form.ActiveForm IsNot main AndAlso Now < until
            Application.DoEvents()
        End While
    End Sub

    Private Shared Sub Click(ByVal c As Control)
        ' OnClick is protected on Control, so reflection calls it to raise Click as a user click
        ' would.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    <Fact> Public Sub StartShowsThePuzzleAndHidesThePicker()
        Start()
        Assert.Same(main, Form.ActiveForm)
        ' The form holds 92 controls: 11 tiles plus 81 cells.
        Assert.Equal(92, main.Controls.Count)
        Assert.True(grid(0, 0).original)
        Assert.Equal(5, grid(0, 0).val)
        Assert.Same(minis(5).Minipic.Image, grid(0, 0).pic.Image)
        ' The cells indices start at 1, so cells(1, 1) mirrors grid(0, 0).
        Assert.Equal("5", cells(1, 1))
        Assert.False(grid(0, 2).original)
        Assert.Equal(0, grid(0, 2).val)
        ' After Load, only tile 10 is visible.
        For i = 0 To 9
            Assert.False(minis(i).Minipic.Visible)
        Next
        Assert.True(minis(10).Minipic.Visible)
        Assert.Equal(9, c_cells(9, 8).row)
        Assert.Equal(8, c_cells(9, 8).col)
        Assert.Equal(0, c_cells(9, 8).val)
        Assert.Null(c_cells(0, 5))
        Assert.Null(c_cells(5, 0))
    End Sub

    <Fact> Public Sub ClickingAnOpenCellOpensThePickerRoundIt()
        Start()
        ' grid(0, 0) holds a given digit, so clicking it must not open the picker.
        Click(grid(0, 0).pic)
        Assert.False(minis(1).Minipic.Visible)
        Dim pic = grid(8, 0).pic
        Click(pic)
        ' XCLICKED holds the column and YCLICKED the row of grid(8, 0).
        Assert.Equal(0, XCLICKED)
        Assert.Equal(8, YCLICKED)
        ' Tile 3 sits half a gap right of the anchor, which should be the cell's center; one pixel
        ' is allowed for rounding.
        Assert.True(Math.Abs(minis(3).Minipic.Left - gapee / 2 - (pic.Left + pic.Width / 2)) <= 1)
        Assert.Equal(pic.Top + pic.Height / 2, minis(6).Minipic.Top + minis(6).Minipic.Height / 2)
        For i = 0 To 9
            Assert.True(minis(i).Minipic.Visible)
            ' Even at the bottom-left cell, every tile must stay inside the window and off the
            ' cell.
            Assert.True(main.ClientRectangle.Contains(minis(i).Minipic.Bounds))
            Assert.False(minis(i).Minipic.Bounds.IntersectsWith(pic.Bounds))
        Next
    End Sub

    <Fact> Public Sub TilesWriteClearOrLeaveTheCell()
        Start()
        Click(grid(0, 2).pic)
        Click(minis(7).Minipic)
        Assert.Equal(7, grid(0, 2).val)
        Assert.Same(minis(7).Minipic.Image, grid(0, 2).pic.Image)
        Assert.Equal("7", cells(1, 3))
        Assert.False(minis(7).Minipic.Visible)
        Click(grid(0, 2).pic)
        ' Tile 10 closes the picker and leaves the value as it was.
        Click(minis(10).Minipic)
        Assert.Equal(7, grid(0, 2).val)
        Assert.Equal("7", cells(1, 3))
        Assert.False(minis(1).Minipic.Visible)
        Click(grid(0, 2).pic)
        ' Tile 0 clears the cell: its value, its image and its string all go blank.
        Click(minis(0).Minipic)
        Assert.Equal(0, grid(0, 2).val)
        Assert.Same(minis(0).Minipic.Image, grid(0, 2).pic.Image)
        Assert.Equal("", cells(1, 3))
    End Sub

    <Fact> Public Sub PickingFourNagsUnregisteredUsers()
        Start()
        ' The timer closes any form other than main and records that one opened, so a modal window
        ' cannot stall the test.
        Dim nagged = False, t As New Timer()
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                                   If f IsNot main Then nagged = True : f.Close()
                               Next
                           End Sub
        t.Start()
        Click(grid(0, 2).pic)
        Click(minis(5).Minipic)
        ' Picking 5 opens no other form; picking 4 must open one.
        Assert.False(nagged)
        Click(grid(0, 2).pic)
        Click(minis(4).Minipic)
        t.Dispose()
        Assert.True(nagged)
    End Sub
End Class
