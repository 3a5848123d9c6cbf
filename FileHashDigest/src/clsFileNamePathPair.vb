''' <summary>
''' Holds a file's name and its path as two public strings.
''' </summary>
Public Class clsFileNamePathPair
    Public strName As String = ""
    Public strPath As String = ""

    Public Sub New(ByVal newName As String, ByVal newPath As String)
        Me.strName = newName
        Me.strPath = newPath
    End Sub

    'This is for convenient viewing while debugging.
    Public Overrides Function ToString() As String
        ' Formats a pair as, for example, "a.txt  -  (C:\a.txt)".
        Return Me.strName & "  -  (" & Me.strPath & ")"
    End Function
End Class
