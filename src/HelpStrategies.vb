''' <summary>
''' Modal help dialog opened with ShowDialog from Help > Strategies. It takes the layout of
''' HelpInstructions and sets its own title and text, kept in step with the strategies of PlaceDigit.
''' </summary>
Public Class HelpStrategies
    Inherits HelpInstructions

    ''' <summary>
    ''' Runs when the inherited form loads, after the HelpInstructions layout exists, and replaces
    ''' its caption, heading and body text.
    ''' </summary>
    Private Sub HelpStrategies_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The dialog tests record each answered dialog's caption, and the help test expects
        ' exactly "HelpStrategies".
        Me.Text = "HelpStrategies"
        Me.Label1.Text = "Strategies used by the Sudoku program"
        ' Each paragraph break is two vbCrLf, because a multiline TextBox breaks lines on CR LF.
        ' The log formats quoted here, such as "3 at (2,7)", are the ones the solver tests match.
        Me.TextBox1.Text = "'Place Next Digit' places one digit and 'Solve Puzzle' places digits until the board is full. Each digit is found by the first of these strategies that finds one, on the board as it stands, digits placed by hand included. The strategy is shown under 'Strategy Used' and logged with the digit and its square as (row,column)." & vbCrLf & vbCrLf & _
            "Single Candidate: an empty square where only one digit fits, since every other digit already stands in its row, its column or its 3x3 box." & vbCrLf & vbCrLf & _
            "Single Position: a digit that fits only one empty square of a row, a column or a 3x3 box. The log names that row, column or box; boxes are counted 1 to 9 from the top left, row by row." & vbCrLf & vbCrLf & _
            "Brute Force: when neither strategy finds a digit and squares are still empty, the program asks to finish with the Brute Force Method. It tries the digits that fit, square by square from the top left, and goes back to the last square with another digit to try whenever a square has none. Under File, 'Solve Puzzle Brute Force' uses it from the start. It first estimates the work from the number of digits that fit each empty square and warns when that may take more than a few seconds. When no way of filling the board works, a digit on the board is wrong and the puzzle has no solution: the program says so and leaves the board as it was."
        ' Puts the caret at the start with nothing selected, so the long text is not shown
        ' highlighted when the box first takes focus.
        Me.TextBox1.Select(0, 0)
    End Sub
End Class
