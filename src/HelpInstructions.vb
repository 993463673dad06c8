''' <summary>
''' Shows a fixed, read-only-style help page for the Sudoku program: when the form loads it fills
''' one text box with the full usage instructions, and its OK button ends the dialog with an OK
''' result. There is no state beyond the text box contents, and the text is rebuilt from the same
''' literal each time the form loads, so edits to the instructions belong in that one string
''' expression.
''' </summary>
Public Class HelpInstructions

    ''' <summary>
    ''' Runs once when the form first loads, before it is displayed. It assigns the whole help text
    ''' in a single statement. The text is built from literal pieces joined with &amp; and line
    ''' continuations. A single vbCrLf ends a line, and two in a row leave a blank line between
    ''' topic groups such as the menu sections. Wording added here should keep that pattern, or
    ''' sections will run together in the box.
    ''' </summary>
    Private Sub HelpInstructions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TextBox1.Text = "The Sudoku board consists of a 9x9 grid that has been subdivided into 9 smaller boxes of 3x3 squares. Several digits are 'given' at the start of the game. Every row, column and 3x3 box is to contain the digits 1 through 9." & vbCrLf & _
            vbCrLf & _
            "On the left side, buttons for digits 1 to 9 appear followed by a button for 'Type Digit'. Only one of these buttons can be selected and it will turn to the color yellow. If a digit is selected, you may click an empty square in the puzzle and it will be filled with that digit. To choose a different digit, click a different digit-button and each time an empty square is clicked it will be filled with that digit. To type digits instead, click the 'Type Digit' button and then type the digit desired in a square. " & vbCrLf & _
            "As the squares are populated, the number of 'Empty Squares Left' decreases and is shown in the orange box in the bottom right. " & vbCrLf & vbCrLf & _
            "Initially populated squares cannot be changed." & vbCrLf & _
            "To undo the last placed digit, click the Undo button." & vbCrLf & vbCrLf & _
            "To select a new puzzle, click the down arrow button on the Puzzle Choice, located at the bottom of the form. Alternatively, click the 'New Puzzle' button and the next puzzle in the drop-down list of puzzles will be selected. " & vbCrLf & vbCrLf & _
            "To have the computer place one digit (along with it's strategy), click the 'Place Next Digit' button on the right. " & vbCrLf & _
            "To have the computer solve all the remaining digits and give it's strategies, click the 'Solve Puzzle' button on the right. " & vbCrLf & _
            "If the program's normal strategies have been exhausted and the puzzle is still not solved, the program prompts the user for permission to solve the remaining squares using the Brute Force Method. For most puzzles, this should take a few seconds. For the world's hardest puzzles, it may take a few minutes. " & vbCrLf & vbCrLf & _
            "Use the down/up arrows to scroll through the log that shows all the strategies the computer used to solve the puzzle. All manual placements of digits are also shown in the log. You may print out the log by clicking 'Print Strategies'. " & vbCrLf & vbCrLf & _
            "Menu selections:" & vbCrLf & _
            "Under File, choose option 'Open' to select a new set of puzzles stored in a text file (*.txt). The titles of these new puzzles will appear in the combo box at the bottom of the form and can be seen by clicking the down arrow to the left of the box. " & vbCrLf & _
            "Under File, choose option 'Close' to revert back to the initial puzzle set given by the program (they are hard coded). " & vbCrLf & _
            "Under File, choose option 'Save Game' to save the current puzzle board to a text file (that can be loaded into the program another time. The default file extension is .txt, but it can also be saved with extension .sdo for a compact one line stream of digits." & vbCrLf & _
            "Under File, there is a disabled 'Save All Games' option that is used primarily for converting file formats. It can be made visible and usuable at the discretion of the author." & vbCrLf & _
            "Under File, choose option 'Save Strategies' to save the log of strategies used to solve the current puzzle to a text file (with a default extension of .str). Under File, choose option 'Print Strategies' to print the log of strategies used to solve the current puzzle. " & vbCrLf & _
            "Under File, choose 'Solve All Games' to have the computer solve each of the games listed in the ComboBox. The solution strategies will be concatenated together within the Strategy log file and can then be saved to a file or printed. Depending on the number of puzzles and the difficulty level of the puzzles, this could take some time. Under File, choose 'Solve Puzzle Brute Force' to have the computer use the Brute Force method. If the computer deems it will take a few seconds to analzye all the possible permutations of the remaining digits, then it will display a warning to the user and ask if the user would like to wait for a solution. " & vbCrLf & _
            "Under File, choose option 'Exit' to quit the program. Alternatively, you may click the 'Quit' button on the bottom right side of the form. " & vbCrLf & vbCrLf & _
            "Under Timer, choose option 'Enable' to allow a clock to show in the upper right corner of the form. It also resets the clock. " & vbCrLf & _
            "Under Timer, choose option 'Disable' to remove the clock from the upper right corner of the form. If enabled, the clock will tick each second until the puzzle is solved. The clock will restart when a new puzzle is selected. " & vbCrLf & vbCrLf & _
            "Under Help, choose 'Instructions' to learn how to use the interface; " & vbCrLf & _
            "Under Help, choose 'Strategies' to learn how the computer solves the puzzle internally;" & vbCrLf & _
            "Under Help, choose 'About...' to obtain copyright and version number information and how to obtain user support! "
        ' Assigning Text can leave the caret at the end or the contents highlighted. Selecting
        ' zero characters from position 0 puts the caret at the very start with nothing selected,
        ' so the reader sees the beginning of the instructions rather than a fully highlighted
        ' block.
        Me.TextBox1.Select(0, 0)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Setting DialogResult to OK is the only action here. When the form was opened with
        ' ShowDialog, this assignment also closes it and returns OK to the caller, so no explicit
        ' Close call is needed.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
