''' <summary>
''' Holds the shared state that the square and miniSquare click handlers read and write, such as the
''' board arrays, the picker squares and the last clicked position.
''' </summary>
Module globalz1
    ''' <summary>
    ''' Sized 0 to 9, but initializeGrid only fills rows and columns 1 to 9.
    ''' </summary>
    Public c_cells(9, 9) As cell
    Public grid(9, 9) As square   'holds each square location on screen
    ''' <summary>
    ''' Indexed one higher than grid, so square (y, x) maps to cells(y + 1, x + 1).
    ''' </summary>
    Public cells(50, 50) As String
    Public solution(9, 9) As Integer
    Public possible(9, 9) As String
    Public busy As Boolean
    Public DISPLAYMINIS As Boolean = False
    Public minis(10) As miniSquare
    Public putIN As Boolean

    Public sizee = 42
    Public gapee = 3
    Public freeTIME As Int64 = 1
    Public registered As Boolean = False
    Public characterSet As Integer = 1
    Public flashing As Boolean = False
    Public currentpage As Integer = 0
    Public characterOffset As Integer = 0
    Public generating As Boolean = True
    Public elapsedTime As Int64
    Public toughness(60) As String
    Public thought(11) As String
    Public difficultyLevel As Integer
    Public photos As ImageList
    Public slapper As Integer
    Public slapx As Integer
    Public slapy As Integer
    Public slapval As Integer
    Public numsolns As Int64
    Public XCLICKED As Integer
    Public YCLICKED As Integer
    Public shitHappened As Boolean
End Module
