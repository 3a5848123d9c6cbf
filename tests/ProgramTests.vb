Imports Microsoft.Win32
Imports CommonLibrary
Imports cdwLicense
Imports File_Hash_Digest

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program's jobs (../shared/JOBS.md, A1 to A14), driven through the main form.
''' </summary>
Public Class ProgramTests
    Implements IDisposable

    Private ReadOnly bKeyExisted As Boolean = RegKeyExists()

    Private Shared Function RegKeyExists() As Boolean
        Return modCommon.RegKeyExists(modCommon.prREG_LOCAL_MACHINE, hashDigest.sRegPath, Environment.Is64BitOperatingSystem)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not bKeyExisted Then Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\\Custom BrideLor", False)
    End Sub

    <Fact>
    Public Sub A1_StartCreatesKeyAndLoadsDemoLicence()
        Using oDrv As New clsFormDriver
            Assert.True(RegKeyExists())
            Assert.Equal(CInt(clsCDWLicense.eLicenseLevel.DEMO), oDrv.oForm.iLicenseLevel)
            Assert.Equal(1.0, oDrv.oForm.Opacity)
            Assert.Contains(oDrv.cSeen, Function(s) s.Contains("|REGISTRATION|"))
        End Using
    End Sub
End Class
