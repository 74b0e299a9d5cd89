' Console is process-wide, and the hook reads Console.In: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Feeds key lines to the stand-in hook of a frmInfo that Load has just started, and returns what
''' the program wrote. "down Pause" is never mapped, so its pass line marks the end of the input.
''' </summary>
Module Keyboard

    Function Feed(ParamArray lines() As String) As String
        Dim output As New IO.StringWriter
        Dim savedIn As IO.TextReader = Console.In, savedOut As IO.TextWriter = Console.Out
        Console.SetIn(New IO.StringReader(String.Join(vbLf, lines) & vbLf & "down Pause" & vbLf))
        Console.SetOut(output)
        Dim form As New frmInfo
        Try
            form.Show()
            Dim waited As Stopwatch = Stopwatch.StartNew()
            Do Until output.ToString().Contains("pass down Pause") OrElse waited.ElapsedMilliseconds > 10000
                Threading.Thread.Sleep(20)
            Loop
        Finally
            form.Dispose()
            Console.SetIn(savedIn)
            Console.SetOut(savedOut)
        End Try
        Return output.ToString().Replace(vbCr, "")
    End Function

    ''' <summary>Sets the monitor's brightness through WMI, as frmInfo.setBrightness does.</summary>
    Sub SetBrightness(level As Integer)
        Dim methods As New Management.ManagementClass("WmiMonitorBrightnessMethods")
        methods.Scope = New Management.ManagementScope("\\.\root\wmi")
        For Each instance As Management.ManagementObject In methods.GetInstances()
            instance.InvokeMethod("WmiSetBrightness", New Object() {CType(1, ULong), CType(level, Byte)})
        Next
    End Sub
End Module
