''' <summary>
''' Checks the Help menu entries. The rules entry must start an external chm viewer on Rules.chm,
''' found by scanning process command lines under /proc. The Finkel dialog must show its label and
''' picture and then close. A missing PDF must give exactly one message box.
''' </summary>
Public Class HelpTests
    <Fact>
    Public Sub GameRulesOpensTheShippedHelpFileInAChmViewer()
        ' The variable names the viewer program that the help call starts, so the test knows which
        ' process to look for.
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", "xchm")
        Board.GameRulesToolStripMenuItem.PerformClick()
        Dim viewer = ""
        ' Each /proc entry's cmdline holds a process's arguments separated by NUL bytes. Turning
        ' them into spaces makes the line searchable and leaves a trailing space, which the
        ' EndsWith check below expects.
        Pump(Function()
                 viewer = IO.Directory.GetDirectories("/proc").Select(Function(p) IO.Path.Combine(p, "cmdline")) _
                     .Where(Function(f) IO.File.Exists(f)).Select(Function(f) IO.File.ReadAllText(f).Replace(vbNullChar, " ")) _
                     .FirstOrDefault(Function(c) c.Contains("xchm "))
                 Return viewer IsNot Nothing
             End Function, 10)
        ' The viewer is ended before asserting so it does not stay open after the test.
        Process.Start("pkill", "-x xchm").WaitForExit()
        ' The handler names Rules.chm beside the program that was started (here the test host).
        Assert.EndsWith("xchm " & IO.Path.Combine(IO.Path.GetDirectoryName(Environment.GetCommandLineArgs(0)), "Rules.chm") & " ", viewer)
        Dim shipped = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Rules.chm")
        ' chmls lists the archive's contents, so the shipped file must be shown to contain a
        ' Rules.html page.
        Dim chmls = Process.Start(New ProcessStartInfo("chmls", "list """ & shipped & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Assert.Contains(" /Rules.html", chmls.StandardOutput.ReadToEnd)
    End Sub

    <Fact>
    Public Sub FinkelDialogShowsHisPageAndCloses()
        Dim shown = ""
        Answering(Sub(f)
                      Dim d = CType(f, Finkel)
                      shown = d.Label2.Text
                      Assert.Equal(New Drawing.Size(250, 188), d.PictureBox1.Image.Size)
                      d.btn_close.PerformClick()
                  End Sub, Sub() Board.AboutProfessorIrvingFinkelToolStripMenuItem.PerformClick())
        Assert.StartsWith("Professor Irving Finkel", shown)
        Assert.Empty(Application.OpenForms.OfType(Of Finkel))
    End Sub

    <Fact>
    Public Sub MissingPdfIsReported()
        Dim pdf = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pente-grammai.pdf")
        ' The PDF is moved aside and always moved back in Finally, so later tests still find it.
        IO.File.Move(pdf, pdf & ".away")
        Try
            Seen.Clear()
            Answering(Sub(f) f.DialogResult = DialogResult.OK, Sub() Board.ProfessorFinkelsAgonGameToolStripMenuItem.PerformClick())
        Finally
            IO.File.Move(pdf & ".away", pdf)
        End Try
        Assert.Single(Seen, Function(s) s.StartsWith("The game says:: PDF file not found"))
    End Sub
End Class
