Imports System.Diagnostics
Imports System.IO

Public Class ProgramTests

    Private Shared Function XDoTool(ByVal args As String) As String
        Using p = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim text = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text.Trim()
        End Using
    End Function

    ''' <summary>The built program, started as a user starts it, refuses every activation code.</summary>
    <Fact>
    Sub StartAsksForActivationAndEndsAfterFourRefusedCodes()
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GeneralFileMerge.exe")
        Dim codes = 0, warnings = 0
        Using program = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory})
            Dim deadline = DateTime.Now.AddSeconds(90)
            Try
                While Not program.HasExited AndAlso DateTime.Now < deadline
                    Assert.Equal("", XDoTool("search --onlyvisible --name ""^General File Merge$"""))
                    Dim dialog = XDoTool("search --onlyvisible --name ""^Activation$""").Split(ControlChars.Lf)(0)
                    Dim message = XDoTool("search --onlyvisible --name ""^ERROR$""").Split(ControlChars.Lf)(0)
                    Dim answered = If(dialog <> "", dialog, message)
                    If answered = "" Then
                        Threading.Thread.Sleep(300)
                        Continue While
                    End If
                    Threading.Thread.Sleep(500)
                    If dialog <> "" Then
                        XDoTool("windowfocus --sync " & dialog & " type --delay 20 CODE")
                        XDoTool("key --window " & dialog & " Return")
                    Else
                        XDoTool("windowfocus --sync " & message & " key Return")
                    End If
                    ' An answer counts once its window has gone.
                    Dim until = DateTime.Now.AddSeconds(5)
                    While DateTime.Now < until AndAlso XDoTool("search --onlyvisible --name ""^(Activation|ERROR)$""").Contains(answered)
                        Threading.Thread.Sleep(100)
                    End While
                    If DateTime.Now < until Then
                        If dialog <> "" Then codes += 1 Else warnings += 1
                    End If
                End While
                Assert.True(program.HasExited, "the program still runs")
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
        Assert.Equal(4, codes)
        Assert.Equal(2, warnings)
    End Sub

    <Fact>
    Sub ExitAsksBeforeClosing()
        Dim f = Ui.NewForm()
        Assert.Equal({"Are you sure you want to Exit?"}, Ui.Answer(Sub() Ui.Click(f, "Button14"), DialogResult.No))
        Assert.False(f.IsDisposed)
        Ui.Answer(Sub() Ui.Click(f, "Button14"), DialogResult.Yes)
        Assert.True(f.IsDisposed)
        f = Ui.NewForm()
        Ui.Answer(Sub() Ui.Ctl(Of MenuItem)(f, "MenuItem2").PerformClick(), DialogResult.Yes)
        Assert.True(f.IsDisposed)
    End Sub

End Class
