Imports Microsoft.Win32
Imports CommonLibrary

''' <summary>
''' The library's jobs (../shared/JOBS.md, C1 to C12) through modCommon's public calls, each with
''' the rules and error paths it rests on.
''' </summary>
Public Class LibraryTests
    Implements IDisposable

    Private ReadOnly sDir As String = Path.Combine(Path.GetTempPath(), "hdlib_" & Guid.NewGuid.ToString("N"))
    Private Const sTestKey As String = "SOFTWARE\hdLibraryTest"
    Private ReadOnly b64 As Boolean = Environment.Is64BitOperatingSystem

    Public Sub New()
        Directory.CreateDirectory(sDir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(sDir, True)
        Registry.LocalMachine.DeleteSubKeyTree(sTestKey, False)
    End Sub

    Private Function fnFile(sName As String) As String
        Return Path.Combine(sDir, sName)
    End Function

    <Fact>
    Public Sub C1_RegistryKeysAndValues()
        Dim iHive As Integer = modCommon.prREG_LOCAL_MACHINE
        Assert.False(modCommon.RegKeyExists(iHive, sTestKey, b64))
        Assert.Equal("", modCommon.RegValueRead(iHive, sTestKey, "Name", b64))
        Assert.False(modCommon.RegValueWrite(iHive, sTestKey, "Name", "x", b64))
        Assert.True(modCommon.RegKeyCreate(iHive, sTestKey, b64))
        Assert.True(modCommon.RegKeyExists(iHive, sTestKey, b64))
        Assert.False(modCommon.RegVelueExists(iHive, sTestKey, "Name", b64))
        Assert.True(modCommon.RegValueWrite(iHive, sTestKey, "Name", "value 1", b64))
        Assert.True(modCommon.RegVelueExists(iHive, sTestKey, "Name", b64))
        Assert.Equal("value 1", modCommon.RegValueRead(iHive, sTestKey, "Name", b64))
        ' A value of another type is not overwritten.
        Registry.LocalMachine.OpenSubKey(sTestKey, True).SetValue("Count", 5, RegistryValueKind.DWord)
        Assert.False(modCommon.RegValueWrite(iHive, sTestKey, "Count", "6", b64))
        ' An unknown hive code: the readers answer no, creation throws.
        Assert.False(modCommon.RegKeyExists(1, sTestKey, b64))
        Assert.Equal("", modCommon.RegValueRead(1, sTestKey, "Name", b64))
        Assert.Throws(Of ApplicationException)(Function() modCommon.RegKeyCreate(1, sTestKey, b64))
    End Sub

    <Fact>
    Public Sub C2_NullSafeFieldsAndStrings()
        Assert.Equal(12.5D, modCommon.NullSafeDecimal("12.5"))
        Assert.Equal(0D, modCommon.NullSafeDecimal(DBNull.Value))
        Assert.Equal(0D, modCommon.NullSafeDecimal("twelve"))
        Assert.Equal(42, modCommon.NullSafeInteger("42"))
        Assert.Equal(0, modCommon.NullSafeInteger(DBNull.Value))
        Assert.Equal(0, modCommon.NullSafeInteger("4x"))
        Assert.Equal(9000000000L, modCommon.NullSafeLong(9000000000D))
        Assert.Equal(0L, modCommon.NullSafeLong(DBNull.Value))
        Assert.Equal(New Date(2024, 2, 29), modCommon.NullSafeDate(New Date(2024, 2, 29)))
        Assert.Equal("", modCommon.DateToString(modCommon.NullSafeDate(DBNull.Value)))
        Assert.Equal("", modCommon.DateToString(modCommon.NullSafeDate("no date")))
        Assert.Equal(New Date(2024, 2, 29).ToShortDateString, modCommon.DateToString(New Date(2024, 2, 29), True))
        Assert.True(modCommon.NullSafeBoolean(1))
        Assert.False(modCommon.NullSafeBoolean("1"))
        Assert.False(modCommon.NullSafeBoolean(DBNull.Value))
        Assert.Equal("O''Neil", modCommon.DBSafeString("O'Neil"))
    End Sub

    <Fact>
    Public Sub C3_ColumnLettersBothWays()
        Dim cPairs As New Dictionary(Of Integer, String) From {{1, "A"}, {26, "Z"}, {27, "AA"}, {28, "AB"}, {702, "ZZ"}, {703, "AAA"}}
        For Each oPair As KeyValuePair(Of Integer, String) In cPairs
            Assert.Equal(oPair.Value, modCommon.Integer2AlphaSuffix(oPair.Key))
            Assert.Equal(oPair.Key, modCommon.IntegerFromAlphaSuffix(oPair.Value))
        Next
    End Sub

    <Fact>
    Public Sub C4_MachineIdentityFromTheMachine()
        Dim sDisk As String = Directory.GetDirectories("/sys/block").Select(Function(d) Path.GetFileName(d)).Where(Function(n) Not (n.StartsWith("loop") OrElse n.StartsWith("ram") OrElse n.StartsWith("zram"))).OrderBy(Function(n) n, StringComparer.Ordinal).FirstOrDefault
        Dim sSerial As String = "/sys/block/" & sDisk & "/device/serial"
        Assert.Equal(If(sDisk IsNot Nothing AndAlso File.Exists(sSerial), File.ReadAllText(sSerial).Trim, ""), modCommon.GetPCSerial())
        Dim sVMware As String = Directory.GetDirectories("/sys/class/net").OrderBy(Function(n) n, StringComparer.Ordinal).Select(Function(n) File.ReadAllText(Path.Combine(n, "address")).Trim.ToUpper).FirstOrDefault(Function(m) m.StartsWith("00:50:56") OrElse m.StartsWith("00:0C:29") OrElse m.StartsWith("00:05:69"))
        Assert.Equal(If(sVMware, ""), modCommon.GetMACAddress())
    End Sub

    <Fact>
    Public Sub C5_ListFilesReadBackOnlyTheirOwnType()
        Dim sStrings As String = fnFile("strings.bin"), sIntegers As String = fnFile("integers.bin")
        Assert.True(modCommon.SerializeStringList(New List(Of String) From {"a", "b"}, sStrings))
        Assert.Equal({"a", "b"}, modCommon.DeSerializeStringList(sStrings))
        Assert.True(modCommon.SerializeIntegerList(New List(Of Integer) From {3, 1}, sIntegers))
        Assert.Equal({3, 1}, modCommon.DeSerializeIntegerList(sIntegers))
        ' An existing file is kept unless overwriting is asked for.
        Assert.False(modCommon.SerializeIntegerList(New List(Of Integer) From {9}, sIntegers))
        Assert.True(modCommon.SerializeIntegerList(New List(Of Integer) From {9}, sIntegers, True))
        Assert.Equal({9}, modCommon.DeSerializeIntegerList(sIntegers))
        Assert.Empty(modCommon.DeSerializeStringList(fnFile("missing.bin")))
        Assert.ThrowsAny(Of Runtime.Serialization.SerializationException)(Function() modCommon.DeSerializeIntegerList(sStrings))
        Assert.ThrowsAny(Of Runtime.Serialization.SerializationException)(Function() modCommon.DeSerializeStringList(sIntegers))
    End Sub

    <Fact>
    Public Sub C6_SettingFilesLowercaseKeysAndKeepTheFirstOfAName()
        Dim sPath As String = fnFile("settings.bin")
        Assert.True(modCommon.WriteSettingBINFile(sPath, New Dictionary(Of String, String) From {{"Root", "C:\a=b"}, {"Mask", "*.txt"}}, "="c))
        Dim cRead As Dictionary(Of String, String) = modCommon.ReadSettingBINFile(sPath)
        Assert.Equal("C:\a=b", cRead("root"))
        Assert.Equal("*.txt", cRead("mask"))
        modCommon.SerializeStringList(New List(Of String) From {"Key|1", "KEY|2", "Other"}, sPath)
        cRead = modCommon.ReadSettingBINFile(sPath, "|"c)
        Assert.Equal("1", cRead("key"))
        Assert.Equal("", cRead("other"))
        Assert.Empty(modCommon.ReadSettingBINFile(fnFile("missing.bin")))
    End Sub

    <Fact>
    Public Sub C7_TextFilesAndNames()
        Dim sPath As String = fnFile("log.txt")
        Assert.Equal(sPath, modCommon.WriteTextFile(sPath, "one" & vbCrLf & "two" & vbCrLf & "three"))
        Assert.Equal("one" & vbCrLf & "two" & vbCrLf & "three", modCommon.ReadTextFile(sPath))
        Assert.Equal(3, modCommon.ReadFileLines(sPath).Count)
        Assert.Equal({"one", "two"}, modCommon.ReadFileLines(sPath, False, 2).Values)
        ' Without overwrite an existing file gets the next free suffix.
        Assert.Equal(sDir & "\log1.txt", modCommon.WriteTextFile(sPath, "new", False))
        Assert.Equal(sDir & "\log2.txt", modCommon.WriteTextFile(sPath, "newer", False))
        Assert.Equal("new", File.ReadAllText(fnFile("log1.txt")))
        Assert.Equal("one", modCommon.ReadFileLines(sPath)(0))
        Assert.Equal(sDir & "\rep007.csv", modCommon.NextFileName(sDir, "rep", ".csv", 7))
        File.WriteAllText(fnFile("rep007.csv"), "")
        Assert.Equal(sDir & "\rep008.csv", modCommon.NextFileName(sDir, "rep", ".csv", 7))
        Assert.Equal("a;b;c", modCommon.NormalizeDelimiter("""a"",""b"",c", ";"c))
        Assert.Equal("a|b", modCommon.NormalizeDelimiter("a,b", "|"c))
    End Sub

    <Fact>
    Public Sub C8_FolderFilesByNameAndExtension()
        Directory.CreateDirectory(fnFile("sub"))
        For Each sName As String In {"rep1.csv", "rep2.csv", "rep3.txt", "other.csv", "sub/rep4.csv", "sub/notes.TXT"}
            File.WriteAllText(fnFile(sName), "x")
        Next
        Assert.Equal(3, modCommon.FolderFileCount(sDir, "rep"))
        Assert.Equal(2, modCommon.FolderFileCount(sDir, "rep", " .csv"))
        Assert.Equal(0, modCommon.FolderFileCount(fnFile("none"), "rep"))
        Dim oLabel As New ToolStripStatusLabel, oStrip As New StatusStrip, cMsg As New List(Of String)
        Dim cFound As SortedDictionary(Of String, clsFileInfo) = modCommon.ScanFolder(sDir, True, New List(Of String) From {".txt"}, oLabel, oStrip, cMsg)
        Assert.Equal({fnFile("rep3.txt"), fnFile("sub/notes.TXT")}.OrderBy(Function(s) s), cFound.Keys)
        Assert.Equal(4, modCommon.ScanFolder(sDir, False, New List(Of String), oLabel, oStrip, cMsg).Count)
        Assert.Empty(modCommon.ScanFolder(fnFile("none"), True, New List(Of String), oLabel, oStrip, cMsg))
        Assert.StartsWith("Exception: ", Assert.Single(cMsg))
        Assert.Equal(2, modCommon.CleanUpFolder(sDir, "rep", "csv"))
        Assert.Equal({"other.csv", "rep3.txt"}, Directory.GetFiles(sDir).Select(Function(s) Path.GetFileName(s)).OrderBy(Function(s) s))
    End Sub

    <Fact>
    Public Sub C9_NumberAndTextConversions()
        Assert.Equal("FF", modCommon.Dec2Hex(255, False))
        Assert.Equal("1000", modCommon.Dec2Hex(4096, False))
        Assert.Equal("255(10) = FF(16)", modCommon.Dec2Hex(255, True))
        Assert.Equal("100", modCommon.Dec2Oct(64, False))
        Assert.Equal("8(10) = 10(8)", modCommon.Dec2Oct(8, True))
        Assert.Equal("0", modCommon.Dec2Hex(0, False))
        Assert.Equal("0", modCommon.Dec2Oct(0, False))
        Assert.Equal("2540BE400", modCommon.Dec2Hex(10000000000L, False))
        Assert.Equal("AB", modCommon.Bits2String("4142"))
        Assert.Equal("A", modCommon.Bits2String("414"))
        Assert.Equal("", modCommon.Bits2String("41ZZ"))
        Assert.Equal("0AFF", modCommon.BytesToString({10, 255}))
        Assert.Equal(Math.PI, modCommon.Degrees2Radians(180))
    End Sub

    <Fact>
    Public Sub C10_Hashing()
        Assert.Equal("5D41402ABC4B2A76B9719D911017C592", modCommon.HashString("hello"))
        Assert.Equal("", modCommon.HashString("   "))
        Dim sPath As String = fnFile("abc.txt")
        File.WriteAllText(sPath, "abc")
        Assert.Equal("900150983cd24fb0d6963f7d28e17f72", modCommon.MD5HashFile(sPath))
        Assert.Equal("a9993e364706816aba3e25717850c26c9cd0d89d", modCommon.SHA1CalcFile(sPath))
        Assert.Equal("", modCommon.MD5HashFile(fnFile("missing")))
        Assert.Equal("", modCommon.SHA1CalcFile(fnFile("missing")))
    End Sub

    ''' <summary>The display's handle of the visible window with this title, found as the library walks them.</summary>
    Private Shared Function fnFindWindow(sTitle As String) As IntPtr
        Dim hWnd As IntPtr = modCommonAPIs.GetTopWindow(IntPtr.Zero)
        Do Until hWnd = IntPtr.Zero
            Dim sText As New Text.StringBuilder(256)
            If modCommonAPIs.IsWindowVisible(hWnd) AndAlso modCommonAPIs.GetWindowText(hWnd, sText, 255) > 0 AndAlso sText.ToString = sTitle Then Return hWnd
            hWnd = modCommonAPIs.GetWindow(hWnd, modCommonAPIs.GW_HWNDNEXT)
        Loop
        Return IntPtr.Zero
    End Function

    ''' <summary>Restacks hWnd directly below hAfter and waits for the window manager, which restacks its frames in its own time.</summary>
    Private Shared Sub fnStackBelow(hWnd As IntPtr, hAfter As IntPtr)
        modCommon.SetZOrderAfter(hWnd, hAfter)
        clsFormDriver.fnWaitFor(Function() modCommonAPIs.GetWindow(hAfter, modCommonAPIs.GW_HWNDNEXT) = hWnd)
    End Sub

    <Fact>
    Public Sub C11_WindowZOrder()
        clsFormDriver.fnOnUI(Sub()
            Dim cForms As List(Of Form) = Enumerable.Range(0, 4).Select(Function(i) New Form With {.Text = "zorder " & i & " " & Guid.NewGuid.ToString}).ToList
            cForms.ForEach(Sub(f) f.Show())
            Try
                ' The window manager frames and maps the forms in its own time.
                Dim h() As IntPtr = Nothing
                clsFormDriver.fnWaitFor(Function()
                                            h = cForms.Select(Function(f) fnFindWindow(f.Text)).ToArray
                                            Return Not h.Contains(IntPtr.Zero)
                                        End Function, 60)
                Assert.DoesNotContain(IntPtr.Zero, h)
                ' Window 3 on top, then 0, 1 and 2 directly below one another.
                fnStackBelow(h(0), h(3))
                fnStackBelow(h(1), h(0))
                fnStackBelow(h(2), h(1))
                Dim z() As Integer = h.Take(3).Select(Function(x) modCommon.ZOrder(x.ToInt32)).ToArray
                Assert.InRange(z(0), 1, 1000)
                Assert.Equal({z(0), z(0) + 1, z(0) + 2}, z)
                Assert.Equal(z(0) = 1, modCommon.IsOnTop(h(0).ToInt32))
                Assert.False(modCommon.IsOnTop(h(1).ToInt32))
                ' The window at the very top is on top, first in the order; a window not in the list has none.
                Dim hTop As IntPtr = modCommonAPIs.GetTopWindow(IntPtr.Zero)
                Assert.True(modCommon.IsOnTop(hTop.ToInt32))
                Assert.Equal(1, modCommon.ZOrder(hTop.ToInt32))
                Assert.Equal(-1, modCommon.ZOrder(0))
                fnStackBelow(h(0), h(2))
                Assert.Equal({z(0), z(0) + 1, z(0) + 2}, {1, 2, 0}.Select(Function(i) modCommon.ZOrder(h(i).ToInt32)))
            Finally
                cForms.ForEach(Sub(f) f.Close())
            End Try
        End Sub)
    End Sub

    <Fact>
    Public Sub C12_UserName()
        Assert.Equal(Environment.UserName, modCommon.FindUserName())
    End Sub
End Class
