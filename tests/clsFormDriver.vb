Imports System.Reflection
Imports File_Hash_Digest

''' <summary>
''' Test helper: starts the main form as the program does (shown, so its Activated event runs
''' StartApp), pumps its messages, answers the modal dialogs it opens and calls its private
''' members. Disposing closes the form.
''' </summary>
Friend Class clsFormDriver
    Implements IDisposable

    Public ReadOnly oForm As hashDigest
    ''' <summary>Results given, in order, to the message boxes and dialogs that open; OK when empty.</summary>
    Public ReadOnly cAnswers As New Queue(Of DialogResult)
    ''' <summary>Each modal form answered: its type name, caption and the text of its controls.</summary>
    Public ReadOnly cSeen As New List(Of String)
    Private WithEvents oTimer As New Timer With {.Interval = 50}

    Public Sub New()
        oForm = New hashDigest
        oTimer.Start()
        oForm.Show()
        oForm.Activate()
        fnWaitFor(Function() fnField("bFormInitialized"))
        fnWaitFor(Function() Not fnModalOpen())
    End Sub

    Private Function fnModalOpen() As Boolean
        Return Application.OpenForms.Cast(Of Form).Any(Function(f) f IsNot oForm AndAlso f.Modal)
    End Function

    Private Sub oTimer_Tick(sender As Object, e As EventArgs) Handles oTimer.Tick
        For Each oOpen As Form In Application.OpenForms.Cast(Of Form).ToList
            If oOpen Is oForm OrElse Not oOpen.Modal OrElse Not oOpen.Visible Then Continue For
            cSeen.Add(oOpen.GetType.Name & "|" & oOpen.Text & "|" & fnTexts(oOpen))
            If TypeOf oOpen Is frmLicenseWarning Then
                ' The warning screen closes on a click.
                GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oOpen, {EventArgs.Empty})
            Else
                oOpen.DialogResult = If(cAnswers.Count > 0, cAnswers.Dequeue, DialogResult.OK)
            End If
        Next
    End Sub

    Private Shared Function fnTexts(oParent As Control) As String
        Dim sText As String = ""
        For Each oChild As Control In oParent.Controls
            sText &= oChild.Text & "|" & fnTexts(oChild)
        Next
        Return sText
    End Function

    ''' <summary>Pumps messages until bDone answers True, failing after 20 seconds.</summary>
    Public Sub fnWaitFor(bDone As Func(Of Boolean))
        Dim dtStart As DateTime = Now
        Do Until bDone()
            If Now.Subtract(dtStart).TotalSeconds > 20 Then Throw New TimeoutException("The form did not get there.")
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Public Function fnField(sName As String) As Object
        Return GetType(hashDigest).GetField(sName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(oForm)
    End Function

    Public Function fnCall(sName As String, ParamArray aArgs() As Object) As Object
        Try
            Return GetType(hashDigest).GetMethod(sName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oForm, aArgs)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>Clicks a toolbar, menu or panel item and pumps until any dialog it opened is answered.</summary>
    Public Sub fnClick(oItem As Object)
        If TypeOf oItem Is ToolStripItem Then CType(oItem, ToolStripItem).PerformClick() Else CType(oItem, Button).PerformClick()
        Application.DoEvents()
        fnWaitFor(Function() Not fnModalOpen())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        oTimer.Stop()
        oForm.Close()
        oForm.Dispose()
        Application.DoEvents()
    End Sub
End Class
