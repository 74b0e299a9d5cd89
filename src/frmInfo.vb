' Turns a chosen hold key into a modifier through a global keyboard hook installed on Load. While
' the key is held, mapped keys are swallowed and replaced by simulated volume or media key
' presses, or by a WMI brightness change of 6. KeyDown and KeyUp share FnKeyDown, didSth and
' FnKeyResent, so a lone tap of the hold key is swallowed on the way down and sent again on
' release. Brightness is read and written through delegates over the WMI monitor brightness
' classes. A user close only hides the window, and the exit menu item ends the application.
Imports WMIBrightnessControl

Public Class frmInfo

    ''' <summary>
    ''' WithEvents wires this hook's KeyDown and KeyUp to the handlers below; no key reaches them
    ''' before InstallHook runs in Load.
    ''' </summary>
    Private WithEvents kHook As New WindowsHookLib.KeyboardHook

    Private testBrt As New CurrentBrightness

    '변수 목록
    Dim FnKeyCode As Object = Keys.Apps, MuteKey As Object = Keys.F10, VoDnKey As Object = Keys.F11, VoUpKey As Object = Keys.F12, _
        MultiPrev As Object = Keys.F7, MultiPlay As Object = Keys.F8, MultiNext As Object = Keys.F9, _
        BrightDn As Object = Keys.F1, BrightUp As Object = Keys.F2, FnKeyDown As Object = False

    ''' <summary>
    ''' The delegates wrap getBrightness and setBrightness. Each BeginInvoke is followed at once by
    ''' EndInvoke, so the hook handler still waits for the WMI call, and the read always finishes
    ''' before the write.
    ''' </summary>
    Private Delegate Function DelegateWMIGet() As Integer
    Private Delegate Function DelegateWMISet(ByVal v As Integer)
    Dim getWMIDel As New DelegateWMIGet(AddressOf getBrightness)
    Dim setWMIDel As New DelegateWMISet(AddressOf setBrightness)

    ''' <summary>
    ''' True once any shortcut fires during the current hold. KeyUp reads it to decide whether to
    ''' send the hold key again.
    ''' </summary>
    Dim didSth As Boolean
    ''' <summary>
    ''' Set when KeyUp sends FnKeyCode again, until that press and release have passed the hook.
    ''' </summary>
    Dim FnKeyResent As Boolean
    ''' <summary>
    ''' Only the exit menu item sets this. Until then, a close by the user just hides the form.
    ''' </summary>
    Dim EndPoint As Boolean = False

    Dim sBrtThd As System.Threading.Thread, gBrtThd As System.Threading.Thread

    Private Sub frmInfo_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only UserClosing is cancelled, so closes of any other reason go ahead. Button1 also ends
        ' up here through Me.Close.
        If EndPoint = False AndAlso e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
            ' The balloon stays for 3000 ms.
            Me.NotifyIcon1.ShowBalloonTip(3000, "Windows Hotkey Hooker", "창을 닫아도 계속 실행됩니다.", ToolTipIcon.Info)
        End If
    End Sub

    ''' <summary>
    ''' Until this runs no key is intercepted.
    ''' </summary>
    Private Sub frmInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '후킹 시작
        kHook.InstallHook()
    End Sub

    ''' <summary>
    ''' FnKeyCode itself is swallowed, except the press that KeyUp sends again. Pressing it starts a
    ''' hold and clears didSth.
    ''' </summary>
    Private Sub kHook_KeyDown(sender As Object, e As WindowsHookLib.KeyboardEventArgs) Handles kHook.KeyDown

        Select Case e.KeyCode
            Case FnKeyCode
                ' The resent press must reach other applications, so it is not handled and does
                ' not start a hold.
                If FnKeyResent Then Exit Sub
                e.Handled = True
                FnKeyDown = True
                didSth = False
                Exit Sub
        End Select

        If FnKeyDown Then
            ' Keys are swallowed by default during a hold; Case Else lets unmapped keys through.
            e.Handled = True
            Select Case e.KeyCode
                Case MuteKey
                    '소리 끄기
                    Me.writeLog("KeyDn : MUTE")
                    MouseKeyboardLibrary.KeyboardSimulator.KeyPress(Windows.Forms.Keys.VolumeMute)
                    didSth = True
                Case VoDnKey
                    '음량 내리기
                    Me.writeLog("KeyDn : VOLUME DOWN")
                    MouseKeyboardLibrary.KeyboardSimulator.KeyPress(Windows.Forms.Keys.VolumeDown)
                    didSth = True
                Case VoUpKey
                    '음량 높이기
                    Me.writeLog("KeyDn : VOLUME UP")
                    MouseKeyboardLibrary.KeyboardSimulator.KeyPress(Windows.Forms.Keys.VolumeUp)
                    didSth = True
                Case MultiPrev
                    '이전 곡
                    Me.writeLog("KeyDn : PREV")
                    MouseKeyboardLibrary.KeyboardSimulator.KeyPress(Windows.Forms.Keys.MediaPreviousTrack)
                    didSth = True
                Case MultiPlay
                    '일시정지
                    Me.writeLog("KeyDn : PLAY")
                    MouseKeyboardLibrary.KeyboardSimulator.KeyPress(Windows.Forms.Keys.MediaPlayPause)
                    didSth = True
                Case MultiNext
                    '다음 곡
                    Me.writeLog("KeyDn : NEXT")
                    MouseKeyboardLibrary.KeyboardSimulator.KeyPress(Windows.Forms.Keys.MediaNextTrack)
                    didSth = True
                Case BrightDn
                    Dim Br As Integer = Me.getWMIDel.EndInvoke(Me.getWMIDel.BeginInvoke(Nothing, ""))
                    Me.writeLog("Brightness Value is " & Br)
                    ' Lowers by 6 and clamps at 0, e.g. 40 becomes 34 and 3 becomes 0. When
                    ' getBrightness finds no monitor it returns -1, which becomes 0 here.
                    Br = If(Br - 6 >= 0, Br - 6, 0)
                    Me.writeLog("Change Brightness Value to " & Br)
                    ' BeginInvoke takes the value, then a callback (none) and a state object.
                    Me.setWMIDel.EndInvoke(Me.setWMIDel.BeginInvoke(Br, Nothing, ""))
                    Me.writeLog("KeyDn : BRIGHT DOWN")
                    didSth = True
                Case BrightUp
                    '화면 밝게 빠른 변환 방법
                    Dim Br As Integer = Me.getWMIDel.EndInvoke(Me.getWMIDel.BeginInvoke(Nothing, ""))
                    Me.writeLog("Brightness Value is " & Br)
                    ' Raises by 6 and clamps at 100, e.g. 97 becomes 100; a -1 from getBrightness
                    ' becomes 5.
                    Br = If(Br + 6 <= 100, Br + 6, 100)
                    Me.writeLog("Change Brightness Value to " & Br)
                    Me.setWMIDel.EndInvoke(Me.setWMIDel.BeginInvoke(Br, Nothing, ""))
                    Me.writeLog("KeyDn : BRIGHT UP")
                    didSth = True
                Case Else
                    e.Handled = False
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Calls WmiSetBrightness on every WmiMonitorBrightnessMethods instance in root\wmi. It returns
    ''' Nothing only so that it matches DelegateWMISet.
    ''' </summary>
    Private Function setBrightness(ByVal v As Integer)
        Dim objMonitorMethods As Management.ManagementClass = New Management.ManagementClass("WmiMonitorBrightnessMethods")  '제어
        objMonitorMethods.Scope = New Management.ManagementScope("\\.\root\wmi")
        Dim objMonitorMethodsCollection As Management.ManagementObjectCollection = objMonitorMethods.GetInstances

        For Each objMonitorMethodsInstance As Management.ManagementObject In objMonitorMethodsCollection
            ' The first argument, 1, is the timeout. CType to Byte throws OverflowException
            ' outside 0 to 255, and the callers keep v within 0 to 100.
            Dim args() As Object = {CType(1, ULong), CType(v, Byte)}
            objMonitorMethodsInstance.InvokeMethod("WmiSetBrightness", args)
        Next
        objMonitorMethodsCollection.Dispose()
        objMonitorMethods.Dispose()

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns CurrentBrightness of the first WmiMonitorBrightness instance that has it, or -1 when
    ''' no instance has one.
    ''' </summary>
    Private Function getBrightness() As Integer
        Dim currentBrightnessScope As New Management.ManagementScope("\\.\root\wmi")
        Dim GetQuery As New Management.SelectQuery("SELECT * FROM WmiMonitorBrightness")
        Dim currentBrightnessSearcher As New Management.ManagementObjectSearcher(currentBrightnessScope, GetQuery)
        Dim currentBrightnessCollection As Management.ManagementObjectCollection = currentBrightnessSearcher.Get()

        Dim Br As Integer

        For Each currentBrightnessInstance As Management.ManagementObject In currentBrightnessCollection
            For Each pr As Management.PropertyData In currentBrightnessInstance.Properties
                If pr.Name = "CurrentBrightness" Then
                    Br = Int(pr.Value.ToString)
                    ' Leaves both loops, so only the first monitor found is read.
                    GoTo end2
                End If
            Next
        Next
        currentBrightnessCollection.Dispose()
        currentBrightnessSearcher.Dispose()
        Return -1
