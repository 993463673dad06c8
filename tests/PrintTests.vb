Imports System.IO

Public Class PrintTests
    ''' <summary>Needs the default printer to be cups-pdf's, which writes each job to $HOME/PDF (.ci/run sets it up).</summary>
    <Fact>
    Public Sub PrintStrategiesPrintsEveryLineOfTheLogOnce()
        Dim pdfDir = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Directory.CreateDirectory(pdfDir)
        ' The new PDF is found as the file not present before the print.
        Dim before = Directory.GetFiles(pdfDir)
        Dim f = Start()
        ' 150 lines, more than one page holds, as checked at the end.
        f.RichTextBoxSolution.Text = String.Join(vbLf, Enumerable.Range(1, 150).Select(Function(n) "Line " & n & "."))
        Answer(DialogResult.Cancel)
        ' A cancelled print dialog prints nothing, so a single PDF is expected below.
        f.btnPrint.PerformClick()
        Answer(DialogResult.OK)
        f.mnuPrintStrategies.PerformClick()
        Dim pdf As String = Nothing
        Dim t = Now.AddSeconds(30)
        ' Polls every half second for up to 30 seconds.
        Do While pdf Is Nothing And Now < t
            Threading.Thread.Sleep(500)
            pdf = Directory.GetFiles(pdfDir).Except(before).SingleOrDefault()
        Loop
        ' Waits one more second so that a second job, if any, would show up in the count.
        Threading.Thread.Sleep(1000)
        Assert.Single(Directory.GetFiles(pdfDir).Except(before))
        Dim p = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("pdftotext", "-layout """ & pdf & """ -") With {.RedirectStandardOutput = True, .UseShellExecute = False})
        Dim text = p.StandardOutput.ReadToEnd()
        ' Splits on line feeds and form feeds (page breaks), then trims and drops blank lines,
        ' leaving the printed lines in order. Matching the full list shows no line was lost or
        ' repeated at a page break.
        Dim printed = text.Split({vbLf, vbFormFeed}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Trim()).Where(Function(l) l <> "")
        Assert.Equal(Enumerable.Range(1, 150).Select(Function(n) "Line " & n & "."), printed)
        ' More than one non-empty page.
        Assert.True(text.Split(vbFormFeed).Count(Function(page) page.Trim() <> "") > 1)
        f.Dispose()
    End Sub
End Class
