''' <summary>
''' STAND-IN for WMI's SelectQuery (WMI is a Windows service): names the class whose rows are
''' asked for.
''' </summary>
Public Class SelectQuery
    Friend ReadOnly sClassName As String

    Public Sub New(ByVal className As String)
        sClassName = className
    End Sub
End Class
