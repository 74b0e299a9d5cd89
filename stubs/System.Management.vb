' Stand-in for WMI (System.Management) and the one monitor it reports on: this machine has no WMI,
' and Mono's System.Management throws NotImplementedException. Only the members that frmInfo's
' getBrightness and setBrightness call. The monitor's brightness, 0 to 100, is kept in memory and
' starts at 100. In \\.\root\wmi, WmiMonitorBrightness has one instance whose CurrentBrightness is
' the level now, and WmiMonitorBrightnessMethods one whose WmiSetBrightness(timeout, level) sets it.
' Any other class, query or scope gives no instances.
Namespace System.Management

    Friend Module Monitor
        Friend Brightness As Integer = 100

        Friend Function Instances(scope As ManagementScope, className As String) As ManagementObjectCollection
            Dim found As New ManagementObjectCollection
            If scope IsNot Nothing AndAlso String.Equals(scope.Path, "\\.\root\wmi", StringComparison.OrdinalIgnoreCase) Then
                If String.Equals(className, "WmiMonitorBrightness", StringComparison.OrdinalIgnoreCase) Then
                    found.Add(New ManagementObject("WmiMonitorBrightness", New PropertyData("CurrentBrightness", CByte(Brightness))))
                ElseIf String.Equals(className, "WmiMonitorBrightnessMethods", StringComparison.OrdinalIgnoreCase) Then
                    found.Add(New ManagementObject("WmiMonitorBrightnessMethods"))
                End If
            End If
            Return found
        End Function
    End Module

    Public Class ManagementScope
        Friend ReadOnly Path As String

        Public Sub New(path As String)
            Me.Path = path
        End Sub
    End Class

    Public Class SelectQuery
        Friend ReadOnly QueryString As String

        Public Sub New(queryString As String)
            Me.QueryString = queryString
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Inherits ComponentModel.Component
        Private ReadOnly scope As ManagementScope, query As SelectQuery

        Public Sub New(scope As ManagementScope, query As SelectQuery)
            Me.scope = scope
            Me.query = query
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim found As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(query.QueryString, "^\s*SELECT\s+\*\s+FROM\s+(\w+)\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase)
            Return Monitor.Instances(scope, If(found.Success, found.Groups(1).Value, Nothing))
        End Function
    End Class

    Public Class ManagementClass
        Inherits ComponentModel.Component
        Private ReadOnly className As String

        Public Sub New(path As String)
            className = path
        End Sub

        Public Property Scope As ManagementScope

        Public Function GetInstances() As ManagementObjectCollection
            Return Monitor.Instances(Scope, className)
        End Function
    End Class

    Public Class ManagementObjectCollection
        Inherits Collections.ObjectModel.Collection(Of ManagementObject)
        Implements IDisposable

        Public Sub Dispose() Implements IDisposable.Dispose
            Clear()
        End Sub
    End Class

    Public Class ManagementObject
        Private ReadOnly className As String

        Friend Sub New(className As String, ParamArray properties() As PropertyData)
            Me.className = className
            Me.Properties = New PropertyDataCollection
            For Each p As PropertyData In properties
                Me.Properties.Add(p)
            Next
        End Sub

        ''' <summary>
        ''' The real System.Management.PropertyDataCollection can also be indexed by property name,
        ''' and ManagementObject has a string indexer, but this stub has neither: a property can
        ''' only be found by its position in Properties or by its Name.
        ''' </summary>
        Public ReadOnly Property Properties As PropertyDataCollection

        Public Function InvokeMethod(methodName As String, args() As Object) As Object
            ' The stub reads args(1) as the level, stores it at once and ignores args(0), the
            ' timeout, whatever its value, and it returns Nothing; any other method name on any
            ' class changes nothing.
            If className = "WmiMonitorBrightnessMethods" AndAlso methodName = "WmiSetBrightness" Then Monitor.Brightness = CInt(args(1))
            Return Nothing
        End Function
    End Class

    Public Class PropertyDataCollection
        Inherits Collections.ObjectModel.Collection(Of PropertyData)
    End Class

    Public Class PropertyData
        Friend Sub New(name As String, value As Object)
            Me.Name = name
            Me.Value = value
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Value As Object
    End Class
End Namespace
