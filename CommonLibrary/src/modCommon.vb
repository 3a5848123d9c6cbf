' Shared helpers for reading and writing registry values through a chosen 32- or 64-bit view,
' converting database fields, formatting numbers as letters, hex or octal, hashing strings and
' files, reading and writing binary list files and text files, querying window z-order, and
' scanning folders. Every public registry method gets its hive key from OpenKeyRoot. The
' settings-file pair sits on SerializeStringList and DeSerializeStringList, and ListTypeBinder
' limits what the reads accept. MD5HashFile and SHA1CalcFile share HashFile and BytesToString, and
' NullSafeDate's Nothing result is what DateToString turns into "". Failure handling differs by
' method: some return "", 0 or False, others rethrow.
Imports System.IO, Microsoft.Win32
Imports System.Management, System.Security.Cryptography, System.Text,System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization
Imports CommonLibrary.modCommonAPIs

''' <summary>
''' Holds only Shared members and constants, so no instance is needed and no state carries over
''' between calls.
''' </summary>
Public Class modCommon

#Region "Shared/Global Routines and Constants/Variables"

    ''' <summary>
    ''' The five prREG_ constants are the hive selectors passed as iHive to the registry methods.
    ''' OpenKeyRoot compares against them exactly, so their values only need to be distinct, and any
    ''' other integer makes it throw "Invalid Hive argument."
    ''' </summary>
    Public Const prREG_CLASS_ROOT As Integer = 1528
    Public Const prREG_CURRENT_USER As Integer = 1538
    Public Const prREG_LOCAL_MACHINE As Integer = 1548
    Public Const prREG_USERS As Integer = 1558
    Public Const prREG_CURRENT_CONFIG As Integer = 1568

    'Restricts deserialization to the expected list type
    Private Class ListTypeBinder
        Inherits SerializationBinder

        ''' <summary>
        ''' The item type the binder accepts, fixed at construction, for example GetType(String) or
        ''' GetType(Integer).
        ''' </summary>
        Private ReadOnly oItemType As Type

        Public Sub New(tItemType As Type)
            oItemType = tItemType
        End Sub

        ''' <summary>
        ''' Resolves a type name from the stream only when it starts with the generic List prefix,
        ''' the item type's full name and a comma; for String that prefix is
        ''' "System.Collections.Generic.List`1[[System.String,". The returned type is List(Of item)
        ''' built at runtime. Any other name throws SerializationException, which stops Deserialize.
        ''' </summary>
        Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
            If typeName IsNot Nothing AndAlso typeName.StartsWith("System.Collections.Generic.List`1[[" & oItemType.FullName & ",", StringComparison.Ordinal) Then
                Return GetType(List(Of )).MakeGenericType(oItemType)
            End If
            Throw New SerializationException("Unexpected type in file: " & typeName)
        End Function
    End Class

    ''' <summary>
    ''' Returns True only when the value was stored. The key path must already exist, because this
    ''' method opens but never creates it; RegKeyCreate makes the path first.
    ''' </summary>
    Public Shared Function RegValueWrite(iHive As Integer, sKeyPath As String, sValueName As String, sValue As String, bIs64 As Boolean) As Boolean
        Dim tmpReg As Microsoft.Win32.RegistryKey
        Try
            tmpReg = OpenKeyRoot(bIs64, iHive)

            ' The True argument asks for write access. A missing subkey gives Nothing, so the
            ' GetValue below throws and the catch returns False.
            tmpReg = tmpReg.OpenSubKey(sKeyPath, True)

            'Check if the value exists, throw error if the type is not String
            If Not IsNothing(tmpReg.GetValue(sValueName)) Then
                ' An existing value of another kind, such as a DWORD, is refused rather than
                ' replaced. A value that does not yet exist is created by SetValue, which stores a
                ' .NET String as RegistryValueKind.String.
                If tmpReg.GetValueKind(sValueName) <> Microsoft.Win32.RegistryValueKind.String Then
                    tmpReg.Close()
                    Throw New System.ApplicationException("Invalid registry value Type.")
                End If
            End If

            'Write value and close key
            tmpReg.SetValue(sValueName, sValue)
            tmpReg.Close()
            Return True
        Catch ex As Exception
            ' Bad hive, missing key, wrong value kind and denied access all end here as False,
            ' with no detail kept.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Maps a prREG_ constant to the matching RegistryHive and opens its base key in the 64-bit or
    ''' 32-bit registry view chosen by bIs64. The view decides which side of the registry
    ''' redirection a 32-bit or 64-bit process reads.
    ''' </summary>
    Private Shared Function OpenKeyRoot(bIs64 As Boolean, ihive As Integer) As Microsoft.Win32.RegistryKey
        Try
            Select Case ihive
                Case Is = prREG_CLASS_ROOT
                    If bIs64 Then
                        Return Microsoft.Win32.RegistryKey.OpenBaseKey(RegistryHive.ClassesRoot, RegistryView.Registry64)
                    Else
                        Return Microsoft.Win32.RegistryKey.OpenBaseKey(RegistryHive.ClassesRoot, RegistryView.Registry32)
                    End If
                Case Is = prREG_CURRENT_USER
                    If bIs64 Then
                        Return Microsoft.Win32.RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry64)
                    Else
                        Return Microsoft.Win32.RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry32)
                    End If
                Case Is = prREG_LOCAL_MACHINE
                    If bIs64 Then
                        Return Microsoft.Win32.RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
                    Else
                        Return Microsoft.Win32.RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32)
                    End If
                Case Is = prREG_USERS
                    If bIs64 Then
                        Return Microsoft.Win32.RegistryKey.OpenBaseKey(RegistryHive.Users, RegistryView.Registry64)
                    Else
                        Return Microsoft.Win32.RegistryKey.OpenBaseKey(RegistryHive.Users, RegistryView.Registry32)
                    End If
                Case Is = prREG_CURRENT_CONFIG
                    If bIs64 Then
                        Return Microsoft.Win32.RegistryKey.OpenBaseKey(RegistryHive.CurrentConfig, RegistryView.Registry64)
                    Else
                        Return Microsoft.Win32.RegistryKey.OpenBaseKey(RegistryHive.CurrentConfig, RegistryView.Registry32)
                    End If
                Case Else
                    Throw New System.ApplicationException("Invalid Hive argument.")
            End Select
        Catch ex As Exception
            ' Rethrows so each caller's own catch decides the outcome: most registry helpers turn
            ' the error into False or "", while RegKeyCreate passes it on.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the named value as text, or "" on any failure.
    ''' </summary>
    Public Shared Function RegValueRead(iHive As Integer, sKeyPath As String, sValueName As String, bIs64 As Boolean) As String
        Dim tmpReg As Microsoft.Win32.RegistryKey
        Try
            tmpReg = OpenKeyRoot(bIs64, iHive)
            If IsNothing(tmpReg) Then Throw New System.ApplicationException("Unable to open registry key (107)")
            tmpReg = tmpReg.OpenSubKey(sKeyPath)
            If IsNothing(tmpReg) Then Throw New System.ApplicationException("Unable to open registry sub-key (109)")
            Dim oValue As Object = tmpReg.GetValue(sValueName)
            tmpReg.Close()
            ' A missing value leaves oValue as Nothing, so ToString throws and the catch returns
            ' "". A stored empty string also returns "", so RegVelueExists is the way to tell the
            ' two apart. Values of other kinds come back as their ToString text; for example a
            ' DWORD holding 5 returns "5".
            Return oValue.ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' When the subkey is missing, OpenSubKey returns Nothing and the Close call throws. The catch
    ''' then returns False, so False covers both a missing key and any other error.
    ''' </summary>
    Public Shared Function RegKeyExists(iHive As Integer, sKeyPath As String, bIs64 As Boolean) As Boolean
        Try
            Dim bRet As Boolean = False
            Dim tmpReg As Microsoft.Win32.RegistryKey
            tmpReg = OpenKeyRoot(bIs64, iHive)
            tmpReg = tmpReg.OpenSubKey(sKeyPath)
            bRet = Not IsNothing(tmpReg)
            tmpReg.Close()
            Return bRet
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' CreateSubKey opens the key if it already exists and otherwise creates it, including missing
    ''' parent keys in the path. The result is True in both cases. Unlike the other registry
    ''' helpers, errors such as a bad hive or denied access reach the caller.
    ''' </summary>
    Public Shared Function RegKeyCreate(iHive As Integer, sKeyPath As String, bIs64 As Boolean) As Boolean
        Try
            Dim bRet As Boolean = False
            Dim tmpReg As Microsoft.Win32.RegistryKey
            tmpReg = OpenKeyRoot(bIs64, iHive)
            tmpReg = tmpReg.CreateSubKey(sKeyPath)
            bRet = Not IsNothing(tmpReg)
            tmpReg.Close()
            Return bRet
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' True when the key opens and GetValue finds the name. A missing key makes the GetValue call
    ''' throw, which returns False, as does any other error.
    ''' </summary>
    Public Shared Function RegVelueExists(iHive As Integer, sKeyPath As String, sValueName As String, bIs64 As Boolean) As Boolean
        Try
            Dim bRet As Boolean = False
            Dim tmpReg As Microsoft.Win32.RegistryKey
            tmpReg = OpenKeyRoot(bIs64, iHive)
            tmpReg = tmpReg.OpenSubKey(sKeyPath)
            bRet = Not IsNothing(tmpReg.GetValue(sValueName))
            tmpReg.Close()
            Return bRet
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A DBNull field and any failed conversion both return 0. Convert.ToDecimal returns 0 for
    ''' Nothing, so that case gives 0 as well.
    ''' </summary>
    Public Shared Function NullSafeDecimal(tmpField As Object) As Decimal
        Try
            If IsDBNull(tmpField) Then
                Return 0D
            Else
                Return System.Convert.ToDecimal(tmpField)
            End If
        Catch ex As Exception
            Return 0D
        End Try
    End Function

    Public Shared Function NullSafeInteger(tmpField As Object) As Integer
        Try
            If IsDBNull(tmpField) Then
                Return 0
            Else
                ' Convert.ToInt32 rounds numeric input to the nearest even integer and parses
                ' strings strictly. So 2.5 gives 2 and 3.5 gives 4, while the string "12.5" raises
                ' FormatException and the catch returns 0.
                Return System.Convert.ToInt32(tmpField)
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Shared Function NullSafeLong(tmpField As Object) As Long
        Try
            If IsDBNull(tmpField) Then
                Return 0
            Else
                Return Convert.ToInt64(tmpField)
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Nothing here is Date's default value, midnight of 1 January in year 1. DateToString treats
    ''' that value as empty, so DBNull and unparsable input both print as "".
    ''' </summary>
    Public Shared Function NullSafeDate(tField As Object) As Date
        Try
            If IsDBNull(tField) Then
                Return Nothing
            Else
                Return Convert.ToDateTime(tField)
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' DBNull and unconvertible values return False. Strings convert only when they read "True" or
    ''' "False", ignoring case.
    ''' </summary>
    Public Shared Function NullSafeBoolean(tField As Object) As Boolean
        Try
            If IsDBNull(tField) Then
                Return False
            Else
                Return Convert.ToBoolean(tField)
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Doubles each single quote for use inside a quoted SQL literal; "it's" becomes "it''s". When
    ''' sValue is Nothing, the Replace call throws and the catch returns Nothing.
    ''' </summary>
    Public Shared Function DBSafeString(sValue As String) As String
        Try
            Return sValue.Replace("'", "''")
        Catch ex As Exception
            Return sValue
        End Try
    End Function

    ''' <summary>
    ''' Bijective base-26 with no zero digit: 1 → "A", 26 → "Z", 27 → "AA", 52 → "AZ", 53 → "BA".
    ''' Callers are expected to pass values from 1 upward.
    ''' </summary>
    Public Shared Function Integer2AlphaSuffix(iNumber As Integer) As String
        Try
            ' The shift to zero-based gives letters 0 to 25. The recursion then passes iNext
            ' without undoing the shift, and the callee subtracts one again. Trace for 53: iNumber
            ' = 52, so iNext = 2 yields "B", then 52 Mod 26 = 0 appends "A".
            iNumber -= 1
            Dim sReturn As String = ""
            Dim iNext As Integer = iNumber \ 26
            If iNext > 0 Then
                sReturn = sReturn & Integer2AlphaSuffix(iNext)
            End If
            sReturn = sReturn & Chr(65 + (iNumber Mod 26))
            Return sReturn
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Inverse of Integer2AlphaSuffix for uppercase input: "AB" → 28 and "Z" → 26. Each character
    ''' is worth its character code minus 64, so the method assumes uppercase letters. An empty
    ''' string sizes the array 0 To -1, skips both loops and returns 0.
    ''' </summary>
    Public Shared Function IntegerFromAlphaSuffix(sAlpha As String) As Integer
        Try
            Dim iLen As Integer = sAlpha.Length - 1
            Dim aNumbers(0 To iLen) As Integer
            Dim x As Integer
            For x = 0 To aNumbers.Length - 1
                ' Stores the letters in reverse so that index y holds the digit whose weight is
                ' 26^y; the last character becomes index 0.
                aNumbers(aNumbers.Length - 1 - x) = Asc(sAlpha(x)) - 64
            Next

            Dim iReturn As Integer = 0
            Dim y As Integer
            For y = 0 To aNumbers.Length - 1
                ' For "AB" the array is {2, 1}, so the sum is 2×1 + 1×26 = 28. 26 ^ y is a Double,
                ' and the += converts the result back to Integer.
                iReturn += aNumbers(y) * (26 ^ y)
            Next
            Return iReturn
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Queries Win32_DiskDrive through WMI and returns SerialNumber from the first drive whose
    ''' "Path" property contains PHYSICALDRIVE0. Returns "" when no drive matches or when the query
    ''' or property lookup throws.
    ''' </summary>
    Public Shared Function GetPCSerial() As String
        Try
            Dim oMOC As ManagementObjectCollection
            Dim oMOS As ManagementObjectSearcher
            Dim oQuery As New SelectQuery("Win32_DiskDrive")
            oMOS = New ManagementObjectSearcher(oQuery)
            oMOC = oMOS.Get
            For Each oMO As ManagementObject In oMOC
                If oMO("Path").ToString().ToUpper().IndexOf("PHYSICALDRIVE0") > -1 Then
                    Return oMO("SerialNumber").ToString()
                End If
            Next
            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the first adapter MAC address that begins with one of the three prefixes tested
    ''' below, and stops at that match. Addresses with other prefixes are never returned, so the
    ''' result is "" when nothing matches or the query fails.
    ''' </summary>
    Public Shared Function GetMACAddress() As String
        Try
            Dim oMOC As ManagementObjectCollection
            Dim oMOS As System.Management.ManagementObjectSearcher

            Dim macAddress As String = ""
            Dim VMMACAddress As String = ""

            oMOS = New System.Management.ManagementObjectSearcher(" select * from Win32_NetworkAdapter")
            oMOC = oMOS.Get()

            For Each oMO As System.Management.ManagementObject In oMOC
                Try
                    If Not oMO("MACAddress") Is Nothing Then
                        macAddress = oMO("MACAddress").ToString()
                        'Support for wmvare: 00:05:69, 00:0C:29, 00:50:56  
                        If macAddress.Substring(0, 8) = "00:50:56" Or macAddress.Substring(0, 8).ToUpper = "00:0C:29" Or macAddress.Substring(0, 8) = "00:05:69" Then
                            VMMACAddress = macAddress
                            Exit For
                        End If
                    End If
                Catch ex As Exception
                End Try
            Next

            oMOC.Dispose()
            oMOS.Dispose()

            Return VMMACAddress
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Writes the list with BinaryFormatter, replacing any existing file. Returns False on any
    ''' error instead of raising it.
    ''' </summary>
    Public Overloads Shared Function SerializeStringList(tList As List(Of String), sPath As String) As Boolean
        Try
            Dim bnFormatter As BinaryFormatter = New BinaryFormatter
            Dim oStream As FileStream = File.Open(sPath, FileMode.Create)
            ' FileMode.Create truncates the file, so the end is position 0 and the data always
            ' starts at the beginning.
            oStream.Seek(0, SeekOrigin.End)
            bnFormatter.Serialize(oStream, tList)
            oStream.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' An empty path or a missing file gives an empty list. A file whose root is not List(Of
    ''' String) is rejected by ListTypeBinder, and that exception is rethrown. A Nothing path throws
    ''' at the Length check.
    ''' </summary>
    Public Overloads Shared Function DeSerializeStringList(sPath As String) As List(Of String)
        Try
            If sPath.Length = 0 OrElse Not File.Exists(sPath) Then Return New List(Of String)
            Dim bnFormatter As BinaryFormatter = New BinaryFormatter
            bnFormatter.Binder = New ListTypeBinder(GetType(String))
            Dim tList As New List(Of String)
            Using oStream As FileStream = File.OpenRead(sPath)
                ' Deserialize returns Object, and the assignment relies on an implicit narrowing
                ' conversion to the list type.
                tList = bnFormatter.Deserialize(oStream)
                oStream.Close()
            End Using
            Return tList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same format as SerializeStringList, but an existing file is deleted only when bOverwrite is
    ''' True. An empty path fails too.
    ''' </summary>
    Public Shared Function SerializeIntegerList(tList As List(Of Integer), sPath As String, Optional bOverwrite As Boolean = False) As Boolean
        Try
            If sPath.Length = 0 Then Throw New System.ApplicationException("Invalid Output Path (302)")
            If File.Exists(sPath) Then
                ' Both guard exceptions are raised inside the Try and caught below, so the caller
                ' sees False, not an exception.
                If Not bOverwrite Then Throw New System.ApplicationException("File Already Exists (304)")
                File.Delete(sPath)
            End If
            Dim bnFormatter As BinaryFormatter = New BinaryFormatter
            Dim oStream As FileStream = File.Open(sPath, FileMode.Create)
            oStream.Seek(0, SeekOrigin.End)
            bnFormatter.Serialize(oStream, tList)
            oStream.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Counterpart of SerializeIntegerList. A missing file or empty path gives an empty list, and a
    ''' file of another list type is rejected by the binder and rethrown.
    ''' </summary>
    Public Overloads Shared Function DeSerializeIntegerList(sPath As String) As List(Of Integer)
        Try
            If sPath.Length = 0 OrElse Not File.Exists(sPath) Then Return New List(Of Integer)
            Dim bnFormatter As BinaryFormatter = New BinaryFormatter
            bnFormatter.Binder = New ListTypeBinder(GetType(Integer))
            Dim tList As New List(Of Integer)
            Using oStream As FileStream = File.OpenRead(sPath)
                tList = bnFormatter.Deserialize(oStream)
                oStream.Close()
            End Using
            Return tList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Shared Function Dec2Hex(ByVal DecNum As Long, ByVal ShowDecNum As Boolean) As String
        Dim HexNum As String
        Dim j, idx As Integer
        ' The array gets one row per hex digit plus spare rows, and CInt rounds rather than
        ' truncates; zero is sized as 1. Spare rows yield leading zeros that TrimStart removes,
        ' leaving a single "0" for zero. Example: 255 gives
        ' Log(255)/Log(16)+1 = 2.998, rounded to 3, so three passes build "FF0", reversed to
        ' "0FF", trimmed to "FF".
        Dim HexArr(CInt(Math.Log(Math.Max(DecNum, 1)) / Math.Log(16) + 1), 2) As String
        HexArr(0, 1) = DecNum
        j = 1
        HexNum = ""
        For idx = 1 To UBound(HexArr, 1)
            HexArr(j, 1) = CLng(HexArr(j - 1, 1)) \ 16
            Select Case CLng(HexArr(j - 1, 1)) Mod 16
                Case 10
                    HexArr(j, 2) = "A"
                Case 11
                    HexArr(j, 2) = "B"
                Case 12
                    HexArr(j, 2) = "C"
                Case 13
                    HexArr(j, 2) = "D"
                Case 14
                    HexArr(j, 2) = "E"
                Case 15
                    HexArr(j, 2) = "F"
                Case Else
                    HexArr(j, 2) = CStr(CLng(HexArr(j - 1, 1)) Mod 16)
            End Select
            HexNum = HexNum & HexArr(j, 2)
            j = j + 1
        Next
        HexNum = StrReverse(HexNum)
        HexNum = HexNum.TrimStart("0"c).PadLeft(1, "0"c)
        If ShowDecNum Then
            HexNum = CStr(DecNum) + "(10) = " + HexNum + "(16)"
        End If
        Return HexNum
    End Function

    ''' <summary>
    ''' Uses the same row-sizing and zero-trimming scheme as Dec2Hex with base 8, and every digit is
    ''' numeric. Example 100: Log(100)/Log(8)+1 = 3.21, rounded to 3 rows. The digits come out 4
    ''' (100 Mod 8), 4 (12 Mod 8) and 1, building "441", which reverses to "144".
    ''' </summary>
    Public Shared Function Dec2Oct(ByVal DecNum As Integer, ByVal ShowDecNum As Boolean) As String
        Dim OctNum As String
        Dim j, idx As Integer
        Dim OctArr(CInt(Math.Log(Math.Max(DecNum, 1)) / Math.Log(8) + 1), 2) As Integer
        OctArr(0, 1) = DecNum
        j = 1
        OctNum = ""
        For idx = 1 To UBound(OctArr, 1)
            OctArr(j, 1) = OctArr(j - 1, 1) \ 8
            OctArr(j, 2) = OctArr(j - 1, 1) Mod 8
            OctNum = OctNum & CStr(OctArr(j, 2))
            j = j + 1
        Next
        OctNum = StrReverse(OctNum)
        OctNum = OctNum.TrimStart("0"c).PadLeft(1, "0"c)
        If ShowDecNum Then
            OctNum = CStr(DecNum) + "(10) = " + OctNum + "(8)"
        End If
        Return OctNum
    End Function

    ''' <summary>
    ''' Returns the MD5 of the UTF-8 bytes as 32 uppercase hex characters. Empty or whitespace-only
    ''' input returns "" without hashing. HashFile's output is lowercase, so the two results differ
    ''' in case for the same bytes.
    ''' </summary>
    Public Shared Function HashString(sBase As String) As String
        Try

            If sBase.Trim.Length = 0 Then Return ""
            Dim md5 As MD5CryptoServiceProvider = New MD5CryptoServiceProvider
            Dim UE As UTF8Encoding = New UTF8Encoding
            Dim HashValue As StringBuilder = New StringBuilder
            Try
                Dim aHash() As Byte = md5.ComputeHash(UE.GetBytes(sBase))
                HashValue = New StringBuilder(aHash.Length)
                For iCounter As Integer = 0 To aHash.Length - 1
                    HashValue.Append(aHash(iCounter).ToString("X2"))
                Next
                Return HashValue.ToString
            Catch ex As Exception
                Return ""
            End Try
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Lowercase 32-character MD5 of the file's contents, or "" if the file cannot be read.
    ''' </summary>
    Public Shared Function MD5HashFile(sPath As String) As String
        Return HashFile(New MD5CryptoServiceProvider(), sPath)
    End Function

    ''' <summary>
    ''' Lowercase 40-character SHA-1 of the file's contents, or "" if the file cannot be read.
    ''' </summary>
    Public Shared Function SHA1CalcFile(sPath As String) As String
        Return HashFile(New SHA1CryptoServiceProvider(), sPath)
    End Function

    ''' <summary>
    ''' Streams the file into the given algorithm and returns lowercase hex built with
    ''' BytesToString. Any open or read failure returns "".
    ''' </summary>
    Private Shared Function HashFile(mdCrypto As HashAlgorithm, sPath As String) As String
        Dim aHash() As Byte = New Byte() {}
        Dim fStream As Stream
        Try
            fStream = New FileStream(sPath, FileMode.Open, FileAccess.Read)
            aHash = mdCrypto.ComputeHash(fStream)
            fStream.Close()
            fStream = Nothing
            mdCrypto = Nothing
            Return BytesToString(aHash).ToLower
        Catch ex As Exception
            fStream = Nothing
            mdCrypto = Nothing
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Each byte becomes two uppercase hex digits with a leading zero kept, so {&amp;H0A, &amp;HFF}
    ''' gives "0AFF". Nothing input throws inside the Try and returns "".
    ''' </summary>
    Public Shared Function BytesToString(aSource As Byte()) As String
        Try
            Dim i As Integer
            Dim sTemp As StringBuilder = New StringBuilder("")

            For i = 0 To aSource.Length - 1
                sTemp.Append(aSource(i).ToString("X2"))
            Next
            Return sTemp.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function
