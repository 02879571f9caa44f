' Stand-in for System.Management (WMI), a Windows host service that Mono cannot query.
' It answers Win32_processor's processorId and Win32_BaseBoard's SerialNumber from this
' machine's machine-id, as upper-case hex, and throws where that can't be read.
Imports System.IO

Namespace System.Management

    Public Class SelectQuery
        Friend ClassName As String

        Public Sub New(ByVal className As String)
            Me.ClassName = className
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Private mQuery As SelectQuery

        Public Sub New(ByVal query As SelectQuery)
            mQuery = query
        End Sub

        Public Function [Get]() As ManagementObject()
            Dim id As String = ""
            For Each path As String In New String() {"/etc/machine-id", "/var/lib/dbus/machine-id"}
                If File.Exists(path) Then id = File.ReadAllText(path).Trim.ToUpperInvariant
                If id.Length >= 32 Then Exit For
            Next
            If id.Length < 32 OrElse Not Text.RegularExpressions.Regex.IsMatch(id, "^[0-9A-F]+$") Then
                Throw New InvalidOperationException("No machine-id to read " & mQuery.ClassName & " from.")
            End If
            ' Each class gets its own 16 hex digits, as a processor ID has.
            If String.Compare(mQuery.ClassName, "Win32_processor", True) = 0 Then
                Return New ManagementObject() {New ManagementObject("processorId", id.Substring(0, 16))}
            ElseIf String.Compare(mQuery.ClassName, "Win32_BaseBoard", True) = 0 Then
                Return New ManagementObject() {New ManagementObject("SerialNumber", id.Substring(16, 16))}
            End If
            Throw New InvalidOperationException("Not available: " & mQuery.ClassName)
        End Function
    End Class

    Public Class ManagementObject
        Private mName As String
        Private mValue As String

        Friend Sub New(ByVal name As String, ByVal value As String)
            mName = name
            mValue = value
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                If String.Compare(propertyName, mName, True) <> 0 Then Throw New InvalidOperationException("Not found: " & propertyName)
                Return mValue
            End Get
        End Property
    End Class

End Namespace
