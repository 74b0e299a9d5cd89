' Stand-in for WindowsHookLib, the Windows low-level keyboard hook, which this machine lacks (and
' under Mono no window receives the Menu key as Keys.Apps). InstallHook reads standard input on a
' background thread until its end, one key a line: "down <key>" or "up <key>", <key> a Keys name in
' any case. A key that no handler marks Handled passes on to other programs: it is written to
' standard output as "pass down A". A line it cannot read is skipped with a message on standard error.
' A key that KeyboardSimulator sends comes back through the hook first, as injected input does.
Namespace WindowsHookLib

    Public Class KeyboardEventArgs
        Inherits EventArgs

        Public Sub New(keyCode As Keys)
            Me.KeyCode = keyCode
        End Sub

        Public ReadOnly Property KeyCode As Keys
        Public Property Handled As Boolean
    End Class

    Public Class KeyboardHook

        Friend Shared ReadOnly Injected As New Concurrent.ConcurrentQueue(Of String)

        Public Event KeyDown(sender As Object, e As KeyboardEventArgs)
        Public Event KeyUp(sender As Object, e As KeyboardEventArgs)

        Public Sub InstallHook()
            Dim input As IO.TextReader = Console.In
            Dim reader As New Threading.Thread(Sub() ReadKeys(input))
            reader.IsBackground = True
            reader.Start()
        End Sub

        Private Sub ReadKeys(input As IO.TextReader)
            Dim line As String = NextLine(input)
            Do While line IsNot Nothing
                Dim words() As String = line.ToLowerInvariant().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                Dim key As Keys
                If words.Length = 2 AndAlso (words(0) = "down" OrElse words(0) = "up") AndAlso
                   [Enum].TryParse(words(1), True, key) AndAlso [Enum].IsDefined(GetType(Keys), key) Then
                    Dim e As New KeyboardEventArgs(key)
                    If words(0) = "down" Then RaiseEvent KeyDown(Me, e) Else RaiseEvent KeyUp(Me, e)
                    If Not e.Handled Then Console.WriteLine("pass " & words(0) & " " & key.ToString())
                Else
                    Console.Error.WriteLine("skipped, not ""down <key>"" or ""up <key>"": " & line)
                End If
                line = NextLine(input)
            Loop
        End Sub

        Private Function NextLine(input As IO.TextReader) As String
            Dim line As String = Nothing
            If Injected.TryDequeue(line) Then Return line
            Return input.ReadLine()
        End Function
    End Class
End Namespace
