''' <summary>
''' Drives the main form through its puzzle list, digit buttons, squares, undo and the quit, exit
''' and help commands, then checks the board string, log text and square counts after each step.
''' Each test builds a fresh form with Start and ends by disposing it or closing it. Board reads the
''' 81 squares as one string, with a space for an empty square. Modal dialogs are answered by
''' queueing results with Answer before the click that opens them, and Captions keeps the title of
''' each dialog answered.
''' </summary>
Public Class BoardTests
    <Fact>
    Public Sub StartShowsTheFirstBuiltInPuzzle()
        Dim f = Start()
        ' Six built-in puzzles, the first of them selected.
        Assert.Equal(6, f.ComboBox1.Items.Count)
        Assert.Equal("Easy 1", f.ComboBox1.Text)
        Assert.Equal(Easy1, Board(f))
        ' The empty and filled counts always add up to 81: Easy 1 has 28 given digits, so 53
        ' squares are empty.
        Assert.Equal("53", f.lblEmptySquares.Text)
        Assert.Equal("28", f.lblFilledSquares.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ChoosingAPuzzleLoadsItAndResetsLogAndCounts()
        Dim f = Start()
        ' A hand-placed digit goes in before the switch, so the assertions below show the switch
        ' drops it from the log and the counts.
        f.Button4.PerformClick()
        Raise(f.Square(1), "OnClick", EventArgs.Empty)
        f.ComboBox1.Text = "Medium 1"
        ' PuzzleNum is private and is read through reflection; "Medium 1" is the third entry of
        ' the list.
        Assert.Equal(3, Field(f, "PuzzleNum"))
        Assert.Equal("Puzzle #3 entitled Medium 1" & vbLf & "Start", f.RichTextBoxSolution.Text)
        Assert.Equal("  68   2  5   478   2    1 3  5    982        6  3   8   4 369 5         19  5   ", Board(f))
        Assert.Equal("56", f.lblEmptySquares.Text)
        ' Square 1 is empty and square 3 holds a given 6 in Medium 1, so an empty square and a
        ' given digit are drawn in different colours.
        Assert.NotEqual(f.Square(1).ForeColor, f.Square(3).ForeColor)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub NewPuzzleTakesTheNextAndWrapsToTheFirst()
        Dim f = Start()
        f.btnNewPuzzle.PerformClick()
        Assert.Equal("Easy 2", f.ComboBox1.Text)
        ' Index 5 is the last of the six puzzles, so New Puzzle wraps to index 0.
        f.ComboBox1.SelectedIndex = 5
        f.btnNewPuzzle.PerformClick()
        Assert.Equal("Easy 1", f.ComboBox1.Text)
        f.ComboBox1.SelectedIndex = 5
        ' With the built-in list showing, Close also returns to the first puzzle and keeps all six
        ' entries.
        f.mnuCloseItem.PerformClick()
        Assert.Equal("Easy 1", f.ComboBox1.Text)
        Assert.Equal(6, f.ComboBox1.Items.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ClickingASquarePlacesTheSelectedDigitOnlyInAnEmptySquare()
        Dim f = Start()
        Raise(f.Square(1), "OnClick", EventArgs.Empty)
        ' No digit button has been chosen yet, so the click leaves the square blank.
        Assert.Equal(" ", f.Square(1).Text)
        f.Button4.PerformClick()
        f.Button2.PerformClick()
        ' Only the digit button chosen last is highlighted.
        Assert.Equal(Color.Yellow, f.Button2.BackColor)
        Assert.NotEqual(Color.Yellow, f.Button4.BackColor)
        Raise(f.Square(1), "OnClick", EventArgs.Empty)
        Raise(f.Square(5), "OnClick", EventArgs.Empty)
        f.Button4.PerformClick()
        Raise(f.Square(1), "OnClick", EventArgs.Empty)
        Assert.Equal("1", f.Square(1).Text)
        ' Square 5 holds a given 9 and is never overwritten.
        Assert.Equal("9", f.Square(5).Text)
        ' The log has one Manual entry and the counts move by one, from 53 to 52 and from 28 to
        ' 29. So neither the Button2 click on square 1 nor the click on square 5 placed a digit.
        Assert.EndsWith("Start" & vbLf & "Manual: 1 at (1,1)", f.RichTextBoxSolution.Text)
        Assert.Equal("52", f.lblEmptySquares.Text)
        Assert.Equal("29", f.lblFilledSquares.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TypeDigitPlacesTheTypedDigit()
        Dim f = Start()
        f.Button13.PerformClick()
        Raise(f.Square(1), "OnClick", EventArgs.Empty)
        ' Only the "7" on the empty square 1 takes effect. The letter is ignored, the "3" meets
        ' the given 9 of square 5, and the "8" reaches square 1 once it is filled.
        Raise(f.Square(1), "OnKeyPress", New KeyPressEventArgs("a"c))
        Raise(f.Square(5), "OnKeyPress", New KeyPressEventArgs("3"c))
        Raise(f.Square(1), "OnKeyPress", New KeyPressEventArgs("7"c))
        Raise(f.Square(1), "OnKeyPress", New KeyPressEventArgs("8"c))
        Assert.Equal("7", f.Square(1).Text)
        Assert.Equal("9", f.Square(5).Text)
        Assert.EndsWith("Start" & vbLf & "Manual: 7 at (1,1)", f.RichTextBoxSolution.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub UndoRemovesDigitsBackToTheStart()
        Dim f = Start()
        f.Button4.PerformClick()
        Raise(f.Square(1), "OnClick", EventArgs.Empty)
        ' Easy 1 ends with an empty square, so squares 1 and 81 both take the digit; two undos are
        ' needed to reach the start again.
        Raise(f.Square(81), "OnClick", EventArgs.Empty)
        f.btnUndo.PerformClick()
        f.btnUndo.PerformClick()
        Assert.Equal(Easy1, Board(f))
        Assert.Equal("Puzzle #1 entitled Easy 1" & vbLf & "Start", f.RichTextBoxSolution.Text)
        Assert.Equal("53", f.lblEmptySquares.Text)
        Captions.Clear()
        ' Undo at the start opens one dialog, answered OK, instead of changing the board.
        Answer(DialogResult.OK)
        f.btnUndo.PerformClick()
        Assert.Single(Captions)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub QuitExitAndHelpDialogs()
        Dim f = Start()
        Captions.Clear()
        Answer(DialogResult.OK, DialogResult.OK)
        f.mnuHelpInstructions.PerformClick()
        f.mnuHelpAbout.PerformClick()
        ' Captions are recorded in the order the dialogs open.
        Assert.Equal({"HelpInstructions", "About Sudoku by J.S."}, Captions)
        f.btnQuit.PerformClick()
        Assert.True(f.IsDisposed)
        ' Quit disposed the first form, so Exit is checked on a new one.
        f = Start()
        f.mnuExitItem.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub
End Class
