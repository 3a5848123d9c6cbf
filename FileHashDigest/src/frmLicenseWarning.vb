''' <summary>
''' Warning form that closes itself when it or its logo, warning label or layout panel is clicked.
''' </summary>
Public Class frmLicenseWarning

    Private Sub fnClose(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click, LogoPictureBox.Click, lblWarning.Click, TableLayoutPanel1.Click
        Me.Close()
    End Sub

    Private Sub frmLicenseWarning_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If fAbout.InvokeRequired Then

        End If
    End Sub

End Class
