' A Sudoku form that loads puzzles from a built-in list or from .txt and .sdo files and shows the
' chosen one on 81 squares. The player fills empty squares with digit buttons or keys, and the
' computer places digits by two strategies, with a backtracking search as fallback. PuzzleRow
' holds the puzzles as text, with the title in column 0 and the rows in columns 1 to 9, while Cell
' holds the digits on the board. Every change to a square's text rewrites its Cell entry, and the
' solvers read Cell. The log in RichTextBoxSolution is both display and move history, each move
' one line ending "at (row,col)", which Undo, saving and printing read. ComputerPlacingDigit and
' SolveAllGames are flags set around solver calls, keeping computer digits out of the manual log
' and skipping prompts.
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The board as digits, indexed 1 to 9 by row and column with 0 for an empty square; kept in
    ''' step with the squares' text by Square_TextChanged.
    ''' </summary>
    Dim Cell(,) As Integer
    ''' <summary>
    ''' Number of the puzzle on show, equal to the combo box index plus 1; while a file is read it
    ''' counts the puzzles accepted so far.
    ''' </summary>
    Dim PuzzleNum As Integer
    ''' <summary>
    ''' One more than the count of puzzles, since row 0 of PuzzleRow holds the file description
    ''' rather than a puzzle; loops over puzzles run 1 to NumberOfPuzzles - 1.
    ''' </summary>
    Dim NumberOfPuzzles As Integer
    ''' <summary>
    ''' Row n holds puzzle n: column 0 its title, columns 1 to 9 its rows as nine-character strings
    ''' with a space, or "0" from .sdo files, for an empty square.
    ''' </summary>
    Dim PuzzleRow(,) As String
    ''' <summary>
    ''' When True, InitializeComboButton keeps the puzzles read from a file instead of loading the
    ''' built-in list.
    ''' </summary>
    Dim PuzzleSelecedFromFile As Boolean
    ''' <summary>
    ''' Set around the solver calls so Square_TextChanged does not log the computer's digits as
    ''' manual moves.
    ''' </summary>
    Dim ComputerPlacingDigit As Boolean
    ''' <summary>
    ''' Set during Solve All Games to skip the Brute Force prompts and to record each puzzle's solve
    ''' time.
    ''' </summary>
    Dim SolveAllGames As Boolean
    ''' <summary>
    ''' Solve times as text, indexed by puzzle number; cleared at the start of each Solve All run.
    ''' </summary>
    Dim TimeToSolvePuzzle() As String
    ''' <summary>
    ''' The highlighted digit button; with Button13 selected, digits are typed on the keyboard
    ''' instead of clicked.
    ''' </summary>
    Dim DigitButton As Button
    Dim TimerSeconds As Integer
    ''' <summary>
    ''' Index of the next log line to print, carried from one PrintPage call to the next so a long
    ''' log continues on the following page.
    ''' </summary>
    Dim PrintLineNum As Integer


    ''' <summary>
    ''' Reads one line of a .txt puzzle file, with Row as the caller's position in it: -1 for the
    ''' file's first line, 0 while awaiting a title, 1 to 9 for a puzzle's rows. It returns False
    ''' after rejecting the current puzzle, having already taken back its PuzzleNum; the caller then
    ''' resets Row and skips the rest of that puzzle.
    ''' </summary>
    Private Function ProcessLineOfText(ByVal LineOfText As String, ByRef Row As Integer) As Boolean
        'Process all the lines of the *.txt file that are passed in ---- Only store puzzles starting on line 1
        If Row = -1 Then
            ' The first line becomes the description; blank or not, the step at the end moves Row
            ' from -1 to 0.
            PuzzleRow(0, 0) = LineOfText '&& process describver
        ElseIf Row = 0 Then
            ' Blank or all-space lines between puzzles return early, so Row stays 0 and they are
            ' ignored.
            If LineOfText.Length > 0 Then 'if line not blank
                If LineOfText.Trim(" ") <> "" Then 'if line not blank
                    ' A new puzzle number is taken here and given back by any rejection of its
                    ' rows.
                    PuzzleNum += 1
                    Dim noteIndex As Integer = LineOfText.IndexOf("'--")
                    PuzzleRow(PuzzleNum, 0) = LineOfText
                    If noteIndex > -1 Then
                        ' Drops the "'--" note and the one character before it from the title,
                        ' e.g. "Easy 1 '--hint" gives "Easy 1". LineOfText stays whole, as a title
                        ' left empty must not read as a blank line below.
                        PuzzleRow(PuzzleNum, 0) = RTrim(LineOfText.Substring(0, Math.Max(noteIndex - 1, 0)))
                    End If
                Else
                    Return True
                End If
            Else
                Return True
            End If
        ElseIf Row > 0 And Row <= 9 Then
            If LineOfText.Length > 0 Then
                If LineOfText.Length <> 9 Then
                    MsgBox("Puzzle #" & PuzzleNum & " entitled " & PuzzleRow(PuzzleNum, 0) & "--has a row without exactly 9 characters", MsgBoxStyle.OkOnly, "Invalid Puzzle")
                    PuzzleNum -= 1
                    Return False
                End If
                'Make sure the nine row characters are numeric or a space
                For i As Integer = 1 To LineOfText.Length
                    Dim character As String
                    character = LineOfText.Substring(i - 1, 1)
                    ' Val gives 0 for letters and also for "0", so only digits 1 to 9 and spaces
                    ' pass; e.g. "12 4 6789" passes, "120456789" is rejected.
                    If (Val(character) = 0) And (Not character = " ") Then
                        MsgBox("Puzzle #" & PuzzleNum & " entitled " & PuzzleRow(PuzzleNum, 0) & "--has non-numeric character(s)", MsgBoxStyle.OkOnly, "Invalid Puzzle")
                        PuzzleNum -= 1
                        Return False
                    End If
                Next
                PuzzleRow(PuzzleNum, Row) = LineOfText
            Else
                ' A blank line before nine rows were read ends the puzzle early; mnuOpenItem_Click
                ' also feeds a blank line here when the file ends mid-puzzle.
                MsgBox("Puzzle #" & PuzzleNum & " entitled " & PuzzleRow(PuzzleNum, 0) & "--has less than 9 rows", MsgBoxStyle.OkOnly, "Invalid Puzzle")
                PuzzleNum -= 1
                Return False
            End If
        End If

        'Once 9 rows stored for an individual puzzle, reset the row counter
        If Row = 9 Or LineOfText.Length = 0 Then
            'Begin next game
            Row = 0
        Else
            ' A title line moves Row from 0 to 1 here; after row 9 or a blank line Row went back
            ' to 0 above, to await the next title.
            Row += 1
        End If
        Return True
    End Function

    ''' <summary>
    ''' Each line of a .sdo file is one puzzle of 81 digits, row by row, with 0 for an empty square.
    ''' A line shorter than 81 characters makes Substring throw, which the Catch turns into a
    ''' rejection; characters past 81 are ignored. Titles come from the file name.
    ''' </summary>
    Private Function ProcessLineOfTextSDO(ByVal LineOfText As String) As Boolean
        'Accepts string of 81 digits and populates the database --- an individual game is one line of text
        'Reads *.sdo file
        Try
            PuzzleNum += 1
            For i As Integer = 1 To 9
                'Set up puzzles with title being row 0, so actually, only store rows 1 thru 9
                PuzzleRow(PuzzleNum, i) = LineOfText.Substring((i - 1) * 9, 9)
                'check for validity of values entered
                For j As Integer = 1 To 9
                    ' IsNumeric accepts "0", so empty squares pass as 0 here, unlike in the .txt
                    ' reader.
                    If Not IsNumeric(PuzzleRow(PuzzleNum, i)(j - 1)) Then
                        MsgBox("Puzzle #" & PuzzleNum & " has a non-numeric digit")
                        PuzzleNum -= 1
                        Return False
                    End If
                Next
            Next

            Dim I1 As Integer = OpenFileDialog1.FileName.LastIndexOf("\")
            Dim I2 As Integer = OpenFileDialog1.FileName.Length
            ' Drops the folder and the four-character extension: for "C:\p\abc.sdo", I1 is 4 and
            ' I2 is 12, so Substring(5, 3) gives "abc" and the title "abc #1".
            Dim sTitle As String = OpenFileDialog1.FileName.Substring(I1 + 1, I2 - 5 - I1)
            PuzzleRow(PuzzleNum, 0) = sTitle & " #" & PuzzleNum
            ' The file name also serves as the description that the .txt savers write first.
            PuzzleRow(0, 0) = sTitle
        Catch ex As Exception
            MsgBox("File does not contain a valid Sudoku puzzle")
            PuzzleNum -= 1
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Returns to the built-in puzzles: with PuzzleSelecedFromFile False, InitializeComboButton
    ''' rebuilds the sample list, and NewPuzzle after the Clear moves the selection from -1 to 0,
    ''' showing the first one.
    ''' </summary>
    Private Sub mnuCloseItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCloseItem.Click
        mnuCloseItem.Enabled = False
        mnuOpenItem.Enabled = True
        PuzzleSelecedFromFile = False
        ComboBox1.Items.Clear()
        InitializeComboButton()
        NewPuzzle()
        ' Cleared so the save dialogs offer "SamplePuzzles" again.
        OpenFileDialog1.FileName = ""
    End Sub

    ''' <summary>
    ''' Saves the board as it stands, the player's digits included, as one puzzle in the format
    ''' chosen by the extension of the name picked.
    ''' </summary>
    Private Sub mnuSaveGame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveGame.Click
        SaveFileDialog1.Filter = "Text files (*.txt)|*.txt|SDO files (*.sdo)|*.sdo"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = False 'Open the directory it was opened from for saving
        Dim str As String
        ' The default name is the opened file's path without its extension plus the puzzle number,
        ' e.g. "C:\x\games.txt" on puzzle 3 gives "C:\x\games3"; with no file opened it is
        ' "SamplePuzzles3".
        Dim Len As Integer = OpenFileDialog1.FileName.Length
        If Len < 4 Then
            str = "SamplePuzzles"
        Else
            str = OpenFileDialog1.FileName.Substring(0, Len - 4)
        End If
        str = str & PuzzleNum.ToString
        SaveFileDialog1.FileName = str
        If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        If SaveFileDialog1.FileName <> "" Then
            Try
                Dim row, col As Integer

                Dim ext As String
                Len = SaveFileDialog1.FileName.Length
                ' The format follows the last four characters of the chosen name, compared in
                ' upper case.
                ext = SaveFileDialog1.FileName.Substring(Len - 4, 4)
                'Specify the filename to be saved to the HardDrive
                FileOpen(1, SaveFileDialog1.FileName, OpenMode.Output)
                'Convert to arrays into text file

                If ext.ToUpper = ".TXT" Then
                    'Write strategy instructions at beginning of file -- These would not be added into SDO files
                    PrintLine(1, PuzzleRow(0, 0))
                    ' This matches what ProcessLineOfText reads: description, title, then nine
                    ' rows.
                    PrintLine(1, PuzzleRow(PuzzleNum, 0))
                    For row = 1 To 9
                        Dim strRow As String = ""
                        For col = 1 To 9
                            If Cell(row, col) > 0 Then
                                strRow = strRow & Cell(row, col)
                            Else
                                ' Empty squares are written as spaces, as the .txt reader rejects
                                ' "0".
                                strRow = strRow & " "
                            End If
                        Next
                        PrintLine(1, strRow)
                    Next

                ElseIf ext.ToUpper = ".SDO" Then
                    'Write single string of digits 
                    Dim strRow As String = ""
                    For row = 1 To 9
                        For col = 1 To 9
                            ' Here empty squares are written as 0, giving the 81-digit line
                            ' ProcessLineOfTextSDO expects.
                            strRow = strRow & Cell(row, col)
                        Next
                    Next
                    PrintLine(1, strRow)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            Finally
                FileClose(1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Saves every puzzle of the list as given, not the board's current digits: one .txt file for
    ''' all of them, or one .sdo file per puzzle.
    ''' </summary>
    Private Sub SaveAllGames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAllGames.Click
        Dim digit As String
        Dim row, col, ct As Integer
        Dim str As String
        Dim s As String

        Dim sRow As String
        Dim changeVal As Double

        sRow = ""

        SaveFileDialog1.Filter = "Text files (*.txt)|*.txt|SDO files (*.sdo)|*.sdo"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = False 'Open the directory it was opened from for saving
        If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        If SaveFileDialog1.FileName <> "" Then
            Try

                Dim ext As String
                Dim Len As Integer = SaveFileDialog1.FileName.Length
                ext = SaveFileDialog1.FileName.Substring(Len - 4, 4)

                If ext.ToUpper = ".TXT" Then
                    'Specify the filename to be saved to the HardDrive
                    FileOpen(1, SaveFileDialog1.FileName, OpenMode.Output)
                    'Convert to arrays into text file
                    'Write strategy instructions at beginning of file -- These would not be added into SDO files
                    PrintLine(1, PuzzleRow(0, 0))
                    ' Puzzles run 1 to NumberOfPuzzles - 1; row 0 of PuzzleRow was written just
                    ' above as the description.
                    For ct = 1 To (NumberOfPuzzles - 1)
                        PrintLine(1, PuzzleRow(ct, 0))
                        For row = 1 To 9
                            ' Empty cells of puzzles read from .sdo files hold "0", which the .txt reader rejects.
                            PrintLine(1, PuzzleRow(ct, row).Replace("0", " "))
                        Next
                        ' The blank line after each puzzle is skipped by the reader while it
                        ' awaits the next title.
                        PrintLine(1, "")
                    Next
                ElseIf ext.ToUpper = ".SDO" Then
                    ' With "C:\x\all.sdo" chosen, the puzzles go to "C:\x\all_1.sdo",
                    ' "C:\x\all_2.sdo" and so on.
                    str = SaveFileDialog1.FileName.Substring(0, Len - 4)
                    For ct = 1 To (NumberOfPuzzles - 1)
                        sRow = ""
                        'Write single string of digits 
                        s = str & "_" & ct.ToString & ".sdo"
                        'Specify the filename to be saved to the HardDrive
                        FileOpen(1, s, OpenMode.Output)
                        For row = 1 To 9
                            For col = 1 To 9
                                digit = PuzzleRow(ct, row).Substring(col - 1, 1)
                                ' Val turns a space into 0, so blank squares become "0" in the
                                ' 81-digit line.
                                changeVal = Val(digit)
                                sRow = sRow & changeVal.ToString
                            Next
                        Next
                        PrintLine(1, sRow)
                        ' Each file is closed before the next one opens under the same file number
                        ' 1.
                        FileClose(1)
                    Next

                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            Finally
                FileClose(1)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Writes the strategies log, as shown, to a .str file named by default after the opened puzzle
    ''' file.
    ''' </summary>
    Private Sub mnuSaveStrategies_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveStrategies.Click
        Dim str As String
        Dim Len As Integer = OpenFileDialog1.FileName.Length
        If Len < 4 Then
            str = "SamplePuzzles"
        Else
            str = OpenFileDialog1.FileName.Substring(0, Len - 4)
        End If
        SaveFileDialog1.FileName = str
        SaveFileDialog1.Filter = "Strategy Text files (*.str)|*.str"
        If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        If SaveFileDialog1.FileName <> "" Then
            Try
                'Specify the filename to be saved to the HardDrive
                FileOpen(1, SaveFileDialog1.FileName, OpenMode.Output)
                'Convert to arrays into text file
                PrintLine(1, RichTextBoxSolution.Text)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            Finally
                FileClose(1)
            End Try
        End If
    End Sub

    Private Sub mnuPrintStrategies_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintStrategies.Click
        PrintStrategies()
    End Sub


    Private Sub mnuHelpInstructions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpInstructions.Click
        Dim HelpInst As New HelpInstructions
        HelpInst.ShowDialog()
    End Sub

    Private Sub mnuHelpStrategiesUsed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpStrategiesUsed.Click
        Dim HelpStrat As New HelpStrategies
        HelpStrat.ShowDialog()
    End Sub

    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
        Dim txt As String
        txt = "Author:     Jane Sample" & vbCrLf & vbCrLf & _
            "Version:    3.0   8/12/2009" & vbCrLf & vbCrLf & _
            "Copyright:  Jane Sample" & vbCrLf & vbCrLf & _
                   "Framework:  .NET 3.5" & vbCrLf & vbCrLf & _
            "Support:    http://www.puzzle-site.example" & vbCrLf & vbCrLf & _
            "The latest version of the program can be downloaded from:" & vbCrLf & _
            "http://www.puzzle-site.example/sudoku_v2.html"
        MsgBox(txt, MsgBoxStyle.Information, "About Sudoku by J.S.")
    End Sub

    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Undo_LastMove()
    End Sub

    ''' <summary>
    ''' Removes the last line of the log and clears the square it names, so the log doubles as the
    ''' move history. Clearing the square fires Square_TextChanged, which sets its Cell to 0 without
    ''' logging, since only non-zero digits are logged.
    ''' </summary>
    Private Sub Undo_LastMove()
        Dim len As Integer = RichTextBoxSolution.Text.Length
        Dim start As Integer
        start = len - 1
        ' Scans back to the last line feed; start stops at 0 if there is none.
        Do While Not RichTextBoxSolution.Text.Substring(start, 1) = vbLf And start > 0
            start -= 1
        Loop
        'start is now the position of the last line feed

        ' Only a move's line holds " at (": "Start" and the times that end Solve All Games' log are no moves.
        If InStr(start + 1, RichTextBoxSolution.Text, " at (", CompareMethod.Text) > 0 Then
            ' A move line ends in "(row,col)" with single digits, so in "...: 7 at (2,3)" the row
            ' is 4 characters from the end and the column 2.
            Dim row As Integer = Val(RichTextBoxSolution.Text.Substring(len - 4, 1))
            Dim col As Integer = Val(RichTextBoxSolution.Text.Substring(len - 2, 1))

            Dim iTextBox As Integer
            ' This maps the cell to a 1-based text box index, e.g. row 2, column 3 gives 12.
            iTextBox = (row - 1) * 9 + col
            AssignCell_to_TextBox(iTextBox, " "c)
            ' Cutting at start also drops the line feed before the move, leaving the log as it was
            ' before that move.
            RichTextBoxSolution.Text = RichTextBoxSolution.Text.Substring(0, start)
        Else
            MessageBox.Show("No more digits to undo. The remaining are the initial digits.")
        End If
    End Sub

    Private Sub mnuSolveAllGames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSolveAllGames.Click
        SolveAllGamePuzzles()
    End Sub

    ''' <summary>
    ''' Solves each puzzle of the list in turn, building one log from their separate logs followed
    ''' by one solve time per puzzle.
    ''' </summary>
    Private Sub SolveAllGamePuzzles()
        Dim s As MsgBoxResult
        s = MsgBox("Are you sure you want to solve all " & NumberOfPuzzles - 1 & " game puzzles?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Solve All Games")

        If s = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim AllGameStrategies As String = ""
        Dim ct As Integer
        SolveAllGames = True
        ' Times from an earlier run are cleared so only puzzles timed now get a line.
        For ct = 1 To (NumberOfPuzzles - 1)
            TimeToSolvePuzzle(ct) = ""
        Next

        For ct = 0 To (NumberOfPuzzles - 2)
            ' Selecting the item loads that puzzle through ComboBox1_SelectedIndexChanged, which
            ' also starts a fresh log; item ct is puzzle ct + 1.
            ComboBox1.Text = ComboBox1.Items(ct) 'This changes the selected index
            ComputerPlacingDigit = True
            ' With SolveAllGames set, PlaceDigit runs Brute Force without asking and stores the
            ' time under PuzzleNum.
            PlaceDigit("CONTINUALLY")
            ComputerPlacingDigit = False
            If ct = 0 Then
                AllGameStrategies = RichTextBoxSolution.Text
            Else
                AllGameStrategies = AllGameStrategies & vbCrLf & vbCrLf & RichTextBoxSolution.Text
            End If
        Next
        AllGameStrategies = AllGameStrategies & vbCrLf
        For ct = 1 To (NumberOfPuzzles - 1)
            If TimeToSolvePuzzle(ct) > "" Then
                ' e.g. "0.125 sec Puzzle #2 entitled Easy 2".
                AllGameStrategies = AllGameStrategies & vbCrLf & TimeToSolvePuzzle(ct) & " Puzzle #" & ct & " entitled " & PuzzleRow(ct, 0)
            End If
        Next
        RichTextBoxSolution.Text = AllGameStrategies
        MsgBox("All " & (NumberOfPuzzles - 1) & " game puzzles are solved!!!!" & vbCrLf & "You may choose to save the Strategies log, under the File menu.", MsgBoxStyle.Information, "Solve all Games")

        ' Cleared afterwards so later single solves ask before using Brute Force again.
        SolveAllGames = False
    End Sub

    ''' <summary>
    ''' Cell must exist before NewPuzzle selects a puzzle, as writing the squares makes
    ''' Square_TextChanged store into it; index 0 of each dimension stays unused.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReDim Cell(9, 9)
        InitializeComboButton()
        NewPuzzle()
    End Sub

    ''' <summary>
    ''' Fills the combo box with puzzle titles so that item k - 1 is puzzle k, and sizes
    ''' TimeToSolvePuzzle to match. A file's puzzles must already be in PuzzleRow with
    ''' NumberOfPuzzles set; otherwise the built-in list is loaded here.
    ''' </summary>
    Private Sub InitializeComboButton()
        'Without a file, the puzzles built into the program: a title and nine rows each, a space for an empty square
        If Not PuzzleSelecedFromFile Then
            Dim Puzzles() As String = { _
                "Easy 1", "    9541 ", "  18   5 ", " 95    62", " 7   49  ", "    7    ", "3  6 2   ", "1 84  7 5", " 6  5  31", "    1    ", _
                "Easy 2", "   9     ", "    415 7", " 2     69", "   39  7 ", "  8      ", " 965     ", " 6  7   2", "4 9  5 13", "5  8     ", _
                "Medium 1", "  68   2 ", " 5   478 ", "  2    1 ", "3  5    9", "82       ", " 6  3   8", "   4 369 ", "5        ", " 19  5   ", _
                "Medium 2", "   4     ", "36   1  5", "    953  ", "  4      ", "      9 7", "79  1 482", "  7  2 1 ", " 4   6 9 ", "  2 8 7  ", _
                "Hard 1", "       16", "     1   ", "7 6 8  2 ", " 8 63  9 ", "    9  5 ", "     4   ", "5 7   4 9", " 29  5   ", "4    8  5", _
                "Hard 2", "    1  43", "     761 ", "      5  ", "     3 7 ", "7 9 51  6", "   2   58", "  6   3  ", "4 7      ", " 8 62   1"}
            ' Ten strings per puzzle: 60 strings give 6 puzzles and NumberOfPuzzles 7.
            NumberOfPuzzles = Puzzles.Length \ 10 + 1
            ReDim PuzzleRow(NumberOfPuzzles - 1, 9)
            PuzzleRow(0, 0) = "Sample Puzzles"
            For i As Integer = 0 To Puzzles.Length - 1
                ' String i goes to puzzle i \ 10 + 1, column i Mod 10: i = 0 is the title of
                ' puzzle 1, i = 13 is row 3 of puzzle 2.
                PuzzleRow(i \ 10 + 1, i Mod 10) = Puzzles(i)
            Next
        End If
        For i As Integer = 1 To NumberOfPuzzles - 1
            ComboBox1.Items.Add(PuzzleRow(i, 0))
        Next
        ' Sized so that indices 1 to NumberOfPuzzles - 1, the puzzle numbers, exist.
        ReDim TimeToSolvePuzzle(NumberOfPuzzles)
    End Sub

    ''' <summary>
    ''' e.g. with 6 items, index 5 goes to 0; after Items.Clear the index is -1 and also goes to 0.
    ''' </summary>
    Private Sub NewPuzzle()
        'The next puzzle of the list, the first after the last or when the list was just filled
        ComboBox1.SelectedIndex = (ComboBox1.SelectedIndex + 1) Mod ComboBox1.Items.Count
    End Sub

    Private Sub btnNewPuzzle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewPuzzle.Click
        NewPuzzle()
    End Sub

    ''' <summary>
    ''' Shows the selected puzzle: it resets the log to its heading and "Start", then writes all 81
    ''' squares, each write updating Cell through Square_TextChanged.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Clearing the items fires this with index -1, which has no puzzle.
        If ComboBox1.SelectedIndex < 0 Then Exit Sub
        PuzzleNum = ComboBox1.SelectedIndex + 1
        RichTextBoxSolution.Text = "Puzzle #" & PuzzleNum & " entitled " & PuzzleRow(PuzzleNum, 0) & vbLf & "Start"
        For i As Integer = 1 To 81
            ' Square i is row (i - 1) \ 9 + 1 and character (i - 1) Mod 9 of that row, e.g. i = 12
            ' is the third character of row 2.
            Dim digit As Char = PuzzleRow(PuzzleNum, (i - 1) \ 9 + 1)((i - 1) Mod 9)
            ' Both a space and the "0" of .sdo puzzles mean an empty square.
            If Val(digit) = 0 Then digit = " "c
            ' Given digits show blue, squares left for the player black.
            Square(i).ForeColor = IIf(digit = " "c, Color.Black, Color.Blue)
            AssignCell_to_TextBox(i, digit)
        Next
        lblStrategyUsed.Text = ""
        ' A running timer is restarted from 00:00 for the new puzzle.
        If lblTimer.Visible Then mnuTimerEnable.PerformClick()
    End Sub

    ''' <summary>
    ''' Board writes go through here; the square's text change then updates Cell.
    ''' </summary>
    Private Sub AssignCell_to_TextBox(ByVal i As Integer, ByVal digit As Char)
        Square(i).Text = digit
    End Sub

    ''' <summary>
    ''' Keeps Cell and the counts in step with a square whose text changed, logs manual moves, and
    ''' stops the timer once the board is full.
    ''' </summary>
    Private Sub Square_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim i As Integer = Array.IndexOf(Square, sender)
        Dim row As Integer = (i - 1) \ 9 + 1
        Dim col As Integer = (i - 1) Mod 9 + 1
        ' Val of a blank text is 0, so clearing a square empties its Cell.
        Cell(row, col) = Val(Square(i).Text)
        Dim Empty As Integer = EmptySquares()
        lblEmptySquares.Text = Empty
        lblFilledSquares.Text = 81 - Empty
        'Given digits and the computer's digits are not manual moves
        If Cell(row, col) > 0 And Not ComputerPlacingDigit And Val(PuzzleRow(PuzzleNum, row)(col - 1)) = 0 Then
            ' Uses the same "at (row,col)" ending as the strategies, so Undo_LastMove can take
            ' back manual moves too.
            RichTextBoxSolution.AppendText(vbLf & "Manual: " & Cell(row, col) & " at (" & row & "," & col & ")")
        End If
        If Empty = 0 Then Timer1.Stop()
    End Sub

    Private Function EmptySquares() As Integer
        Dim Count As Integer = 0
        For row As Integer = 1 To 9
            For col As Integer = 1 To 9
                If Cell(row, col) = 0 Then Count += 1
            Next
        Next
        Return Count
    End Function

    ''' <summary>
    ''' Ten buttons share this handler; the clicked one is kept in DigitButton and highlighted, and
    ''' the previous one gets its normal color back.
    ''' </summary>
    Private Sub DigitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click, Button3.Click, Button4.Click, Button5.Click, Button6.Click, Button7.Click, Button8.Click, Button9.Click, Button10.Click, Button13.Click
        If DigitButton IsNot Nothing Then DigitButton.ResetBackColor()
        DigitButton = sender
        DigitButton.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' A click writes the selected button's text into the square only when the square is empty, so
    ''' digits on the board cannot be overwritten this way; with Button13 selected, clicks do
    ''' nothing.
    ''' </summary>
    Private Sub Square_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim i As Integer = Array.IndexOf(Square, sender)
        If DigitButton IsNot Nothing AndAlso DigitButton IsNot Button13 AndAlso Square(i).Text.Trim = "" Then
            AssignCell_to_TextBox(i, DigitButton.Text)
        End If
    End Sub

    Private Sub Square_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim i As Integer = Array.IndexOf(Square, sender)
        ' Typing works only with Button13 selected, for keys 1 to 9, on an empty square.
        If DigitButton Is Button13 AndAlso e.KeyChar >= "1"c AndAlso e.KeyChar <= "9"c AndAlso Square(i).Text.Trim = "" Then
            AssignCell_to_TextBox(i, e.KeyChar)
        End If
        ' Every key is marked handled, so the text box never takes typed text itself and all input
        ' goes through AssignCell_to_TextBox.
        e.Handled = True
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click, mnuExitItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads all lines of a chosen file, hands each to the reader for its format, and replaces the
    ''' puzzle list only if at least one puzzle was accepted.
    ''' </summary>
    Private Sub mnuOpenItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenItem.Click
        OpenFileDialog1.Filter = "Text files (*.txt)|*.txt|SDO files (*.sdo)|*.sdo"
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        Dim Lines() As String = File.ReadAllLines(OpenFileDialog1.FileName)
        Dim OldPuzzleRow(,) As String = PuzzleRow
        ' A file holds at most one puzzle per line, so Lines.Length + 1 rows of PuzzleRow are
        ' enough for either format.
        ReDim PuzzleRow(Lines.Length, 9)
        PuzzleNum = 0
        ' Starting at -1 makes the first .txt line the description.
        Dim Row As Integer = -1
        Dim Skipping As Boolean = False
        For Each LineOfText As String In Lines
            If OpenFileDialog1.FileName.ToUpper.EndsWith(".SDO") Then
                ProcessLineOfTextSDO(LineOfText)
            ElseIf Skipping Then
                'The rest of a rejected puzzle, up to the blank line that ends it
                Skipping = LineOfText.Length > 0
            ElseIf Not ProcessLineOfText(LineOfText, Row) Then
                Row = 0
                ' A rejection on a non-blank line leaves the rest of that puzzle to be skipped; a
                ' rejection on a blank line has already ended it.
                Skipping = LineOfText.Length > 0
            End If
        Next
        'A file that ends inside a puzzle's rows ends it as a blank line would
        If Row > 0 Then ProcessLineOfText("", Row)
        If PuzzleNum = 0 Then
            'No valid puzzle: keep the puzzles that were there
            PuzzleRow = OldPuzzleRow
            ' PuzzleNum served as a counter while reading, so it is set back to the puzzle still
            ' shown.
            PuzzleNum = ComboBox1.SelectedIndex + 1
            Exit Sub
        End If
        PuzzleSelecedFromFile = True
        mnuOpenItem.Enabled = False
        mnuCloseItem.Enabled = True
        ' The count plus 1 for row 0, as InitializeComboButton expects.
        NumberOfPuzzles = PuzzleNum + 1
        ComboBox1.Items.Clear()
        InitializeComboButton()
        NewPuzzle()
    End Sub

    ''' <summary>
    ''' Starts the timer from zero; ComboBox1_SelectedIndexChanged also clicks this to restart a
    ''' visible timer on a new puzzle.
    ''' </summary>
    Private Sub mnuTimerEnable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTimerEnable.Click
        TimerSeconds = 0
        lblTimer.Text = "00:00"
        lblTimer.Visible = True
        Timer1.Start()
    End Sub

    Private Sub mnuTimerDisable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTimerDisable.Click
        Timer1.Stop()
        lblTimer.Visible = False
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TimerSeconds += 1
        ' Minutes and seconds, e.g. 75 ticks show "01:15".
        lblTimer.Text = Format(TimerSeconds \ 60, "00") & ":" & Format(TimerSeconds Mod 60, "00")
    End Sub

    Private Sub btnPlaceNextDigit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlaceNextDigit.Click
        ComputerPlacingDigit = True
        PlaceDigit("ONCE")
        ComputerPlacingDigit = False
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        ComputerPlacingDigit = True
        PlaceDigit("CONTINUALLY")
        ComputerPlacingDigit = False
    End Sub

    Private Sub mnuSolveUsingBruteForce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSolveUsingBruteForce.Click
        ComputerPlacingDigit = True
        SolveBruteForce(True)
        ComputerPlacingDigit = False
    End Sub

    ''' <summary>
    ''' "ONCE" places one digit by a strategy, "CONTINUALLY" goes on until the board is full. When the
    ''' strategies find nothing, the Brute Force Method finishes the board, asked first unless all games
    ''' are being solved.
    ''' </summary>
    Private Sub PlaceDigit(ByVal Mode As String)
        ' DateAndTime.Timer gives the seconds since midnight with a fraction, so the difference
        ' below is the elapsed time.
        Dim StartTime As Double = DateAndTime.Timer
        Do While EmptySquares() > 0
            ' Single Candidate is tried first and Single Position only when no square has a single
            ' candidate; each call places at most one digit.
            If Not SingleCandidate() AndAlso Not SinglePosition() Then
                If SolveAllGames OrElse MsgBox("The strategies find no further digit. Finish the puzzle with the Brute Force Method?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Brute Force") = MsgBoxResult.Yes Then
                    SolveBruteForce(Not SolveAllGames)
                End If
                ' The loop ends after this point whether Brute Force ran, was declined or failed,
                ' so the strategies are not retried endlessly.
                Exit Do
            End If
            If Mode = "ONCE" Then Exit Do
        Loop
        ' e.g. "0.125 sec", read back by SolveAllGamePuzzles.
        If SolveAllGames Then TimeToSolvePuzzle(PuzzleNum) = Format(DateAndTime.Timer - StartTime, "0.000") & " sec"
    End Sub

    ''' <summary>
    ''' Logs the move in the "Strategy: digit at (row,col)" form that Undo_LastMove parses, and
    ''' writes the square, which updates Cell.
    ''' </summary>
    Private Sub PlaceStrategyDigit(ByVal Strategy As String, ByVal row As Integer, ByVal col As Integer, ByVal digit As Integer)
        lblStrategyUsed.Text = Strategy
        RichTextBoxSolution.AppendText(vbLf & Strategy & ": " & digit & " at (" & row & "," & col & ")")
        AssignCell_to_TextBox((row - 1) * 9 + col, CStr(digit))
    End Sub

    ''' <summary>
    ''' True when digit is in none of the square's row, column and box; the square itself is checked
    ''' too, so for a filled square Candidates clears it first.
    ''' </summary>
    Private Function Fits(ByVal row As Integer, ByVal col As Integer, ByVal digit As Integer) As Boolean
        For k As Integer = 1 To 9
            ' Pass k walks all three units at once; in the box, (k - 1) \ 3 and (k - 1) Mod 3 are
            ' offsets from its top-left square, e.g. row 5, column 8 has its box at (4,7) and k =
            ' 5 reaches (5,8).
            If Cell(row, k) = digit Or Cell(k, col) = digit Or Cell(3 * ((row - 1) \ 3) + (k - 1) \ 3 + 1, 3 * ((col - 1) \ 3) + (k - 1) Mod 3 + 1) = digit Then Return False
        Next
        Return True
    End Function

    ''' <summary>The digits that fit a square by its row, column and box, its own digit left out.</summary>
    Private Function Candidates(ByVal row As Integer, ByVal col As Integer) As String
        Dim digit As Integer = Cell(row, col)
        Candidates = ""
        ' Cleared so the square's own digit does not rule itself out, and restored after the loop;
        ' the result is like "158", or empty when nothing fits.
        Cell(row, col) = 0
        For d As Integer = 1 To 9
            If Fits(row, col, d) Then Candidates &= d
        Next
        Cell(row, col) = digit
    End Function

    Private Function SingleCandidate() As Boolean
        'An empty square where only one digit fits
        For i As Integer = 1 To 81
            Dim row As Integer = (i - 1) \ 9 + 1
            Dim col As Integer = (i - 1) Mod 9 + 1
            ' Squares are scanned row by row and the first with one candidate wins; its digit is
            ' the single character of the Candidates string.
            If Cell(row, col) = 0 AndAlso Candidates(row, col).Length = 1 Then
                PlaceStrategyDigit("Single Candidate", row, col, Val(Candidates(row, col)))
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Finds a digit that has only one empty square left to go in some row, column or box, and
    ''' places it.
    ''' </summary>
    Private Function SinglePosition() As Boolean
        'A digit that fits only one square of a row, column or box
        Dim UnitName() As String = {"Row", "Column", "Box"}
        For digit As Integer = 1 To 9
            ' Units 0 to 8 are rows, 9 to 17 columns, 18 to 26 boxes, with n the number 1 to 9
            ' within its kind.
            For unit As Integer = 0 To 26
                Dim n As Integer = unit Mod 9 + 1
                Dim Count, row, col, FoundRow, FoundCol As Integer
                Count = 0
                For k As Integer = 1 To 9
                    Select Case unit \ 9
                        Case 0 : row = n : col = k
                        Case 1 : row = k : col = n
                        ' Box n starts at row 3 * ((n - 1) \ 3) + 1 and column 3 * ((n - 1) Mod 3)
                        ' + 1, e.g. unit 22 is box 5 at (4,4).
                        Case Else : row = 3 * ((n - 1) \ 3) + (k - 1) \ 3 + 1 : col = 3 * ((n - 1) Mod 3) + (k - 1) Mod 3 + 1
                    End Select
                    If Cell(row, col) = 0 AndAlso Fits(row, col, digit) Then
                        Count += 1
                        FoundRow = row
                        FoundCol = col
                    End If
                Next
                ' A count of 0 means the digit is already in the unit or has no place, and nothing
                ' is placed; digits are tried from 1 and units in order, so the first match in
                ' that order wins.
                If Count = 1 Then
                    PlaceStrategyDigit("Single Position in " & UnitName(unit \ 9) & " " & n, FoundRow, FoundCol, digit)
                    Return True
                End If
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' Fills every empty square by trying digits square by square with backtracking. The work is
    ''' estimated first as the product of the candidate counts of the empty squares; it is 0 when a
    ''' square has no candidate or a digit clashes with another, and then there is no solution.
    ''' </summary>
    Private Sub SolveBruteForce(ByVal Warn As Boolean)
        ' e.g. three empty squares with 2, 3 and 1 candidates give a Work of 6.
        Dim Work As Double = 1
        For row As Integer = 1 To 9
            For col As Integer = 1 To 9
                If Cell(row, col) = 0 Then
                    Work *= Candidates(row, col).Length
                ElseIf InStr(Candidates(row, col), Cell(row, col)) = 0 Then
                    Work = 0
                End If
            Next
        Next
        If Warn And Work > 1.0E+35 Then
            If MsgBox("About " & Format(Work, "0E+0") & " combinations of the remaining digits are to be analyzed; this may take a few minutes. Do you want to wait for a solution?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, "Brute Force") = MsgBoxResult.No Then Exit Sub
        End If
        ' OrElse leaves BruteForce unrun when the estimate already shows there is no solution.
        If Work = 0 OrElse Not BruteForce(1) Then
            MsgBox("This puzzle has no solution: a digit on the board is wrong.", MsgBoxStyle.Exclamation, "Brute Force")
            Exit Sub
        End If
        ' BruteForce wrote its digits only into Cell, so squares still blank are the ones it
        ' filled; writing them logs each as a Brute Force move.
        For i As Integer = 1 To 81
            If Square(i).Text.Trim = "" Then PlaceStrategyDigit("Brute Force", (i - 1) \ 9 + 1, (i - 1) Mod 9 + 1, Cell((i - 1) \ 9 + 1, (i - 1) Mod 9 + 1))
        Next
    End Sub

    ''' <summary>
    ''' Fills squares from i onward in row-major order, passing filled ones, trying 1 to 9 and
    ''' recursing; the first full fill found in ascending digit order is kept. The recursion goes at
    ''' most 82 levels deep.
    ''' </summary>
    Private Function BruteForce(ByVal i As Integer) As Boolean
        'Squares i to 81 of Cell; on failure they are left as they were
        If i > 81 Then Return True
        Dim row As Integer = (i - 1) \ 9 + 1
        Dim col As Integer = (i - 1) Mod 9 + 1
        If Cell(row, col) > 0 Then Return BruteForce(i + 1)
        For digit As Integer = 1 To 9
            If Fits(row, col, digit) Then
                Cell(row, col) = digit
                If BruteForce(i + 1) Then Return True
            End If
        Next
        ' Reset so a failed branch leaves the square empty for the caller's next digit.
        Cell(row, col) = 0
        Return False
    End Function

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        PrintStrategies()
    End Sub

    Private Sub PrintStrategies()
        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Reset before each print job, as PrintPage continues from it across pages.
            PrintLineNum = 0
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        'The log line by line from the top margin down; the lines that do not fit go on the next page.
        'In points (MarginBounds is in 1/100 inch): Mono misplaces text drawn in display units on a printer.
        e.Graphics.PageUnit = GraphicsUnit.Point
        ' Split on line feeds; the CRLF pairs that join the Solve All logs leave a carriage
        ' return, trimmed when drawn.
        Dim Lines() As String = RichTextBoxSolution.Text.Split(vbLf)
        ' The height comes in the Graphics' unit, now points.
        Dim LineHeight As Single = RichTextBoxSolution.Font.GetHeight(e.Graphics)
        ' 0.72 converts hundredths of an inch to points at 72 per inch, e.g. a top margin of 100
        ' becomes 72.
        Dim y As Single = e.MarginBounds.Top * 0.72
        Do While PrintLineNum < Lines.Length AndAlso y + LineHeight <= e.MarginBounds.Bottom * 0.72
            e.Graphics.DrawString(Lines(PrintLineNum).TrimEnd(vbCr), RichTextBoxSolution.Font, Brushes.Black, e.MarginBounds.Left * 0.72, y)
            y += LineHeight
            PrintLineNum += 1
        Loop
        ' HasMorePages makes the print document call this again for the next page, which resumes
        ' at PrintLineNum.
        e.HasMorePages = PrintLineNum < Lines.Length
    End Sub

End Class