#End Region

#Region "Binary File Functions"
    'Reads Name=Value segregated binary file and returns results in an organised dictionary
    Public Shared Function ReadSettingBINFile(sPath As String, Optional cSplitChar As Char = "="c) As Generic.Dictionary(Of String, String)
        ' Entries come from DeSerializeStringList, so a missing file yields an empty dictionary. A
        ' rejected or unreadable file throws there and also ends in an empty dictionary through
        ' the catch below.
        Try
            Dim oReturn As New Generic.Dictionary(Of String, String)
            Dim cFull As Generic.List(Of String) = DeSerializeStringList(sPath)
            If cFull.Count > 0 Then
                For Each Entry As String In cFull
                    Dim oSetting As clsSetting = New clsSetting(Entry, cSplitChar)
                    ' Keys are stored lowercased and the first occurrence wins. A later entry
                    ' whose name differs only in case is dropped.
                    If Not oReturn.ContainsKey(oSetting.Name.ToLower) Then oReturn.Add(oSetting.Name.ToLower, oSetting.Value)
                Next
            End If
            Return oReturn
        Catch ex As Exception
            Return New Generic.Dictionary(Of String, String)
        End Try
    End Function
    'Writes Name=Value sepated binary file from an organised dictionary
    Public Shared Function WriteSettingBINFile(sPath As String, cContent As Generic.Dictionary(Of String, String), cSeparator As Char) As Boolean
        Try
            Dim cList As New Generic.List(Of String)
            For Each Entry As Generic.KeyValuePair(Of String, String) In cContent
                ' Each pair becomes one string: the key, then cSeparator, then the value. Keys
                ' keep their case here, but ReadSettingBINFile lowercases them when it reads the
                ' file back.
                cList.Add(Entry.Key & cSeparator & Entry.Value)
            Next
            Return SerializeStringList(cList, sPath)
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "Text File functions"
    ''' <summary>
    ''' Reads the whole file as one string using StreamReader's default UTF-8 decoding, which
    ''' detects a byte-order mark. Errors are rethrown.
    ''' </summary>
    Public Shared Function ReadTextFile(sPath As String) As String
        Try
            Dim sContent As String = ""
            Dim oStream As FileStream = File.Open(sPath, FileMode.Open, FileAccess.Read)
            Dim sRead As New StreamReader(oStream)
            sContent = sRead.ReadToEnd
            sRead.Close()
            oStream.Close()
            oStream.Dispose()
            Return sContent
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns lines keyed 0, 1, 2 and so on in file order. iLineCount = 0 reads every line;
    ''' otherwise reading stops at that many, so 2 on a five-line file returns keys 0 and 1 only.
    ''' Errors are rethrown.
    ''' </summary>
    Public Overloads Shared Function ReadFileLines(sPath As String, Optional bReplace92h As Boolean = False, Optional iLineCount As Integer = 0) As SortedDictionary(Of Integer, String)
        Try
            Dim cList As New SortedDictionary(Of Integer, String)
            Dim oStream As FileStream = File.Open(sPath, FileMode.Open, FileAccess.Read)
            Dim sRead As New StreamReader(oStream)
            Dim sLine As String
            ' The key for each new line is cList.Count, so keys stay contiguous and the count
            ' check doubles as the line limit.
            Do While Not sRead.EndOfStream AndAlso (iLineCount = 0 OrElse cList.Count < iLineCount)
                sLine = sRead.ReadLine
                ' Swaps Chr(146) for an apostrophe only when bReplace92h is set; other characters
                ' are left unchanged.
                If bReplace92h Then sLine = sLine.Replace(Chr(146), "'"c)
                cList.Add(cList.Count, sLine)
            Loop
            sRead.Close()
            oStream.Close()
            oStream.Dispose()
            Return cList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Turns a comma-separated line into one using chNewDelimiter and removes the quote characters
    ''' around fields. A line with no quotes only has its commas replaced. If an exception occurs,
    ''' the empty catch makes the function return Nothing.
    ''' </summary>
    Public Shared Function NormalizeDelimiter(sLine As String, chNewDelimiter As Char) As String
        Try
            If sLine.IndexOf(Chr(34)) > -1 Then
                ' Example with "|": "a","b",c → "a|b",c after the first replace → "a|b|c after the
                ' third → a|b|c once the outer quotes are trimmed.
                sLine = sLine.Replace("""," & Chr(34), chNewDelimiter).Replace("," & Chr(34), chNewDelimiter).Replace("""" & ",", chNewDelimiter).Trim(Chr(34))
            End If
            ' Every comma left is replaced too, including commas that were inside quotes: "x,y",z
            ' becomes x|y|z.
            Return sLine.Replace(","c, chNewDelimiter)
        Catch ex As Exception
        End Try
    End Function

    'Writes the file; if it exists and bOverwrite is False, writes to the next free suffixed name and returns that path
    Public Overloads Shared Function WriteTextFile(sPath As String, sContent As String, Optional bOverwrite As Boolean = True, Optional iStartSuffix As Integer = 1) As String
        Try
            If Not File.Exists(sPath) OrElse bOverwrite Then
                Dim oStream As FileStream = File.Open(sPath, FileMode.Create)
                Dim sWrite As New StreamWriter(oStream)
                sWrite.Write(sContent)
                sWrite.Close()
                oStream.Close()
                oStream.Dispose()
                Return sPath
            End If
            'File Exists and we are asked to create a file with the Suffix
            Dim sNewPath As String = ""
            Dim sFilePath As String = Path.GetDirectoryName(sPath)
            Dim sFileName As String = Path.GetFileNameWithoutExtension(sPath)
            Dim sExtension As String = Path.GetExtension(sPath)
            Dim iSuffix As Integer = iStartSuffix
            ' The suffix goes between the name and the extension with no padding. Starting from 1,
            ' report.txt becomes report1.txt, then report2.txt, and so on.
            sNewPath = sFilePath & "\" & sFileName & iSuffix.ToString & sExtension
            Do While File.Exists(sNewPath)
                iSuffix += 1
                sNewPath = sFilePath & "\" & sFileName & iSuffix.ToString & sExtension
                ' The check comes after the increment, so once every name through report1000.txt
                ' exists, reaching 1001 throws.
                If iSuffix > 1000 Then Throw New System.ApplicationException("File Name Suffix Exeeded 1000 (444)")
            Loop
            ' CreateNew fails if the chosen name appeared after the existence check. That error,
            ' like every other one here, is rethrown.
            Dim oStream2 As FileStream = File.Open(sNewPath, FileMode.CreateNew)
            Dim sWrite2 As New StreamWriter(oStream2)
            sWrite2.Write(sContent)
            sWrite2.Close()
            oStream2.Close()
            oStream2.Dispose()
            Return sNewPath
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    'Returns next available file name pattern: BaseName000.Extension
    Public Shared Function NextFileName(sFolder As String, sBaseName As String, sExt As String, iStartSuffix As Integer) As String
        ' Only checks for existence and creates nothing, so two callers can get the same name
        ' before either writes. The result is the first free folder\BaseNameNNN+ext from
        ' iStartSuffix; sExt must include its dot.
        Try
            Dim sReturn As String = ""
            Dim iSuffix As Integer = iStartSuffix
            ' The "000" format pads to three digits: 7 gives "Log007.txt", while 1234 prints as
            ' "1234". The search throws once the suffix passes 10000.
            sReturn = sFolder & "\" & sBaseName & iSuffix.ToString("000") & sExt
            Do While File.Exists(sReturn)
                iSuffix += 1
                sReturn = sFolder & "\" & sBaseName & iSuffix.ToString("000") & sExt
                If iSuffix > 10000 Then Throw New System.ApplicationException("File Name Suffix Exeeded 10,000 (506)")
            Loop
            Return sReturn
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Counts files named sFileNameBase followed by anything, optionally limited to one extension.
    ''' An empty or missing folder returns 0, and other errors are rethrown.
    ''' </summary>
    Public Overloads Shared Function FolderFileCount(sFolder As String, sFileNameBase As String, Optional sExtension As String = "") As Integer
        Try
            If sFolder.Length = 0 OrElse Not Directory.Exists(sFolder) Then Return 0
            If sExtension.Length = 0 Then
                Return Directory.GetFiles(sFolder, sFileNameBase & "*").Length
            End If
            ' Trimming spaces and dots then adding one dot makes "csv", ".csv" and " .csv " all
            ' match files ending in ".csv".
            sExtension = sExtension.Trim.Trim("."c)
            sExtension = "." & sExtension
            Return Directory.GetFiles(sFolder, sFileNameBase & "*" & sExtension).Length
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes files selected the same way as FolderFileCount and returns how many were removed. An
    ''' empty or missing folder returns 0.
    ''' </summary>
    Public Overloads Shared Function CleanUpFolder(sFolder As String, sFileNameBase As String, Optional sExtension As String = "") As Integer
        Try
            Dim iCount As Integer = 0
            If sFolder.Length = 0 OrElse Not Directory.Exists(sFolder) Then Return 0
            Dim sFiles() As String
            If sExtension.Length = 0 Then
                sFiles = Directory.GetFiles(sFolder, sFileNameBase & "*")
            Else
                sExtension = sExtension.Trim.Trim("."c)
                sExtension = "." & sExtension
                sFiles = Directory.GetFiles(sFolder, sFileNameBase & "*" & sExtension)
            End If
            Dim sFile As String
            For Each sFile In sFiles
                Try
                    File.Delete(sFile)
                    ' The count rises only after a successful delete. A file that cannot be
                    ' deleted is skipped without stopping the loop.
                    iCount += 1
                Catch ex As Exception
                    'Do not throw an error, there can be hiden files, etc.
                End Try
            Next
            Return iCount
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "Conversions"
    ''' <summary>
    ''' Reads the string two hex digits at a time and appends the character with that code: "4142"
    ''' gives "AB". A trailing odd digit is ignored, and any non-hex pair returns "".
    ''' </summary>
    Public Shared Function Bits2String(aBitString As String) As String
        Try
            Dim tempString As StringBuilder = New StringBuilder("")
            Dim i As Integer

            For i = 0 To aBitString.Length - 2 Step 2
                tempString.Append(Chr(Convert.ToInt32(aBitString.Substring(i, 2), 16)))
            Next

            Return tempString.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Multiplies by 2π/360, so 180 gives π and 90 gives π/2.
    ''' </summary>
    Public Shared Function Degrees2Radians(dAngle As Double) As Double
        Return 2 * Math.PI * dAngle / 360
    End Function

#End Region


    Public Shared Function IsOnTop(hwnd As Integer) As Boolean 'This function isn't very accurate, but I hope to have fixed most of its major flaws
        Dim hTmp As IntPtr
        Dim i As Integer
        Dim sBuff As System.Text.StringBuilder
        ' Starts from the handle GetTopWindow returns for IntPtr.Zero and follows GW_HWNDNEXT down
        ' the window list. Only windows that are visible and have title text raise the counter i.
        hTmp = GetTopWindow(IntPtr.Zero)
        i = 1
        Do While True
            If hTmp = hwnd Then
                Exit Do
            End If
            If hTmp = 0 Then
                Return False
            End If
            'Test if the next hWnd is really a window
            'There are invisible windows too
            If IsWindowVisible(hTmp) Then
                'only count visible ones
                sBuff = New System.Text.StringBuilder(256)
                ' GetWindowText returns the copied length, and a nonzero length counts as True, so
                ' an untitled visible window is not counted.
                If GetWindowText(hTmp, sBuff, 255) Then
                    i += 1
                End If
            End If
            hTmp = GetWindow(hTmp, GW_HWNDNEXT)
        Loop
        ' True only when no visible window with a title lies above hwnd.
        ' Reaching the end of the list returns False.
        If i = 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns hWnd's 1-based position among visible, titled windows, walking from the top. Two
    ''' such windows above it give 3. Returns -1 when the handle is not found or an error occurs.
    ''' </summary>
    Public Shared Function ZOrder(hWnd As Integer) As Integer
        Try
            Dim hTmp As IntPtr
            Dim i As Integer
            Dim sBuff As System.Text.StringBuilder
            hTmp = GetTopWindow(IntPtr.Zero)
            i = 1
            ' The walk ends when GetWindow returns a zero handle, meaning the end of the list.
            While hTmp.ToInt64() > 0
                If hTmp = hWnd Then
                    Return i
                End If
                'Test if the next hWnd is really a window.
                'There are invisible windows too
                If IsWindowVisible(hTmp) Then
                    'only count visible ones
                    sBuff = New System.Text.StringBuilder(256)
                    If GetWindowText(hTmp, sBuff, 255) Then
                        i += 1
                    End If
                End If
                hTmp = GetWindow(hTmp, GW_HWNDNEXT)
            End While
            Return -1
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Moves iHWnd to just below InsertAfter in z-order, leaving its size, position and activation
    ''' unchanged. Any exception is ignored.
    ''' </summary>
    Public Shared Sub SetZOrderAfter(iHWnd As IntPtr, InsertAfter As IntPtr)
        Try
            'SWP_NOSIZE Or SWP_NOMOVE Or SWP_NOACTIVATE
            Dim uFlags As UInteger = &H13UI
            ' The zero coordinates and size are ignored because the flags tell SetWindowPos to
            ' keep the current size and position.
            SetWindowPos(iHWnd, InsertAfter, 0, 0, 0, 0, uFlags)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Depth first: subfolders are scanned and merged before the folder's own files. Results are
    ''' keyed by full path, and the SortedDictionary keeps them in path order. The status label
    ''' shows each subfolder before it is scanned.
    ''' </summary>
    Public Shared Function ScanFolder(sFolder As String, bIncludeSubs As Boolean, cExts As Generic.List(Of String), ByRef oStatusLabel As System.Windows.Forms.ToolStripStatusLabel, _
                                      ByRef oStatusStrip As System.Windows.Forms.StatusStrip, ByRef cProcMsg As Generic.List(Of String)) As SortedDictionary(Of String, clsFileInfo)
        Dim cReturn As New SortedDictionary(Of String, clsFileInfo)
        Try
            If bIncludeSubs Then
                Dim cDir As Generic.List(Of String) = New Generic.List(Of String)(Directory.GetDirectories(sFolder))
                For Each sDir As String In cDir
                    oStatusLabel.Text = sDir & " . . ."
                    oStatusStrip.Refresh()
                    Dim cSubData As SortedDictionary(Of String, clsFileInfo) = ScanFolder(sDir, bIncludeSubs, cExts, oStatusLabel, oStatusStrip, cProcMsg)
                    For Each SubEntry As KeyValuePair(Of String, clsFileInfo) In cSubData
                        cReturn.Add(SubEntry.Key, SubEntry.Value)
                    Next
                Next
            End If
            Dim cFiles As Generic.List(Of String) = New Generic.List(Of String)(Directory.GetFiles(sFolder))
            For Each sFile As String In cFiles
                If cExts.Count > 0 Then
                    ' The filter compares against the lowercased extension with its dot, so cExts
                    ' must hold entries like ".jpg". An empty cExts includes every file.
                    If cExts.Contains(Path.GetExtension(sFile).ToLower) Then cReturn.Add(sFile, New clsFileInfo(sFile))
                Else
                    cReturn.Add(sFile, New clsFileInfo(sFile))
                End If
            Next
            Return cReturn
        Catch ex As Exception
            ' Errors are recorded in cProcMsg and the partial result is kept. A failing subfolder
            ' is handled in its own recursive call, so its siblings are still scanned.
            cProcMsg.Add("Exception: " & sFolder & " (" & ex.Message & ")")
            Return cReturn
        End Try
    End Function

    ''' <summary>
    ''' Fills a 255-character buffer via GetUserName, passing its length. Returns "" when the call
    ''' reports failure or throws.
    ''' </summary>
    Public Shared Function FindUserName() As String
        Try
            Dim UserName As String = Space(255)
            Dim bSuccess As Boolean = False
            Dim UserLength As Integer = UserName.Length
            bSuccess = GetUserName(UserName, UserLength)
            If bSuccess Then
                ' Strips the terminating null characters and any padding spaces left in the
                ' fixed-size buffer.
                Return UserName.Replace(vbNullChar, "").Trim
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Uses the current culture's short date format or its full date-and-time format. The default
    ''' Date value, which NullSafeDate returns, becomes "".
    ''' </summary>
    Public Shared Function DateToString(tmDate As Date, Optional bShortFormat As Boolean = False) As String
        Try
            ' Comparing with Nothing compares against Date's default value, midnight of 1 January
            ' in year 1.
            If tmDate <> Nothing Then
                If bShortFormat Then Return tmDate.ToShortDateString Else Return tmDate.ToString
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Class
