' Stand-in for WMI (System.Management), which Mono does not implement. It holds only what
' DetectUSB calls, and answers its two queries from a plain-text PnP device table named by the
' environment variable QUARORIO_PNP_TABLE: one device a line, its device id, a tab, its name.
' The repeater stand-in adds its line when it is plugged in and removes it when it is pulled.
Namespace System.Management

    Public Class ManagementObjectSearcher
        Private ReadOnly Query As String

        Public Sub New(ByVal queryString As String)
            Query = queryString
        End Sub

        ''' <summary>
        ''' A WMI query takes tens of milliseconds on Windows; this one takes as long, so a caller
        ''' that polls in a loop does not spin.
        ''' </summary>
        Public Function [Get]() As ManagementObjectCollection
            Threading.Thread.Sleep(50)
            Dim found As New List(Of ManagementObject)
            Dim where As Integer = Query.IndexOf(" Where DeviceID = '", StringComparison.OrdinalIgnoreCase)
            Dim wanted As String = Nothing
            If where >= 0 Then
                ' WQL doubles each backslash inside a string literal.
                wanted = Query.Substring(where + 19).TrimEnd("'"c).Replace("\\", "\")
            End If
            For Each device In ReadTable()
                If Query.IndexOf("Win32_USBControllerDevice", StringComparison.OrdinalIgnoreCase) >= 0 Then
                    Dim link As New ManagementObject
                    link.Properties.Add("Dependent", "\\LOCALHOST\root\cimv2:Win32_PnPEntity.DeviceID=""" & device.Key.Replace("\", "\\") & """")
                    found.Add(link)
                ElseIf wanted IsNot Nothing AndAlso String.Equals(device.Key, wanted, StringComparison.OrdinalIgnoreCase) Then
                    Dim entity As New ManagementObject
                    entity.Properties.Add("DeviceID", device.Key)
                    entity.Properties.Add("Name", device.Value)
                    found.Add(entity)
                End If
            Next
            Return New ManagementObjectCollection(found)
        End Function

        Private Shared Function ReadTable() As List(Of KeyValuePair(Of String, String))
            Dim table As New List(Of KeyValuePair(Of String, String))
            Dim path As String = Environment.GetEnvironmentVariable("QUARORIO_PNP_TABLE")
            If String.IsNullOrEmpty(path) OrElse Not IO.File.Exists(path) Then Return table
            Dim lines As New List(Of String)
            Try
                ' Shared for writing, so the stand-in that plugs a device in can change it meanwhile.
                Using reader As New IO.StreamReader(New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite Or IO.FileShare.Delete))
                    Do While Not reader.EndOfStream
                        lines.Add(reader.ReadLine())
                    Loop
                End Using
            Catch ex As IO.IOException
                Return table
            End Try
            For Each line In lines
                Dim parts As String() = line.Split(ControlChars.Tab)
                If parts.Length >= 2 Then table.Add(New KeyValuePair(Of String, String)(parts(0), parts(1)))
            Next
            Return table
        End Function
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable

        Private ReadOnly Items As List(Of ManagementObject)

        Friend Sub New(ByVal objects As List(Of ManagementObject))
            Items = objects
        End Sub

        Public Function GetEnumerator() As ManagementObjectEnumerator
            Return New ManagementObjectEnumerator(Items)
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Class ManagementObjectEnumerator
            Implements IEnumerator, IDisposable

            Private ReadOnly Items As List(Of ManagementObject)
            Private Index As Integer = -1

            Friend Sub New(ByVal objects As List(Of ManagementObject))
                Items = objects
            End Sub

            Public ReadOnly Property Current As ManagementBaseObject
                Get
                    Return Items(Index)
                End Get
            End Property

            Private ReadOnly Property Current1 As Object Implements IEnumerator.Current
                Get
                    Return Current
                End Get
            End Property

            Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
                Index += 1
                Return Index < Items.Count
            End Function

            Public Sub Reset() Implements IEnumerator.Reset
                Index = -1
            End Sub

            ' For Each disposes the enumerator when it ends.
            Public Sub Dispose() Implements IDisposable.Dispose
            End Sub
        End Class
    End Class

    Public Class ManagementBaseObject
        Public ReadOnly Property Properties As New PropertyDataCollection

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return Properties(propertyName).Value
            End Get
        End Property
    End Class

    Public Class ManagementObject
        Inherits ManagementBaseObject
    End Class

    Public Class PropertyDataCollection
        Private ReadOnly Items As New Dictionary(Of String, PropertyData)(StringComparer.OrdinalIgnoreCase)

        Friend Sub Add(ByVal name As String, ByVal value As Object)
            Items(name) = New PropertyData(value)
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As PropertyData
            Get
                Return Items(propertyName)
            End Get
        End Property
    End Class

    Public Class PropertyData
        Public ReadOnly Property Value As Object

        Friend Sub New(ByVal data As Object)
            Value = data
        End Sub
    End Class
End Namespace
