Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Drives Form1 as a user does, and answers the modal dialogs that it opens.</summary>
Module Ui
    Public Captions As New List(Of String)
    Public Const Easy1 As String = "    9541   18   5  95    62 7   49      7    3  6 2   1 84  7 5 6  5  31    1    "

    ''' <summary>A new empty folder for the files that a test writes.</summary>
    Public Function NewFolder() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
    End Function

    ''' <summary>File > Open, its dialog answered with the file's path.</summary>
    Public Sub OpenFile(f As sudoku.Form1, file As String)
        Answer(file)
        f.mnuOpenItem.PerformClick()
    End Sub

    Public Function Start() As sudoku.Form1
        Dim f As New sudoku.Form1
        f.Show()
        Return f
    End Function

    ''' <summary>Answers the next modal dialogs in order: a DialogResult closes one with that result, a path is typed
    ''' into a file dialog's name and accepted. Each caption is kept in Captions.</summary>
    Public Sub Answer(ParamArray answers() As Object)
        Dim queue As New Queue(Of Object)(answers)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick,
            Sub()
                For Each d As Form In Application.OpenForms.Cast(Of Form).ToArray()
                    If Not d.Modal OrElse Not d.Visible OrElse queue.Count = 0 Then Continue For
                    Captions.Add(d.Text)
                    Dim a As Object = queue.Dequeue()
                    If TypeOf a Is String Then
                        For Each c As Control In d.Controls
                            If TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = a
                        Next
                        For Each c As Control In d.Controls
                            If c.Text = "Open" Or c.Text = "Save" Then CType(c, Button).PerformClick()
                        Next
                    Else
                        d.DialogResult = a
                    End If
                    If queue.Count = 0 Then t.Stop()
                Next
            End Sub
        t.Start()
    End Sub

    Public Function Field(f As Object, name As String) As Object
        Return f.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    ''' <summary>Raises a control's event through its protected On method, e.g. OnClick.</summary>
    Public Sub Raise(c As Control, onMethod As String, e As EventArgs)
        GetType(Control).GetMethod(onMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Public Function Board(f As sudoku.Form1) As String
        Return String.Concat(f.Square.Skip(1).Select(Function(s) If(s.Text = "", " ", s.Text)))
    End Function
End Module
