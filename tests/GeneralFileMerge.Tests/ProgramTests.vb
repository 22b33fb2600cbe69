''' <summary>
''' Tests of the program as a whole and of its menus. One test starts the built program under mono
''' and answers its windows with xdotool, and another checks the exit question. Others swap the
''' outside programs for recorder scripts, reached through PATH or MONO_HELP_VIEWER, so the tutorial
''' and help items can be checked by the path each hands over. The About box is read and closed
''' through Ui.Answer.
''' </summary>
Public Class ProgramTests

    Private Shared Function XDoTool(ByVal args As String) As String
        ' The timeout wrapper stops a stuck xdotool call after ten seconds; the trimmed output
        ' holds the window ids, one per line.
        Using p = Process.Start(New ProcessStartInfo("timeout", "10 xdotool " & args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim text = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text.Trim()
        End Using
    End Function

    ''' <summary>
    ''' The built program, started as a user starts it, refuses every activation code: each dialog
    ''' (a new window every time it shows) is answered once, and the main window never shows.
    ''' </summary>
    <Fact>
    Sub StartAsksForActivationAndEndsAfterFourRefusedCodes()
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GeneralFileMerge.exe")
        ' The sets hold the window ids already answered, so a window found on several polls is
        ' answered only once.
        Dim codes As New HashSet(Of String), warnings As New HashSet(Of String)
        Using program = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
            Dim deadline = DateTime.Now.AddSeconds(90)
            Try
                While Not program.HasExited AndAlso DateTime.Now < deadline
                    ' At no poll may the main window be visible.
                    Assert.Equal("", XDoTool("search --onlyvisible --name ""^General File Merge$"""))
                    For Each w In XDoTool("search --onlyvisible --name ""^Activation$""").Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                        If codes.Add(w) Then
                            ' The short pause gives a new window time to accept input before the
                            ' keys are typed.
                            Threading.Thread.Sleep(500)
                            XDoTool("windowfocus --sync " & w & " type --delay 20 CODE")
                            XDoTool("windowfocus --sync " & w & " key Return")
                        End If
                    Next
                    ' ERROR windows are only dismissed with Return.
                    For Each w In XDoTool("search --onlyvisible --name ""^ERROR$""").Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                        If warnings.Add(w) Then
                            Threading.Thread.Sleep(500)
                            XDoTool("windowfocus --sync " & w & " key Return")
                        End If
                    Next
                    Threading.Thread.Sleep(200)
                End While
                Assert.True(program.HasExited, "the program still runs")
            Finally
                ' A program still running at the deadline is killed so that it outlives neither
                ' the test nor the run.
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
        ' Four activation windows and two ERROR windows appeared before the program ended by
        ' itself.
        Assert.Equal(4, codes.Count)
        Assert.Equal(2, warnings.Count)
    End Sub

    <Fact>
    Sub ExitAsksBeforeClosing()
        Dim f = Ui.NewForm()
        ' No leaves the form open, while Yes closes and disposes it.
        Assert.Equal({"Are you sure you want to Exit?"}, Ui.Answer(Sub() Ui.Click(f, "Button14"), DialogResult.No))
        Assert.False(f.IsDisposed)
        Ui.Answer(Sub() Ui.Click(f, "Button14"), DialogResult.Yes)
        Assert.True(f.IsDisposed)
        f = Ui.NewForm()
        ' The exit menu item asks the same question.
        Ui.Answer(Sub() Ui.Ctl(Of MenuItem)(f, "MenuItem2").PerformClick(), DialogResult.Yes)
        Assert.True(f.IsDisposed)
    End Sub

    ''' <summary>Writes a script of that name in the current folder that records its first argument; returns the record's path.</summary>
    Private Shared Function Recorder(ByVal name As String) As String
        Dim record = Path.Combine(Environment.CurrentDirectory, name & ".txt")
        ' The script writes its first argument to the record file, which Recorded then reads.
        File.WriteAllText(name, "#!/bin/sh" & vbLf & "echo ""$1"" > """ & record & """" & vbLf)
        ' chmod makes the script runnable, as both PATH and MONO_HELP_VIEWER need.
        Process.Start("chmod", "+x " & name).WaitForExit()
        Return record
    End Function

    ''' <summary>Waits, at most ten seconds, for the recorder to write, and returns what it recorded.</summary>
    Private Shared Function Recorded(ByVal record As String) As String
        Dim until = DateTime.Now.AddSeconds(10)
        ' The program may start the recorder after the click returns, so this waits for a record
        ' that exists and is not empty.
        While (Not File.Exists(record) OrElse New FileInfo(record).Length = 0) AndAlso DateTime.Now < until
            Threading.Thread.Sleep(100)
        End While
        Return File.ReadAllText(record).Trim()
    End Function

    ''' <summary>
    ''' Each tutorial item hands its page in the program's folder to xdg-open, here a recorder put
    ''' first on PATH; the page must ship beside the program.
    ''' </summary>
    <Fact>
    Sub TutorialsHandTheirPageToTheBrowser()
        Dim f = Ui.NewForm()
        Dim record = Recorder("xdg-open")
        Dim path0 = Environment.GetEnvironmentVariable("PATH")
        ' The current folder goes first on PATH so that the recorder is found before any real
        ' xdg-open.
        Environment.SetEnvironmentVariable("PATH", Environment.CurrentDirectory & ":" & path0)
        Try
            For Each item In {"MenuItem8|Create", "MenuItem9|Merge", "MenuItem10|Join"}
                ' Each item's record is deleted first so that the wait cannot pick up the last
                ' item's page.
                File.Delete(record)
                Ui.Ctl(Of MenuItem)(f, item.Split("|"c)(0)).PerformClick()
                Dim page = item.Split("|"c)(1) & " Files Video Tutorial.htm"
                Assert.Equal(Path.Combine(Application.StartupPath, page), Recorded(record))
                ' The page beside the test assembly must contain a list item, which shows that
                ' real content was shipped.
                Assert.Contains("<li>", File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, page)))
            Next
        Finally
            ' PATH is restored even when an assertion fails, so later tests see the usual
            ' programs.
            Environment.SetEnvironmentVariable("PATH", path0)
        End Try
    End Sub

    ''' <summary>Help hands the help file beside the program to the CHM viewer that MONO_HELP_VIEWER names, here a recorder.</summary>
    <Fact>
    Sub HelpHandsTheHelpFileToTheViewer()
        Dim f = Ui.NewForm()
        Dim record = Recorder("viewer")
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Path.Combine(Environment.CurrentDirectory, "viewer"))
        Try
            ' No message box appears when the viewer is found.
            Assert.Empty(Ui.Answer(Sub() Ui.Ctl(Of MenuItem)(f, "MenuItem4").PerformClick()))
        Finally
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Nothing)
        End Try
        Assert.Equal(Path.Combine(Application.StartupPath, "Mergemaster1.chm"), Recorded(record))
        Assert.True(File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Mergemaster1.chm")), "no help file beside the program")
    End Sub

    <Fact>
    Sub AboutShowsNameAndVersionAndOkClosesIt()
        Dim f = Ui.NewForm()
        Dim label As String = Nothing, closed As Boolean
        Ui.Answer(Sub() Ui.Ctl(Of MenuItem)(f, "MenuItem5").PerformClick(),
                  Sub(dialog)
                      label = Ui.Ctl(Of Label)(dialog, "Label1").Text
                      Ui.Ctl(Of Button)(dialog, "Button1").PerformClick()
                      ' Visibility is read inside the dialog callback, where the dialog can still
                      ' be reached after OK.
                      closed = Not dialog.Visible
                  End Sub)
        ' The label holds the product name and the first three parts of the assembly version.
        Assert.Equal("General File Merge " & GetType(Form1).Assembly.GetName().Version.ToString(3), label)
        Assert.True(closed, "OK left the About box open")
    End Sub

End Class
