''' <summary>
''' These tests drive a new frmInfo through Feed with Apps as the held key, and check three kinds of
''' output lines: "KeyPress" for keys the program sends, "pass" for keys no handler took, and the
''' brightness lines. A key the program sends comes back through the hook, so it also shows up as
''' pass lines. Monitor.Brightness is one shared value that lasts across tests, so each brightness
''' test sets it first.
''' </summary>
Public Class HotkeyTests

    <Fact>
    Sub VolumeAndMediaKeysWhileFnIsHeld()
        ' The order of sent matches the keys pressed: F10, F11 and F12 become the three volume
        ' keys, and F7, F8 and F9 become the three media keys.
        Dim output As String = Feed("down Apps", "down F10", "up F10", "down F11", "up F11", "down F12", "up F12",
                                    "down F7", "up F7", "down F8", "up F8", "down F9", "up F9", "up Apps")
        Dim sent() As String = {"VolumeMute", "VolumeDown", "VolumeUp", "MediaPreviousTrack", "MediaPlayPause", "MediaNextTrack"}
        Assert.Equal(sent.Select(Function(k) "KeyPress " & k), output.Split(CChar(vbLf)).Where(Function(l) l.StartsWith("KeyPress")))
        Assert.Contains("KeyDn : MUTE", output)
        ' Only the sent keys reach other programs, not the F-keys or the Menu key.
        Assert.Equal(sent.SelectMany(Function(k) {"pass down " & k, "pass up " & k}).Concat({"pass down Pause"}),
                     output.Split(CChar(vbLf)).Where(Function(l) l.StartsWith("pass")))
    End Sub

    <Fact>
    Sub FnTappedAloneIsSentAgainOnceAndEndsTheHold()
        ' The re-sent Apps passes down and up without starting a new hold, so the F10 that follows
        ' is not mapped and passes too.
        Dim output As String = Feed("down Apps", "up Apps", "down F10", "up F10")
        Assert.Equal("KeyPress Apps" & vbLf & "pass down Apps" & vbLf & "pass up Apps" & vbLf & "pass down F10" & vbLf & "pass up F10" & vbLf & "pass down Pause" & vbLf, output)
    End Sub

    <Fact>
    Sub UnmappedKeyWhileFnIsHeldIsHandedBack()
        ' A passes while Apps is held. F10 is still mapped after it. Because a key was pressed
        ' during the hold, releasing Apps sends no Apps.
        Dim output As String = Feed("down Apps", "down A", "up A", "down F10", "up Apps")
        Assert.StartsWith("pass down A" & vbLf & "pass up A" & vbLf & "KeyDn : MUTE" & vbLf & "KeyPress VolumeMute" & vbLf, output)
        Assert.DoesNotContain("KeyPress Apps", output)
    End Sub

    <Fact>
    Sub BrightnessDownStepsBySixAndStopsAtZero()
        ' F1 prints the value, then the target 6 lower, clamped at 0: 9 gives 3, 3 gives 0 (not
        ' -3), and at 0 the third press still asks for 0.
        SetBrightness(9)
        Dim output As String = Feed("down Apps", "down F1", "up F1", "down F1", "up F1", "down F1", "up F1", "up Apps")
        Assert.Equal({"Brightness Value is 9", "Change Brightness Value to 3", "Brightness Value is 3",
                      "Change Brightness Value to 0", "Brightness Value is 0", "Change Brightness Value to 0"},
                     output.Split(CChar(vbLf)).Where(Function(l) l.StartsWith("Brightness") OrElse l.StartsWith("Change")))
    End Sub

    <Fact>
    Sub BrightnessUpStepsBySixAndStopsAtHundred()
        ' F2 goes up by 6, clamped at 100: 91 gives 97, 97 gives 100 (not 103), and 100 stays 100.
        SetBrightness(91)
        Dim output As String = Feed("down Apps", "down F2", "up F2", "down F2", "up F2", "down F2", "up F2", "up Apps")
        Assert.Equal({"Brightness Value is 91", "Change Brightness Value to 97", "Brightness Value is 97",
                      "Change Brightness Value to 100", "Brightness Value is 100", "Change Brightness Value to 100"},
                     output.Split(CChar(vbLf)).Where(Function(l) l.StartsWith("Brightness") OrElse l.StartsWith("Change")))
    End Sub
End Class
