Option Strict Off
Option Explicit On 
Imports System.Windows.Forms
Imports System.Drawing.Printing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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

#End Region

End Class