' Both exits dispose the same collection and searcher before returning.
end2:
        currentBrightnessCollection.Dispose()
        currentBrightnessSearcher.Dispose()
        Return Br
    End Function

    ''' <summary>
    ''' Releasing FnKeyCode ends the hold. If no shortcut fired during it, the swallowed key is sent
    ''' again as a single press.
    ''' </summary>
    Private Sub kHook_KeyUp(sender As Object, e As WindowsHookLib.KeyboardEventArgs) Handles kHook.KeyUp
        Select Case e.KeyCode
            Case FnKeyCode
                ' This release belongs to the press sent below. Clearing the flag lets the next
                ' real press start a hold again.
                If FnKeyResent Then
                    FnKeyResent = False
                    Exit Sub
                End If
                e.Handled = True
                FnKeyDown = False
                If Not didSth Then
                    ' Set before the simulated press so that, when that press reaches the hook,
                    ' KeyDown lets it through and KeyUp clears the flag. For example, tapping the
                    ' hold key alone swallows both events and sends one press, while the hold key
                    ' plus F10 mutes and sends nothing.
                    FnKeyResent = True
                    MouseKeyboardLibrary.KeyboardSimulator.KeyPress(FnKeyCode)
                End If
                Exit Sub
        End Select

        ' Releases of mapped keys during a hold are swallowed to match their swallowed presses. If
        ' the hold key is released first, FnKeyDown is False and the later release passes through.
        If FnKeyDown Then
            e.Handled = True
            Select Case e.KeyCode
                Case MuteKey
                    '소리 끄기
                    Me.writeLog("KeyUp : MUTE")
                Case VoDnKey
                    '음량 내리기
                    Me.writeLog("KeyDn : VOLUME DOWN")
                Case VoUpKey
                    '음량 높이기
                    Me.writeLog("KeyDn : VOLUME UP")
                Case MultiPrev
                    '이전 곡
                    Me.writeLog("KeyDn : PREV")
                Case MultiPlay
                    '일시정지
                    Me.writeLog("KeyDn : PLAY")
                Case MultiNext
                    '다음 곡
                    Me.writeLog("KeyDn : NEXT")
                Case BrightDn
                    Me.writeLog("KeyDn : BRIGHT DOWN")
                Case BrightUp
                    Me.writeLog("KeyDn : BRIGHT UP")
                Case Else
                    e.Handled = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Logs to the console only. It has no Return, so it returns Nothing.
    ''' </summary>
    Private Function writeLog(ByVal str As String)
        Console.WriteLine(str)
    End Function

    Private Sub 종료XToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 종료XToolStripMenuItem.Click
        ' Set before Application.Exit so that the FormClosing check does not hide the form instead
        ' of closing it.
        EndPoint = True
        Application.Exit()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("http://twitter.com/hotkeymaker")
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' This goes through FormClosing, so a user click hides the window rather than ending the
        ' program.
        Me.Close()
    End Sub

    Private Sub 설정SToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 설정SToolStripMenuItem.Click
        ' Uses the default instance of frmSettings.
        frmSettings.Show()
    End Sub

    Private Sub HotkeyHooker정보AToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HotkeyHooker정보AToolStripMenuItem.Click
        ' Brings back this form after it was hidden by a close.
        Me.Show()
    End Sub
End Class
