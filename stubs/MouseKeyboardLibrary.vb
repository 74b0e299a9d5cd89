' Stand-in for MouseKeyboardLibrary. Injecting a key press into the system has no target on this
' machine, so KeyPress writes "KeyPress <key name>" to standard output instead.
Namespace MouseKeyboardLibrary

    Public Class KeyboardSimulator

        Public Shared Sub KeyPress(key As Keys)
            Console.WriteLine("KeyPress " & key.ToString())
        End Sub
    End Class
End Namespace
