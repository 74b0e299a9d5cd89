' Stand-in for MouseKeyboardLibrary. Injecting a key press into the system has no target on this
' machine, so KeyPress writes "KeyPress <key name>" to standard output, then hands the key's press
' and release to the stand-in hook, as the system does with injected input.
Namespace MouseKeyboardLibrary

    Public Class KeyboardSimulator

        Public Shared Sub KeyPress(key As Keys)
            Console.WriteLine("KeyPress " & key.ToString())
            WindowsHookLib.KeyboardHook.Injected.Enqueue("down " & key.ToString())
            WindowsHookLib.KeyboardHook.Injected.Enqueue("up " & key.ToString())
        End Sub
    End Class
End Namespace
