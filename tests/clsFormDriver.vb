Imports System.Reflection
Imports File_Hash_Digest

''' <summary>
''' Test helper: starts the main form as the program does (shown, so its Activated event runs
''' StartApp), pumps its messages, answers the modal dialogs it opens and calls its private
''' members. One form serves all the program's tests, as one user session; disposing closes it.
''' All of it runs on one UI thread, through fnOnUI.
''' </summary>
Public Class clsFormDriver
    Implements IDisposable

    Private Shared ReadOnly cWork As New Concurrent.BlockingCollection(Of Action)
    Private Shared ReadOnly oUIThread As Threading.Thread = fnStartUIThread()

    Private Shared Function fnStartUIThread() As Threading.Thread
        Dim oThread As New Threading.Thread(Sub()
                                                For Each oWork As Action In cWork.GetConsumingEnumerable
                                                    oWork()
                                                Next
                                            End Sub)
        oThread.IsBackground = True
        oThread.SetApartmentState(Threading.ApartmentState.STA)
        oThread.Start()
        Return oThread
    End Function

    ''' <summary>Runs oWork on the UI thread and waits for it, passing on what it throws.</summary>
    Public Shared Sub fnOnUI(oWork As Action)
        Dim oError As Exception = Nothing
        Using oDone As New Threading.ManualResetEventSlim
            cWork.Add(Sub()
                          Try
                              oWork()
                          Catch ex As Exception
                              oError = ex
                          End Try
                          oDone.Set()
                      End Sub)
            oDone.Wait()
        End Using
        If oError IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(oError).Throw()
    End Sub

    Public oForm As hashDigest
    ''' <summary>Results given, in order, to the message boxes and dialogs that open; OK when empty.</summary>
    Public ReadOnly cAnswers As New Queue(Of DialogResult)
    ''' <summary>Each modal form answered: its type name, caption and the text of its controls.</summary>
    Public ReadOnly cSeen As New List(Of String)
    Private WithEvents oTimer As New Timer With {.Interval = 50}

    Private ReadOnly bKeyExisted As Boolean = fnKeyExists()

    Public Shared Function fnKeyExists() As Boolean
        Return CommonLibrary.modCommon.RegKeyExists(CommonLibrary.modCommon.prREG_LOCAL_MACHINE, hashDigest.sRegPath, Environment.Is64BitOperatingSystem)
    End Function

    Public Sub New()
        fnOnUI(AddressOf fnStart)
    End Sub

    Private Sub fnStart()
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
                Dim oAnswer As DialogResult = If(cAnswers.Count > 0, cAnswers.Dequeue, DialogResult.OK)
                ' A file dialog takes its OK only from its own accept button.
                If oAnswer = DialogResult.OK AndAlso oOpen.AcceptButton IsNot Nothing Then oOpen.AcceptButton.PerformClick() Else oOpen.DialogResult = oAnswer
            End If
        Next
    End Sub

    Private Shared Function fnTexts(oParent As Control) As String
        Dim sText As String = ""
        For Each oChild As Control In oParent.Controls
            sText &= oChild.Text & If(TypeOf oChild Is PictureBox AndAlso CType(oChild, PictureBox).Image IsNot Nothing, "[image]", "") & "|" & fnTexts(oChild)
        Next
        Return sText
    End Function

    ''' <summary>Pumps messages until bDone answers True, failing after iSeconds.</summary>
    Public Shared Sub fnWaitFor(bDone As Func(Of Boolean), Optional iSeconds As Integer = 20)
        Dim dtStart As DateTime = Now
        Do Until bDone()
            If Now.Subtract(dtStart).TotalSeconds > iSeconds Then Throw New TimeoutException("The form did not get there.")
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
        cSeen.Clear()
        If TypeOf oItem Is ToolStripItem Then CType(oItem, ToolStripItem).PerformClick() Else CType(oItem, Button).PerformClick()
        Application.DoEvents()
        fnWaitFor(Function() Not fnModalOpen())
    End Sub

    ''' <summary>Raises a control's event through its protected On... method, as a user's action does.</summary>
    Public Sub fnRaise(oControl As Control, sMethod As String, oArgs As EventArgs)
        oControl.GetType.GetMethod(sMethod, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {oArgs.GetType}, Nothing).Invoke(oControl, {oArgs})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fnOnUI(AddressOf fnClose)
        If Not bKeyExisted Then Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\\Custom BrideLor", False)
    End Sub

    Public Sub fnClose()
        oTimer.Stop()
        If Not oForm.IsDisposed Then oForm.Close()
        ' The closing fade leaves X events behind; pumping them lets the next window map.
        Dim dtStart As DateTime = Now
        fnWaitFor(Function() Now.Subtract(dtStart).TotalSeconds >= 2)
    End Sub
End Class
