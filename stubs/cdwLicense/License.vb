''' <summary>
''' STAND-IN for the maker's registration class, which cannot be had. Registration is always
''' refused: it writes nothing and tells the user so.
''' </summary>
Public Class License
    Public Sub Register(ByVal sAppPath As String, ByVal sRegPath As String, ByVal sProductName As String, ByVal sAppCode As String, ByVal bShowDialog As Boolean)
        MsgBox("Registration of " & sProductName & " is refused: no licence server can be reached.", MsgBoxStyle.Exclamation, "REGISTRATION")
    End Sub
End Class
