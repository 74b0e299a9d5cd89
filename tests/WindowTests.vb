Public Class WindowTests

    ''' <summary>Shows a new frmInfo, as the program starts it, with no key input for its hook.</summary>
    Private Function ShowInfo() As frmInfo
        ' With an empty reader, the hook thread that Show starts reads end of input at once and
        ' stops, so no key lines from another test reach this form.
        Console.SetIn(New IO.StringReader(""))
        Dim form As New frmInfo
        form.Show()
        Return form
    End Function

    <Fact>
    Sub ProgramStartsWithTheHookInstalled()
        Dim info As New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "KeyhookTest.exe") & """")
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        info.RedirectStandardOutput = True
        info.EnvironmentVariables("MONO_WINFORMS_XIM_STYLE") = "disabled"
        Using program As Process = Process.Start(info)
            Try
                program.StandardInput.Write("down Apps" & vbLf & "down F12" & vbLf & "up F12" & vbLf & "up Apps" & vbLf)
                program.StandardInput.Flush()
                Dim lines As New List(Of String)
                ' ReadLine blocks until the program writes, so reading runs on a task and Wait
                ' bounds it at 30 seconds. Reading stops at "KeyPress VolumeUp" because the
                ' program keeps running afterwards.
                Dim reading = Threading.Tasks.Task.Run(
                    Sub()
                        Dim line As String = program.StandardOutput.ReadLine()
                        Do Until line Is Nothing
                            lines.Add(line)
                            If line = "KeyPress VolumeUp" Then Exit Do
                            line = program.StandardOutput.ReadLine()
                        Loop
                    End Sub)
                Assert.True(reading.Wait(30000), "no KeyPress VolumeUp; the program wrote: " & String.Join(" | ", lines))
                ' Exactly these two lines must come first: nothing else may be written before the
                ' key is sent.
                Assert.Equal({"KeyDn : VOLUME UP", "KeyPress VolumeUp"}, lines)
            Finally
                ' The program is ended here whether the assertions pass or fail, so it never
                ' outlives the test.
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Sub ClosingOnlyHidesTheWindowAndShowsTheBalloonTip()
        Dim form As frmInfo = ShowInfo()
        Dim balloon As Boolean = False
        AddHandler form.NotifyIcon1.BalloonTipShown, Sub() balloon = True
        form.Button1.PerformClick()
        Assert.False(form.Visible)
        Assert.False(form.IsDisposed)
        Assert.True(form.NotifyIcon1.Visible)
        Assert.True(balloon)
        ' Windows ending the session closes it for good.
        Dim shutDown As New FormClosingEventArgs(CloseReason.WindowsShutDown, False)
        ' OnFormClosing is protected, so it is called through reflection. When Cancel stays False,
        ' the form lets the shutdown close it.
        GetType(Form).GetMethod("OnFormClosing", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {shutDown})
        Assert.False(shutDown.Cancel)
        form.Dispose()
    End Sub

    <Fact>
    Sub SettingsMenuOpensTheSettingsWindow()
        Dim form As frmInfo = ShowInfo()
        form.설정SToolStripMenuItem.PerformClick()
        ' Single fails if no settings window is open, or more than one.
        Dim settings As frmSettings = Application.OpenForms.OfType(Of frmSettings)().Single()
        Assert.True(settings.Visible)
        settings.Dispose()
        form.Dispose()
    End Sub

    <Fact>
    Sub InfoMenuShowsTheHiddenWindowAgain()
        Dim form As frmInfo = ShowInfo()
        ' As the test above shows, closing only hides the form, so the menu item below can show it
        ' again.
        form.Close()
        form.HotkeyHooker정보AToolStripMenuItem.PerformClick()
        Assert.True(form.Visible)
        form.Dispose()
    End Sub

    <Fact>
    Sub ExitMenuEndsTheProgram()
        Dim form As frmInfo = ShowInfo()
        form.종료XToolStripMenuItem.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub
End Class
