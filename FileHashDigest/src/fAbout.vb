''' <summary>
''' About box that fills its labels from the application's assembly info and the three public
''' license strings. The box fades in when activated and fades out and closes when the form or any
''' of its labels or picture is clicked. Both fades are busy loops on the UI thread, so nothing else
''' on the form runs until they finish.
''' </summary>
Public Class fAbout


    ''' <summary>
    ''' The caller must set these before the form loads, because Load copies them into the labels
    ''' only once.
    ''' </summary>
    Public sSerial As String
    Public sKey As String
    Public sLevel As String

    Private Sub fAbout_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            Dim sw As DateTime = Now
            ' The step grows tenfold after each second without reaching full opacity, which keeps
            ' a slow fade short. On a 32-bit OS, opacity is set to 1 at once and the loop is
            ' skipped.
            Dim increment As Single = 0.00006
            If Environment.Is64BitOperatingSystem = False Then
                Opacity = 1
            End If

            Do While Opacity < 1
                Opacity = Opacity + increment
                If Now.Subtract(sw).TotalSeconds > 1 Then
                    increment = increment * 10
                    sw = Now
                End If
            Loop
        Catch ex As Exception
            ' If anything fails, the form is left fully opaque rather than partly faded.
            Opacity = 1
        End Try

    End Sub

    Private Sub fAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Errors are swallowed, so any label not reached keeps its designer text.
        Try
            lbAppName.Text = My.Application.Info.ProductName & " by " & My.Application.Info.CompanyName
            lbVersion.Text = "Version " & My.Application.Info.Version.ToString
            lbCopyRight.Text = My.Application.Info.Copyright
            lbSerial.Text = sSerial
            lbLicenseKey.Text = sKey
            lbLicenseLevel.Text = sLevel
            lbDescription.Text = My.Application.Info.Description

        Catch ex As Exception

        End Try
    End Sub

    Private Sub lbAppName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click, lbAppName.Click, lbCopyRight.Click, lbDescription.Click, lbLicenseKey.Click, lbLicenseLevel.Click, lbSerial.Click, lbVersion.Click, picCylaZa.Click
        Try
            Dim sw As DateTime = Now
            Dim increment As Single = 0.00003
            If Environment.Is64BitOperatingSystem = False Then
                Opacity = 0
            End If

            Do While Opacity > 0
                Opacity = Opacity - increment
                ' After 600 ms, opacity is forced to 0, so the fade-out ends within that time
                ' however small the step.
                If Now.Subtract(sw).TotalMilliseconds > 600 Then
                    Opacity = 0
                End If
            Loop
            Close()
        Catch ex As Exception
            ' The form still closes if the fade throws, so a click always dismisses it.
            Close()
        End Try

    End Sub

End Class
