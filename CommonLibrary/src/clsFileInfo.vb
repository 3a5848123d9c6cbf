''' <summary>
''' One file found by modCommon.ScanFolder; the constructor takes its full path.
''' </summary>
Public Class clsFileInfo
    Public strPath As String = ""

    Public Sub New(ByVal newPath As String)
        Me.strPath = newPath
    End Sub
End Class
