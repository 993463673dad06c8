Option Strict Off
Option Explicit On 
Imports System.Windows.Forms
Imports System.Drawing.Printing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'The board: Square(i) with i = (row - 1) * 9 + col, the 3x3 boxes set apart
        Dim SquareFont As New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        For i As Integer = 1 To 81
            Square(i) = New System.Windows.Forms.TextBox
            Square(i).Location = New System.Drawing.Point(100 + ((i - 1) Mod 9) * 32 + 6 * (((i - 1) Mod 9) \ 3), 20 + ((i - 1) \ 9) * 32 + 6 * ((i - 1) \ 27))
            Square(i).Size = New System.Drawing.Size(30, 30)
            Square(i).Font = SquareFont
            Square(i).TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            Square(i).ReadOnly = True
            Square(i).BackColor = System.Drawing.Color.White
            AddHandler Square(i).Click, AddressOf Square_Click
            AddHandler Square(i).KeyPress, AddressOf Square_KeyPress
            AddHandler Square(i).TextChanged, AddressOf Square_TextChanged
            Me.Controls.Add(Square(i))
        Next
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    ''' <summary>
    ''' These fields are WithEvents so Handles clauses can bind to them. Assigning a new instance to
    ''' one of them detaches the handlers from the old object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents RichTextBoxSolution As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' A PrintDocument renders nothing unless its PrintPage event is handled. WithEvents lets a
    ''' Handles clause supply that handler.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    ''' <summary>
    ''' MainMenu and MenuItem attach to the form through its Menu property rather than as controls,
    ''' so they cannot be mixed with MenuStrip items.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenItem As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCloseItem As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExitItem As System.Windows.Forms.MenuItem
    Friend WithEvents lblTimer As System.Windows.Forms.Label
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread. Its handler can update lblTimer
    ''' directly, but any long work on that thread delays the ticks.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents mnuTimerEnable As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTimerDisable As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTimer As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintStrategies As System.Windows.Forms.MenuItem
    Friend WithEvents btnPlaceNextDigit As System.Windows.Forms.Button
    Friend WithEvents lblStrategyUsed As System.Windows.Forms.Label
    Friend WithEvents btnNewPuzzle As System.Windows.Forms.Button
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpInstructions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpStrategiesUsed As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents lblEmptySquares As System.Windows.Forms.Label
    Friend WithEvents mnuSaveStrategies As System.Windows.Forms.MenuItem
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveGame As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveAllGames As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents lblFilledSquares As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents mnuSolveUsingBruteForce As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSolveAllGames As System.Windows.Forms.MenuItem
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend Square(81) As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.RichTextBoxSolution = New System.Windows.Forms.RichTextBox
        Me.btnPlaceNextDigit = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnUndo = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblStrategyUsed = New System.Windows.Forms.Label
        Me.lblTimer = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.btnNewPuzzle = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblEmptySquares = New System.Windows.Forms.Label
        Me.lblFilledSquares = New System.Windows.Forms.Label
        Me.btnQuit = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuOpenItem = New System.Windows.Forms.MenuItem
        Me.mnuCloseItem = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuSaveGame = New System.Windows.Forms.MenuItem
        Me.mnuSaveAllGames = New System.Windows.Forms.MenuItem
        Me.mnuSaveStrategies = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuPrintStrategies = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuSolveAllGames = New System.Windows.Forms.MenuItem
        Me.mnuSolveUsingBruteForce = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuExitItem = New System.Windows.Forms.MenuItem
        Me.mnuTimer = New System.Windows.Forms.MenuItem
        Me.mnuTimerEnable = New System.Windows.Forms.MenuItem
        Me.mnuTimerDisable = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelpInstructions = New System.Windows.Forms.MenuItem
        Me.mnuHelpStrategiesUsed = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.mnuHelpAbout = New System.Windows.Forms.MenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12, 20)
        Me.Button2.Size = New System.Drawing.Size(40, 30)
        Me.Button2.Text = "1"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 54)
        Me.Button3.Size = New System.Drawing.Size(40, 30)
        Me.Button3.Text = "2"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(12, 88)
        Me.Button4.Size = New System.Drawing.Size(40, 30)
        Me.Button4.Text = "3"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(12, 122)
        Me.Button5.Size = New System.Drawing.Size(40, 30)
        Me.Button5.Text = "4"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(12, 156)
        Me.Button6.Size = New System.Drawing.Size(40, 30)
        Me.Button6.Text = "5"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(12, 190)
        Me.Button7.Size = New System.Drawing.Size(40, 30)
        Me.Button7.Text = "6"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(12, 224)
        Me.Button8.Size = New System.Drawing.Size(40, 30)
        Me.Button8.Text = "7"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(12, 258)
        Me.Button9.Size = New System.Drawing.Size(40, 30)
        Me.Button9.Text = "8"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(12, 292)
        Me.Button10.Size = New System.Drawing.Size(40, 30)
        Me.Button10.Text = "9"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(12, 326)
        Me.Button13.Size = New System.Drawing.Size(80, 30)
        Me.Button13.Text = "Type Digit"
        '
        'RichTextBoxSolution
        '
        Me.RichTextBoxSolution.Location = New System.Drawing.Point(420, 24)
        Me.RichTextBoxSolution.ReadOnly = True
        Me.RichTextBoxSolution.Size = New System.Drawing.Size(320, 196)
        '
        'btnPlaceNextDigit
        '
        Me.btnPlaceNextDigit.Location = New System.Drawing.Point(420, 228)
        Me.btnPlaceNextDigit.Size = New System.Drawing.Size(155, 28)
        Me.btnPlaceNextDigit.Text = "Place Next Digit"
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(585, 228)
        Me.Button14.Size = New System.Drawing.Size(155, 28)
        Me.Button14.Text = "Solve Puzzle"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(420, 262)
        Me.btnPrint.Size = New System.Drawing.Size(155, 28)
        Me.btnPrint.Text = "Print Strategies"
        '
        'btnUndo
        '
        Me.btnUndo.Location = New System.Drawing.Point(585, 262)
        Me.btnUndo.Size = New System.Drawing.Size(155, 28)
        Me.btnUndo.Text = "Undo"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(420, 300)
        Me.Label3.Size = New System.Drawing.Size(155, 20)
        Me.Label3.Text = "Strategy Used"
        '
        'lblStrategyUsed
        '
        Me.lblStrategyUsed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStrategyUsed.Location = New System.Drawing.Point(420, 320)
        Me.lblStrategyUsed.Size = New System.Drawing.Size(320, 40)
        '
        'lblTimer
        '
        Me.lblTimer.Location = New System.Drawing.Point(680, 4)
        Me.lblTimer.Size = New System.Drawing.Size(60, 16)
        Me.lblTimer.Text = "00:00"
        Me.lblTimer.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 384)
        Me.Label2.Size = New System.Drawing.Size(85, 20)
        Me.Label2.Text = "Puzzle Choice"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(100, 380)
        Me.ComboBox1.Size = New System.Drawing.Size(200, 21)
        '
        'btnNewPuzzle
        '
        Me.btnNewPuzzle.Location = New System.Drawing.Point(310, 378)
        Me.btnNewPuzzle.Size = New System.Drawing.Size(90, 26)
        Me.btnNewPuzzle.Text = "New Puzzle"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(420, 384)
        Me.Label5.Size = New System.Drawing.Size(110, 20)
        Me.Label5.Text = "Empty Squares Left"
        '
        'lblEmptySquares
        '
        Me.lblEmptySquares.BackColor = System.Drawing.Color.Orange
        Me.lblEmptySquares.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEmptySquares.Location = New System.Drawing.Point(530, 380)
        Me.lblEmptySquares.Size = New System.Drawing.Size(40, 22)
        '
        'lblFilledSquares
        '
        Me.lblFilledSquares.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilledSquares.Location = New System.Drawing.Point(580, 380)
        Me.lblFilledSquares.Size = New System.Drawing.Size(40, 22)
        '
        'btnQuit
        '
        Me.btnQuit.Location = New System.Drawing.Point(665, 420)
        Me.btnQuit.Size = New System.Drawing.Size(75, 28)
        Me.btnQuit.Text = "Quit"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.mnuTimer, Me.mnuHelp})
        '
        'MenuItem1
        '
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOpenItem, Me.mnuCloseItem, Me.MenuItem2, Me.mnuSaveGame, Me.mnuSaveAllGames, Me.mnuSaveStrategies, Me.MenuItem3, Me.mnuPrintStrategies, Me.MenuItem4, Me.mnuSolveAllGames, Me.mnuSolveUsingBruteForce, Me.MenuItem5, Me.mnuExitItem})
        Me.MenuItem1.Text = "&File"
        '
        'mnuOpenItem
        '
        Me.mnuOpenItem.Text = "&Open"
        '
        'mnuCloseItem
        '
        Me.mnuCloseItem.Enabled = False
        Me.mnuCloseItem.Text = "&Close"
        '
        'MenuItem2
        '
        Me.MenuItem2.Text = "-"
        '
        'mnuSaveGame
        '
        Me.mnuSaveGame.Text = "Save &Game"
        '
        'mnuSaveAllGames
        '
        Me.mnuSaveAllGames.Enabled = False
        Me.mnuSaveAllGames.Text = "Save &All Games"
        '
        'mnuSaveStrategies
        '
        Me.mnuSaveStrategies.Text = "&Save Strategies"
        '
        'MenuItem3
        '
        Me.MenuItem3.Text = "-"
        '
        'mnuPrintStrategies
        '
        Me.mnuPrintStrategies.Text = "&Print Strategies"
        '
        'MenuItem4
        '
        Me.MenuItem4.Text = "-"
        '
        'mnuSolveAllGames
        '
        Me.mnuSolveAllGames.Text = "Solve All Games"
        '
        'mnuSolveUsingBruteForce
        '
        Me.mnuSolveUsingBruteForce.Text = "Solve Puzzle &Brute Force"
        '
        'MenuItem5
        '
        Me.MenuItem5.Text = "-"
        '
        'mnuExitItem
        '
        Me.mnuExitItem.Text = "E&xit"
        '
        'mnuTimer
        '
        Me.mnuTimer.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTimerEnable, Me.mnuTimerDisable})
        Me.mnuTimer.Text = "&Timer"
        '
        'mnuTimerEnable
        '
        Me.mnuTimerEnable.Text = "&Enable"
        '
        'mnuTimerDisable
        '
        Me.mnuTimerDisable.Text = "&Disable"
        '
        'mnuHelp
        '
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpInstructions, Me.mnuHelpStrategiesUsed, Me.MenuItem8, Me.mnuHelpAbout})
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpInstructions
        '
        Me.mnuHelpInstructions.Text = "&Instructions"
        '
        'mnuHelpStrategiesUsed
        '
        Me.mnuHelpStrategiesUsed.Text = "&Strategies"
        '
        'MenuItem8
        '
        Me.MenuItem8.Text = "-"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Text = "&About..."
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        '
        'Form1
        '
        Me.ClientSize = New System.Drawing.Size(760, 460)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.RichTextBoxSolution)
        Me.Controls.Add(Me.btnPlaceNextDigit)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnUndo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblStrategyUsed)
        Me.Controls.Add(Me.lblTimer)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.btnNewPuzzle)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblEmptySquares)
        Me.Controls.Add(Me.lblFilledSquares)
        Me.Controls.Add(Me.btnQuit)
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.Text = "Sudoku"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
