''' <summary>
''' One Name/Value entry of a setting file; the constructor splits the entry at its first split
''' character. An entry without one is all Name.
''' </summary>
Public Class clsSetting
    Public Name As String = ""
    Public Value As String = ""

    Public Sub New(ByVal sEntry As String, ByVal cSplitChar As Char)
        Dim iPos As Integer = sEntry.IndexOf(cSplitChar)
        If iPos = -1 Then
            Me.Name = sEntry
        Else
            Me.Name = sEntry.Substring(0, iPos)
            Me.Value = sEntry.Substring(iPos + 1)
        End If
    End Sub
End Class
