''' <summary>
''' A picker square that, when clicked, writes its value to the board square last clicked at
''' (YCLICKED, XCLICKED) and then hides all the pickers. Value 0 clears that square, and value 10
''' changes nothing.
''' </summary>
Public Class miniSquare
    Public WithEvents Minipic As PictureBox
    Public val As Integer
    Public x As Int64
    Public y As Int64
    Public parentX As Integer
    Public parentY As Integer

    Private Sub Minipic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Minipic.Click

        If val = 0 Then
            grid(YCLICKED, XCLICKED).val = 0
            grid(YCLICKED, XCLICKED).pic.Image = Minipic.Image
            cells(YCLICKED + 1, XCLICKED + 1) = ""

        ElseIf val <> 10 Then  'val of ten is dummy for control block
            grid(YCLICKED, XCLICKED).val = val
            grid(YCLICKED, XCLICKED).pic.Image = Minipic.Image
            ' Trim drops the leading space that Str puts before a positive number, so val 7 stored
            ' at grid(2, 5) becomes "7" in cells(3, 6).
            cells(YCLICKED + 1, XCLICKED + 1) = Trim(Str(val))
        End If

        Dim x As Integer
        DISPLAYMINIS = False

        For x = 0 To 9
            minis(x).Minipic.Visible = False
        Next
        Form.ActiveForm.Refresh()

        If (val = 4 AndAlso Not registered) OrElse freeTIME = 0 Then
            MsgBox("Please Register, its only $5 (£3) and removes this nag screen!" & vbCrLf & "See REGISTRATION MENU option for details." & vbCrLf & vbCrLf & "Click OK to return to your game")
        End If
        shitHappened = True
    End Sub
End Class
