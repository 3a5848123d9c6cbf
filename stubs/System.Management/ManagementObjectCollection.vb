''' <summary>
''' STAND-IN for WMI's ManagementObjectCollection: the rows a ManagementObjectSearcher found.
''' </summary>
Public Class ManagementObjectCollection
    Implements IEnumerable(Of ManagementObject), IDisposable

    Private ReadOnly cRows As List(Of ManagementObject)

    Friend Sub New(ByVal rows As List(Of ManagementObject))
        cRows = rows
    End Sub

    Public Function GetEnumerator() As IEnumerator(Of ManagementObject) Implements IEnumerable(Of ManagementObject).GetEnumerator
        Return cRows.GetEnumerator
    End Function

    Private Function GetEnumerator1() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
        Return cRows.GetEnumerator
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
