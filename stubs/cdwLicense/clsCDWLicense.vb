''' <summary>
''' STAND-IN for the maker's licence class, which cannot be had. It always answers the unregistered
''' DEMO level; no setting, file, date or argument raises it.
''' </summary>
Public Class clsCDWLicense
    Public Enum eLicenseLevel
        DEMO
        DEMO_ONGOING
        TRIAL
        PRO_ONGOING
    End Enum

    Private sRegPath As String = ""

    Public Sub New(ByVal sRegistryPath As String, ByVal sAppPath As String, ByVal sSerial As String, ByVal sKey As String)
        Me.sRegPath = sRegistryPath
    End Sub

    Public ReadOnly Property LicenseType As eLicenseLevel
        Get
            Return eLicenseLevel.DEMO
        End Get
    End Property

    Public ReadOnly Property LicenseLevelLabel As String
        Get
            Return LicenseType.ToString
        End Get
    End Property

    Public ReadOnly Property DaysLeft As Integer
        Get
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' True while the licence key under LocalMachine holds no "License Key" value.
    ''' </summary>
    Public ReadOnly Property NewInstall As Boolean
        Get
            Try
                Using oKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(sRegPath)
                    Return IsNothing(oKey) OrElse IsNothing(oKey.GetValue("License Key"))
                End Using
            Catch ex As Exception
                Return True
            End Try
        End Get
    End Property
End Class
