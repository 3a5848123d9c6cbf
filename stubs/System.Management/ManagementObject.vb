''' <summary>
''' STAND-IN for WMI's ManagementObject: one row, its properties read by name.
''' </summary>
Public Class ManagementObject
    Private ReadOnly cProperties As Dictionary(Of String, Object)

    Friend Sub New(ByVal properties As Dictionary(Of String, Object))
        cProperties = properties
    End Sub

    Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
        Get
            Return cProperties(propertyName)
        End Get
    End Property
End Class
