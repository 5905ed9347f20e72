' Stand-in for WMI (System.Management), which Mono does not implement. Only the members that
' K8101.GetPort calls. Win32_SerialPort is answered from the setting WMI_SERIAL_PORTS, a list of
' this machine's serial ports as "DeviceID=PNPDeviceID" separated by ";", and the query's
' WHERE ... LIKE clause is evaluated here.
Imports System.Text.RegularExpressions

Namespace System.Management

    Public Class ConnectionOptions
        Public Property EnablePrivileges As Boolean
    End Class

    Public Class ManagementScope
        Public ReadOnly Property Options As New ConnectionOptions

        Public Sub New(path As String)
        End Sub
    End Class

    Public Class ObjectQuery
        Public ReadOnly Property QueryString As String

        Public Sub New(query As String)
            QueryString = query
        End Sub
    End Class

    Public Class ManagementObject
        Private ReadOnly properties As Dictionary(Of String, Object)

        Friend Sub New(properties As Dictionary(Of String, Object))
            Me.properties = properties
        End Sub

        Default Public ReadOnly Property Item(propertyName As String) As Object
            Get
                Return properties(propertyName)
            End Get
        End Property
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable

        Private ReadOnly objects As List(Of ManagementObject)

        Friend Sub New(objects As List(Of ManagementObject))
            Me.objects = objects
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return objects.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return objects.GetEnumerator()
        End Function
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly query As ObjectQuery

        Public Sub New(scope As ManagementScope, query As ObjectQuery)
            Me.query = query
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            ' Only one query shape is understood, a LIKE filter on Win32_SerialPort. Real WMI runs
            ' any WQL query, but this stub throws for every other query.
            Dim parts As Match = Regex.Match(query.QueryString, "^SELECT \* FROM Win32_SerialPort WHERE (\w+) LIKE '(.*)'$", RegexOptions.IgnoreCase)
            If Not parts.Success Then Throw New ManagementException("Unsupported query: " & query.QueryString)
            ' WQL's LIKE: % is any run of characters, _ is one character.
            Dim pattern As String = "^" & Regex.Escape(parts.Groups(2).Value).Replace("%", ".*").Replace("_", ".") & "$"
            Dim found As New List(Of ManagementObject)
            For Each entry As String In If(Environment.GetEnvironmentVariable("WMI_SERIAL_PORTS"), "").Split(";"c)
                Dim fields() As String = entry.Split(New Char() {"="c}, 2)
                If fields.Length <> 2 Then Continue For
                Dim port As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) From {{"DeviceID", fields(0)}, {"PNPDeviceID", fields(1)}}
                If Regex.IsMatch(CStr(port(parts.Groups(1).Value)), pattern, RegexOptions.IgnoreCase) Then
                    found.Add(New ManagementObject(port))
                    ' Finding a port also starts the serial-event watch on it, which WMI itself
                    ' never does.
                    SerialEvents.Watch(fields(0))
                End If
            Next
            Return New ManagementObjectCollection(found)
        End Function
    End Class

    Public Class ManagementException
        Inherits Exception

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace
