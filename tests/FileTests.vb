Imports System.IO

Public Class FileTests
    ''' <summary>
    ''' The solution of Easy 1, typed square by square in the timer test to fill the board.
    ''' </summary>
    Const Easy1Solved As String = "683295417421867359795341862572134986846579123319682574138426795964758231257913648"
    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so every test writes into its own
    ''' new temporary folder.
    ''' </summary>
    ReadOnly Dir As String = NewFolder()

    Function Puzzles(f As sudoku.Form1) As String()
        ' The list entries in their order, for comparing whole lists.
        Return f.ComboBox1.Items.Cast(Of String).ToArray()
    End Function

    <Fact>
    Public Sub OpenShowsTheValidPuzzlesOfATxtFileAndCloseRevertsToTheBuiltInOnes()
        ' Each puzzle is a title line, nine rows of nine characters and a blank separator, after
        ' one header line. "Broken" has an eight-character second row, so it alone is rejected,
        ' leaving First and Third.
        File.WriteAllLines(Path.Combine(Dir, "mine.txt"), {"My puzzles", "First", "    9541 ", "  18   5 ", " 95    62", " 7   49  ", "    7    ", "3  6 2   ", "1 84  7 5", " 6  5  31", "    1    ", "",
            "Broken", "  68   2 ", " 5   478", "  2    1 ", "3  5    9", "82       ", " 6  3   8", "   4 369 ", "5        ", " 19  5   ", "",
            "Third", "  68   2 ", " 5   478 ", "  2    1 ", "3  5    9", "82       ", " 6  3   8", "   4 369 ", "5        ", " 19  5   "})
        Dim f = Start()
        Captions.Clear()
        Answer(DialogResult.Cancel)
        f.mnuOpenItem.PerformClick()
        ' A cancelled Open keeps the six built-in puzzles.
        Assert.Equal(6, f.ComboBox1.Items.Count)
        ' The path is typed into the file dialog, and the OK then dismisses the "Invalid Puzzle"
        ' message.
        Answer(Path.Combine(Dir, "mine.txt"), DialogResult.OK)
        f.mnuOpenItem.PerformClick()
        Assert.Equal("Invalid Puzzle", Captions.Last())
        Assert.Equal({"First", "Third"}, Puzzles(f))
        Assert.Equal("Puzzle #1 entitled First" & vbLf & "Start", f.RichTextBoxSolution.Text)
        ' Open stays disabled while a file's puzzles are showing, until Close.
        Assert.False(f.mnuOpenItem.Enabled)
        f.btnNewPuzzle.PerformClick()
        ' Third has the same rows as the built-in Medium 1, so New Puzzle moved from First to
        ' Third.
        Assert.Equal("  68   2  5   478   2    1 3  5    982        6  3   8   4 369 5         19  5   ", Board(f))
        f.mnuCloseItem.PerformClick()
        Assert.Equal(6, f.ComboBox1.Items.Count)
        Assert.Equal("Easy 1", f.ComboBox1.Text)
        Assert.True(f.mnuOpenItem.Enabled)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AFileWithoutAValidPuzzleKeepsThePuzzles()
        ' Neither puzzle is usable: "Broken" has an 'x' in its row and "Cut short" has a single
        ' row.
        File.WriteAllLines(Path.Combine(Dir, "bad.txt"), {"Header", "Broken", "12345678x", "", "Cut short", "123456789"})
        Dim f = Start()
        Answer(Path.Combine(Dir, "bad.txt"), DialogResult.OK, DialogResult.OK)
        f.mnuOpenItem.PerformClick()
        Assert.Equal(6, f.ComboBox1.Items.Count)
        f.btnNewPuzzle.PerformClick()
        ' The list is still the built-in one, because New Puzzle moves from Easy 1 to Easy 2.
        Assert.StartsWith("Puzzle #2 entitled Easy 2", f.RichTextBoxSolution.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SaveGameWritesABoardThatOpensAgain()
        Dim f = Start()
        ' A hand-placed digit makes the saved board differ from Easy 1, so the reopened board
        ' shows the save kept it.
        f.Button4.PerformClick()
        Raise(f.Square(1), "OnClick", EventArgs.Empty)
        Dim played As String = Board(f)
        For Each name In {"game.txt", "game.sdo"}
            Answer(Path.Combine(Dir, name))
            f.mnuSaveGame.PerformClick()
            ' Close comes first because Open is disabled while an opened file's puzzles are
            ' showing, as after the first round.
            f.mnuCloseItem.PerformClick()
            OpenFile(f, Path.Combine(Dir, name))
            Assert.Equal(played, Board(f))
        Next
        ' A .sdo file is one line of 81 characters with 0 for an empty square. For example, the
        ' first row "1   9541 " is written as "100095410".
        Assert.Equal(played.Replace(" ", "0") & vbCrLf, File.ReadAllText(Path.Combine(Dir, "game.sdo")))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SaveAllGamesWritesEveryPuzzle()
        Dim f = Start()
        f.mnuSaveAllGames.Enabled = True
        Answer(Path.Combine(Dir, "all.txt"))
        f.mnuSaveAllGames.PerformClick()
        ' A .sdo save writes one file per puzzle, numbered after the given name, so the sixth is
        ' all_6.sdo.
        Answer(Path.Combine(Dir, "all.sdo"))
        f.mnuSaveAllGames.PerformClick()
        Dim builtIn = Puzzles(f)
        ' Selects the last puzzle, Hard 2, to compare it with the board read back from all_6.sdo.
        f.ComboBox1.SelectedIndex = 5
        Dim last As String = Board(f)
        OpenFile(f, Path.Combine(Dir, "all.txt"))
        ' The .txt file keeps every title in order.
        Assert.Equal(builtIn, Puzzles(f))
        f.mnuCloseItem.PerformClick()
        OpenFile(f, Path.Combine(Dir, "all_6.sdo"))
        Assert.Equal(last, Board(f))
        Answer(Path.Combine(Dir, "fromsdo.txt"))
        f.mnuSaveAllGames.PerformClick()
        ' The .txt written from an opened .sdo starts with a header and a title line. Skip(2)
        ' drops them, leaving the nine rows, which join to the 81-square board.
        Assert.Equal(last, String.Concat(File.ReadAllLines(Path.Combine(Dir, "fromsdo.txt")).Skip(2).Take(9)))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SaveStrategiesWritesTheLog()
        Dim f = Start()
        f.Button4.PerformClick()
        Raise(f.Square(1), "OnClick", EventArgs.Empty)
        Answer(Path.Combine(Dir, "log.str"))
        f.mnuSaveStrategies.PerformClick()
        ' The .str file holds the log text followed by one CR LF.
        Assert.Equal(f.RichTextBoxSolution.Text & vbCrLf, File.ReadAllText(Path.Combine(Dir, "log.str")))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TimerTicksRestartsWithAPuzzleAndStopsWhenSolved()
        Dim f = Start()
        f.mnuTimerEnable.PerformClick()
        Assert.True(f.lblTimer.Visible)
        Dim t = Now.AddSeconds(1.3)
        Do While Now < t
            ' Pumps messages for 1.3 s so the timer's ticks are handled and the label can reach
            ' one second.
            Application.DoEvents()
        Loop
        Assert.Equal("00:01", f.lblTimer.Text)
        f.btnNewPuzzle.PerformClick()
        ' A new puzzle resets the clock.
        Assert.Equal("00:00", f.lblTimer.Text)
        f.ComboBox1.SelectedIndex = 0
        f.Button13.PerformClick()
        For i = 1 To 81
            ' Square is indexed from 1 and the string from 0. Typing the full solution also hits
            ' the given squares, which ignore keys, and the board ends up full.
            Raise(f.Square(i), "OnKeyPress", New KeyPressEventArgs(Easy1Solved(i - 1)))
        Next
        ' Filling the board stops the timer.
        Assert.False(f.Timer1.Enabled)
        f.mnuTimerEnable.PerformClick()
        f.mnuTimerDisable.PerformClick()
        ' Disable both stops the timer and hides its label.
        Assert.False(f.Timer1.Enabled Or f.lblTimer.Visible)
        f.Dispose()
    End Sub
End Class
