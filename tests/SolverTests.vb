Imports System.IO

Public Class SolverTests
    Const Hard1Solved As String = "294753816358261947716489523185632794643897152972514368537126489829345671461978235"
    Const Hard2Solved As String = "675912843832547619941386527158463972729851436364279158216795384497138265583624791"
    ReadOnly Dir As String = NewFolder()

    ''' <summary>Opens a one-line .sdo file with the given board, 0 for an empty square.</summary>
    Function OpenBoard(board As String) As sudoku.Form1
        ' Every call returns a new form with the board loaded from the same file name in this
        ' test's folder.
        Dim f = Start()
        File.WriteAllText(Path.Combine(Dir, "board.sdo"), board)
        OpenFile(f, Path.Combine(Dir, "board.sdo"))
        Return f
    End Function

    <Fact>
    Public Sub PlaceNextDigitPlacesOneDigitByAStrategyAndUndoRemovesIt()
        Dim f = Start()
        f.btnPlaceNextDigit.PerformClick()
        Assert.Equal("Puzzle #1 entitled Easy 1" & vbLf & "Start" & vbLf & "Single Candidate: 3 at (2,7)", f.RichTextBoxSolution.Text)
        Assert.Equal("Single Candidate", f.lblStrategyUsed.Text)
        Assert.Equal("52", f.lblEmptySquares.Text)
        f.btnUndo.PerformClick()
        Assert.Equal(Easy1, Board(f))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub EachStrategyFindsTheDigitOnABoardMadeForIt()
        ' Row 1 holds 1 to 8, so square (1,9) fits only 9. The board is 8 digits plus 73 zeros, 81
        ' in all.
        Dim f = OpenBoard("12345678" & New String("0"c, 73))
        f.btnPlaceNextDigit.PerformClick()
        Assert.EndsWith("Single Candidate: 9 at (1,9)", f.RichTextBoxSolution.Text)
        f.Dispose()
        'Four 1s leave it one square in row 1, and every empty square more than one digit
        Dim board = New String("0"c, 81).ToCharArray()
        ' A 0-based index i is square (i \ 9 + 1, i Mod 9 + 1): 13 is (2,5), 25 is (3,8), 37 is
        ' (5,2) and 65 is (8,3). They rule out boxes 2 and 3 and columns 2 and 3 for row 1,
        ' leaving only (1,1).
        For Each i In {13, 25, 37, 65}
            board(i) = "1"c
        Next
        ' The Char array is converted to a String for OpenBoard.
        f = OpenBoard(board)
        f.btnPlaceNextDigit.PerformClick()
        Assert.EndsWith("Single Position in Row 1: 1 at (1,1)", f.RichTextBoxSolution.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SolvePuzzleAsksForTheBruteForceWhenTheStrategiesStop()
        Dim f = Start()
        f.ComboBox1.Text = "Hard 1"
        f.mnuTimerEnable.PerformClick()
        Captions.Clear()
        ' Each time the strategies stop on Hard 1, one dialog asks about the Brute Force Method.
        ' The first two are refused and leave 35 empty squares; the third is accepted and the
        ' puzzle is finished.
        Answer(DialogResult.No, DialogResult.No, DialogResult.Yes)
        f.Button14.PerformClick()
        Assert.Equal("35", f.lblEmptySquares.Text)
        f.btnPlaceNextDigit.PerformClick()
        Assert.Equal("35", f.lblEmptySquares.Text)
        f.Button14.PerformClick()
        Assert.Equal({"Brute Force", "Brute Force", "Brute Force"}, Captions)
        Assert.Equal(Hard1Solved, Board(f))
        ' Every digit comes from a strategy or Brute Force, so the log has no Manual line.
        Assert.DoesNotContain("Manual", f.RichTextBoxSolution.Text)
        Assert.False(f.Timer1.Enabled)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub BruteForceSolvesFromTheBoardAndWarnsOfLongWork()
        Dim f = Start()
        f.ComboBox1.Text = "Hard 2"
        f.mnuSolveUsingBruteForce.PerformClick()
        Assert.Equal(Hard2Solved, Board(f))
        ' Hard 2 has 25 given digits, so Brute Force logs 56 placements. In Like, # stands for one
        ' digit.
        Assert.Equal(81 - 25, f.RichTextBoxSolution.Lines.Count(Function(l) l Like "Brute Force: # at (#,#)"))
        f.Dispose()
        f = OpenBoard(New String("0"c, 81))
        Captions.Clear()
        Answer(DialogResult.No)
        ' On an empty board the estimate warns of long work; refusing leaves all 81 squares empty.
        f.mnuSolveUsingBruteForce.PerformClick()
        Assert.Equal({"Brute Force"}, Captions)
        Assert.Equal("81", f.lblEmptySquares.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ABoardWithoutSolutionIsReportedAndKept()
        Dim f = Start()
        For Each digit In {f.Button10, f.Button3}
            digit.PerformClick()
            ' A hand-placed digit in square 1 of Easy 1 leaves no solution. Brute Force reports
            ' this in a single dialog and keeps the board, and Undo removes the digit before the
            ' next button's turn.
            Raise(f.Square(1), "OnClick", EventArgs.Empty)
            Dim played = Board(f)
            Captions.Clear()
            Answer(DialogResult.OK)
            f.mnuSolveUsingBruteForce.PerformClick()
            Assert.Equal({"Brute Force"}, Captions)
            Assert.Equal(played, Board(f))
            f.btnUndo.PerformClick()
        Next
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SolveAllGamesSolvesEveryPuzzleAndTimesIt()
        Dim f = Start()
        Answer(DialogResult.Yes, DialogResult.OK)
        f.mnuSolveAllGames.PerformClick()
        Assert.Equal(Hard2Solved, Board(f))
        ' In Like, # matches any one digit, so "[#]" stands for the literal '#' of "Puzzle #n".
        Dim summary = f.RichTextBoxSolution.Lines.Where(Function(l) l Like "#.### sec Puzzle [#]# entitled *").ToArray()
        Assert.Equal(6, summary.Length)
        Assert.EndsWith("Puzzle #6 entitled Hard 2", summary.Last())
        ' One "Start" per puzzle shows each was solved from its own start, the last being Hard 2.
        Assert.Equal(6, f.RichTextBoxSolution.Lines.Count(Function(l) l = "Start"))
        Answer(DialogResult.OK)
        ' After Solve All Games, Undo opens one dialog and the solved board stays.
        f.btnUndo.PerformClick()
        Assert.Equal(Hard2Solved, Board(f))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub HelpStrategiesOpensAndOKClosesIt()
        Dim f = Start()
        Captions.Clear()
        Answer(DialogResult.OK)
        f.mnuHelpStrategiesUsed.PerformClick()
        ' The caption this dialog sets in its Load handler.
        Assert.Equal({"HelpStrategies"}, Captions)
        f.Dispose()
    End Sub
End Class
