Imports Microsoft.Win32
Imports CommonLibrary
Imports cdwLicense
Imports File_Hash_Digest

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program's jobs (../shared/JOBS.md, A1 to A14), driven through the main form as a user
''' drives it, in name order: one form, started once behind the licence check, serves them all
''' and A13 closes it. Where a job needs a level above DEMO, the test sets the form's level itself.
''' </summary>
<TestCaseOrderer("Tests.clsByName", "hashDigest.Tests")>
Public Class ProgramTests
    Implements IDisposable, IClassFixture(Of clsFormDriver)
    ''' <summary>A root folder: a.txt ("abc", 3 bytes), b.dat (100 bytes), sub/c.txt (1000 bytes).</summary>
    Private ReadOnly sRoot As String = Path.Combine(Path.GetTempPath(), "hdtest_" & Guid.NewGuid.ToString("N"))
    Private oDrv As clsFormDriver
    Private oForm As hashDigest

    Public Sub New(oDriver As clsFormDriver)
        oDrv = oDriver
        oForm = oDrv.oForm
        Directory.CreateDirectory(Path.Combine(sRoot, "sub"))
        File.WriteAllText(Path.Combine(sRoot, "a.txt"), "abc")
        File.WriteAllBytes(Path.Combine(sRoot, "b.dat"), New Byte(99) {})
        File.WriteAllBytes(Path.Combine(sRoot, "sub", "c.txt"), New Byte(999) {})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(sRoot, True)
        clsFormDriver.fnOnUI(Sub()
            If oForm.IsDisposed Then Exit Sub
            oForm.iLicenseLevel = clsCDWLicense.eLicenseLevel.DEMO
            oDrv.fnClick(oForm.mnuStartOver)
            oDrv.cAnswers.Clear()
        End Sub)
    End Sub

    ''' <summary>Loads the list from sRoot through the toolbar's Refresh List.</summary>
    Private Sub fnRefresh(Optional sMask As String = "*.*", Optional sSize As String = "")
        oForm.txtDirRoot.Text = sRoot
        oForm.txtFileNameFilter.Text = sMask
        oForm.txtFileSizeFilter.Text = sSize
        oDrv.fnClick(oForm.cmdTRefresh)
    End Sub

    Private Function fnListed() As List(Of String)
        Return oForm.lstFiles.Items.Cast(Of clsFileNamePathPair).Select(Function(p) p.strPath.Substring(sRoot.Length + 1)).OrderBy(Function(s) s).ToList
    End Function

    Private Function fnResults() As List(Of String())
        Return oForm.lstResults.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray).ToList
    End Function

    <Fact>
    Public Sub A01_A14_StartCreatesKeyAsksRegistrationAndWarnsAtDemo()
        clsFormDriver.fnOnUI(Sub()
            Assert.True(clsFormDriver.fnKeyExists())
            Assert.Equal(CInt(clsCDWLicense.eLicenseLevel.DEMO), oForm.iLicenseLevel)
            Assert.Equal(1.0, oForm.Opacity)
            Assert.Equal(2, oDrv.cSeen.Count)
            Assert.StartsWith("MessageBoxForm|REGISTRATION|", oDrv.cSeen(0))
            ' The warning screen shows its text and logo, and the driver's click closed it.
            Assert.StartsWith("frmLicenseWarning|", oDrv.cSeen(1))
            Assert.Contains("DEMO", oDrv.cSeen(1))
            Assert.Contains("[image]", oDrv.cSeen(1))
            Assert.False(Application.OpenForms.Cast(Of Form).Any(Function(f) TypeOf f Is frmLicenseWarning))
        End Sub)
    End Sub

    <Fact>
    Public Sub A02_SelectRootLoadsMatchingFiles()
        clsFormDriver.fnOnUI(Sub()
            oForm.txtDirRoot.Text = sRoot
            oForm.txtFileNameFilter.Text = "*.txt"
            oForm.txtFileSizeFilter.Text = "> 5"
            oDrv.fnClick(oForm.cmdTSelectFolder)
            Assert.Equal({"sub" & Path.DirectorySeparatorChar & "c.txt"}, fnListed())
            Assert.Equal("FILE COUNT:  1", oForm.lblFileCount.Text)
        End Sub)
    End Sub

    <Fact>
    Public Sub A02_BadSizeFilterIsReported()
        clsFormDriver.fnOnUI(Sub()
            oForm.txtDirRoot.Text = sRoot
            oForm.txtFileSizeFilter.Text = "about 5"
            oDrv.fnClick(oForm.cmdBrowseFolder)
            Assert.Equal("Invalid File Size Filter Format.", oForm.sbarExMsg.Text)
            Assert.StartsWith("MessageBoxForm|FOLDER SCAN ERROR|", Assert.Single(oDrv.cSeen))
            Assert.Empty(oForm.lstFiles.Items)
        End Sub)
    End Sub

    <Fact>
    Public Sub A02_StopCancelsTheLoad()
        clsFormDriver.fnOnUI(Sub()
            ' STOP is clicked as the list starts to fill.
            Dim oStop As EventHandler = Sub() If oForm.sbarStatus.Text = "Loading File List ..." Then oForm.cmdTStopLoad.PerformClick()
            AddHandler oForm.sbarStatus.TextChanged, oStop
            oForm.txtDirRoot.Text = sRoot
            oDrv.fnClick(oForm.cmdTSelectFolder)
            RemoveHandler oForm.sbarStatus.TextChanged, oStop
            Assert.Contains("File list load canceled by user.", oForm.sbarExMsg.Text)
            Assert.Equal(1, oForm.lstFiles.Items.Count)
        End Sub)
    End Sub

    <Fact>
    Public Sub A02_SizeFilterTextIsNormalizedOrRejected()
        clsFormDriver.fnOnUI(Sub()
            Dim cCases As New Dictionary(Of String, String) From {
                {"1024", "1024"}, {">2048", "> 2048"}, {"<  10", "< 10"}, {"between 100 and 5000", "BETWEEN 100 AND 5000"},
                {"abc", ""}, {"> x", ""}, {"< x", ""}, {"BETWEEN 100", ""}, {"= 5", ""}}
            For Each oCase As KeyValuePair(Of String, String) In cCases
                Assert.Equal(If(oCase.Value = "", "Invalid File Size Filter Format.", oCase.Value), oDrv.fnCall("fnValidateFSizeFilter", oCase.Key))
            Next
        End Sub)
    End Sub

    <Fact>
    Public Sub A02_GetFilesKeepsFilesByMaskSubFoldersAndSize()
        clsFormDriver.fnOnUI(Sub()
            Dim fnFound As Func(Of Boolean, String, String, String) = Function(bSubs, sMask, sSize) String.Join(",",
                CType(oDrv.fnCall("GetFiles", bSubs, sRoot, sMask, sSize), Dictionary(Of String, String)).Values.OrderBy(Function(n) n))
            Assert.Equal("a.txt,b.dat,c.txt", fnFound(True, "*.*", ""))
            Assert.Equal("a.txt,b.dat", fnFound(False, "*.*", ""))
            Assert.Equal("a.txt,c.txt", fnFound(True, "*.txt", ""))
            Assert.Equal("b.dat", fnFound(True, "*.*", "100"))
            Assert.Equal("b.dat,c.txt", fnFound(True, "*.*", "> 99"))
            Assert.Equal("a.txt", fnFound(True, "*.*", "< 100"))
            Assert.Equal("b.dat", fnFound(True, "*.*", "BETWEEN 3 AND 1000"))
            Assert.Equal("File size filter exception.", Assert.Throws(Of ApplicationException)(Function() fnFound(True, "*.*", "> -5")).Message)
        End Sub)
    End Sub

    <Fact>
    Public Sub A03_RefreshReloadsFromTheRootInTheBox()
        clsFormDriver.fnOnUI(Sub()
            fnRefresh(sSize:="< 500")
            Assert.Equal({"a.txt", "b.dat"}, fnListed())
            Assert.Equal("FILE COUNT:  2", oForm.lblFileCount.Text)
            Assert.Empty(oDrv.cSeen)
        End Sub)
    End Sub

    <Fact>
    Public Sub A04_ChecksSelectAllAndClearAll()
        clsFormDriver.fnOnUI(Sub()
            fnRefresh()
            oForm.lstFiles.SetItemChecked(1, True)
            Assert.Equal(1, oForm.mnuTSelectOption.SelectedIndex)
            Assert.Equal("SELECTED FILE COUNT:  1", oForm.lblSelectedCount.Text)
            ' Unchecking the only checked file goes back to processing all.
            oForm.lstFiles.SetItemChecked(1, False)
            Assert.Equal(0, oForm.mnuTSelectOption.SelectedIndex)
            oDrv.fnClick(oForm.mnuSelectAll)
            Assert.Equal(3, oForm.lstFiles.CheckedItems.Count)
            Assert.Equal("SELECTED FILE COUNT: 3", oForm.lblSelectedCount.Text)
            oDrv.fnClick(oForm.mnuClearAll)
            Assert.Equal(0, oForm.lstFiles.CheckedItems.Count)
            Assert.Equal("SELECTED FILE COUNT:  0", oForm.lblSelectedCount.Text)
            Assert.Equal(0, oForm.mnuTSelectOption.SelectedIndex)
            oDrv.fnClick(oForm.mnuSelectAllContext)
            oDrv.fnClick(oForm.mnuClearAllContext)
            Assert.Equal(0, oForm.lstFiles.CheckedItems.Count)
        End Sub)
    End Sub

    <Fact>
    Public Sub A05_CalculateGivesSizeAndDigests()
        clsFormDriver.fnOnUI(Sub()
            oForm.iLicenseLevel = clsCDWLicense.eLicenseLevel.PRO_ONGOING
            fnRefresh("a.txt")
            oDrv.fnClick(oForm.cmdTCalculate)
            Assert.Equal({Path.Combine(sRoot, "a.txt"), "3", "900150983cd24fb0d6963f7d28e17f72", "a9993e364706816aba3e25717850c26c9cd0d89d"}, Assert.Single(fnResults()))
            Assert.Equal(0, oForm.mnuTSelectOption.SelectedIndex)
        End Sub)
    End Sub

    <Fact>
    Public Sub A05_DemoLevelGivesPlaceholdersOnBothPaths()
        clsFormDriver.fnOnUI(Sub()
            fnRefresh("a.txt")
            oDrv.fnClick(oForm.cmdTCalculate)
            Assert.Equal({"DEMO**d41d8cd98f00b204e9800998ecf8427e**DEMO", "DEMO**da39a3ee5e6b4b0d3255bfef95601890afd80709**DEMO"}, Assert.Single(fnResults()).Skip(2))
            oForm.lstFiles.SetItemChecked(0, True)
            oDrv.fnClick(oForm.cmdCalcHash)
            Assert.Equal({"d41d8cd98f00b204e9800998ecf8427eDEMO", "da39a3ee5e6b4b0d3255bfef95601890afd80709DEMO"}, Assert.Single(fnResults()).Skip(2))
        End Sub)
    End Sub

    <Fact>
    Public Sub A05_ProcessAllOrCheckedOnly()
        clsFormDriver.fnOnUI(Sub()
            oForm.iLicenseLevel = clsCDWLicense.eLicenseLevel.PRO_ONGOING
            fnRefresh()
            oForm.lstFiles.SetItemChecked(2, True)
            oDrv.fnClick(oForm.cmdTCalculate)
            Assert.Equal(CType(oForm.lstFiles.Items(2), clsFileNamePathPair).strPath, Assert.Single(fnResults())(0))
            oForm.mnuTSelectOption.SelectedIndex = 0
            oDrv.fnClick(oForm.cmdTCalculate)
            Assert.Equal(3, fnResults().Count)
        End Sub)
    End Sub

    <Fact>
    Public Sub A05_A06_StopTakesEffectBetweenFiles()
        clsFormDriver.fnOnUI(Sub()
            oForm.iLicenseLevel = clsCDWLicense.eLicenseLevel.PRO_ONGOING
            fnRefresh()
            ' STOP is clicked while the first file is processed.
            Dim oStop As EventHandler = Sub()
                                            If oForm.sbarCurrentFile.Text.Length > 0 Then
                                                If oForm.cmdTStopCalculate.Visible Then oForm.cmdTStopCalculate.PerformClick() Else oForm.cmdStopProcessing.PerformClick()
                                            End If
                                        End Sub
            AddHandler oForm.sbarCurrentFile.TextChanged, oStop
            oDrv.fnClick(oForm.cmdTCalculate)
            Assert.Single(fnResults())
            Assert.Equal("Processing cancelled by user.", oForm.sbarExMsg.Text)
            oDrv.fnClick(oForm.mnuSelectAll)
            oDrv.fnClick(oForm.cmdCalcHash)
            RemoveHandler oForm.sbarCurrentFile.TextChanged, oStop
            Assert.Single(fnResults())
            Assert.Equal("Processing cancelled by user.", oForm.sbarStatus.Text)
        End Sub)
    End Sub

    <Fact>
    Public Sub A06_PanelCalculatesCheckedFilesOnly()
        clsFormDriver.fnOnUI(Sub()
            oForm.iLicenseLevel = clsCDWLicense.eLicenseLevel.TRIAL
            fnRefresh()
            oForm.lstFiles.SetItemChecked(0, True)
            oDrv.fnClick(oForm.cmdCalcHash)
            Dim aRow() As String = Assert.Single(fnResults())
            Assert.Equal({Path.Combine(sRoot, "sub", "c.txt"), "1000", "ede3d3b685b4e137ba4cb2521329a75e"}, aRow.Take(3))
            Assert.Equal("Finished", oForm.sbarStatus.Text)
        End Sub)
    End Sub

    <Fact>
    Public Sub A07_ColumnClicksSortUpDownThenStop()
        clsFormDriver.fnOnUI(Sub()
            fnRefresh()
            oDrv.fnClick(oForm.cmdTCalculate)
            ' The header shown again after Calculate has more colours on screen than the rows' background.
            Dim dtStart As DateTime = Now
            clsFormDriver.fnWaitFor(Function() Now.Subtract(dtStart).TotalSeconds >= 1)
            Dim oBand As New Drawing.Rectangle(oForm.lstResults.PointToScreen(New Drawing.Point(20, 2)), New Drawing.Size(oForm.lstResults.ClientSize.Width - 40, 14))
            Using oShot As New Drawing.Bitmap(oBand.Width, oBand.Height)
                Drawing.Graphics.FromImage(oShot).CopyFromScreen(oBand.Location, Drawing.Point.Empty, oBand.Size)
                Assert.True((From x In Enumerable.Range(0, oBand.Width) From y In Enumerable.Range(0, oBand.Height) Select oShot.GetPixel(x, y)).Distinct.Count > 2)
            End Using
            Dim fnSizes As Func(Of String) = Function() String.Join(",", fnResults().Select(Function(r) r(1)))
            oDrv.fnRaise(oForm.lstResults, "OnColumnClick", New ColumnClickEventArgs(1))
            Assert.Equal("3,100,1000", fnSizes())
            Assert.Contains("Sort Order: Ascending", oForm.ToolTip1.GetToolTip(oForm.lstResults))
            oDrv.fnRaise(oForm.lstResults, "OnColumnClick", New ColumnClickEventArgs(1))
            Assert.Equal("1000,100,3", fnSizes())
            Assert.Contains("Sort Order: Descending", oForm.ToolTip1.GetToolTip(oForm.lstResults))
            oDrv.fnRaise(oForm.lstResults, "OnColumnClick", New ColumnClickEventArgs(1))
            Assert.Equal("", oForm.ToolTip1.GetToolTip(oForm.lstResults))
            Assert.Equal("SIZE", oForm.lstResults.Columns(1).Text)
        End Sub)
    End Sub

    <Fact>
    Public Sub A08_SaveWritesCsvAndAnswersAnExistingFile()
        clsFormDriver.fnOnUI(Sub()
            oForm.iLicenseLevel = clsCDWLicense.eLicenseLevel.PRO_ONGOING
            oForm.lstResults.Items.Add(New ListViewItem({"C:\x.txt", "3", "m", "s"}))
            oForm.lstResults.Items.Add(New ListViewItem({"C:\y,z.txt", "2", "m2", "s2"}))
            Dim sCsv As String = Path.Combine(sRoot, "out.csv")
            oForm.dlgSaveCSV.FileName = sCsv
            oDrv.fnClick(oForm.cmdTSaveResults)
            Assert.Equal("Path,Size,MD5,SHA1" & vbCrLf & "C:\x.txt,3,m,s" & vbCrLf & """C:\y,z.txt"",2,m2,s2", File.ReadAllText(sCsv))
            ' No: the next suffixed name is written, and the user is told.
            oDrv.cAnswers.Enqueue(DialogResult.OK)
            oDrv.cAnswers.Enqueue(DialogResult.No)
            oDrv.fnClick(oForm.cmdSaveResults)
            Assert.True(File.Exists(Path.Combine(sRoot, "out1.csv")))
            Assert.Equal(3, oDrv.cSeen.Count)
            ' Yes overwrites; Cancel writes nothing.
            File.WriteAllText(sCsv, "old")
            oDrv.cAnswers.Enqueue(DialogResult.OK)
            oDrv.cAnswers.Enqueue(DialogResult.Yes)
            oDrv.fnClick(oForm.cmdTSaveResults)
            Assert.StartsWith("Path,Size", File.ReadAllText(sCsv))
            oDrv.cAnswers.Enqueue(DialogResult.OK)
            oDrv.cAnswers.Enqueue(DialogResult.Cancel)
            oDrv.fnClick(oForm.cmdTSaveResults)
            Assert.Equal("Save results canelled by user.", oForm.sbarStatus.Text)
            Assert.False(File.Exists(Path.Combine(sRoot, "out2.csv")))
        End Sub)
    End Sub

    <Fact>
    Public Sub A07_ComparerOrdersNumbersByValueAndTextByText()
        Dim fnCompare As Func(Of Integer, SortOrder, String, String, Integer) = Function(iColumn, iOrder, sX, sY) Math.Sign(
            New ListViewComparer(iColumn, iOrder).Compare(New ListViewItem({"row", sX}), New ListViewItem({"row", sY})))
        Assert.Equal(-1, fnCompare(1, SortOrder.Ascending, "9", "10"))
        Assert.Equal(1, fnCompare(1, SortOrder.Descending, "9", "10"))
        Assert.Equal(1, fnCompare(1, SortOrder.Ascending, "b9", "a10"))
        Assert.Equal(-1, fnCompare(1, SortOrder.Descending, "b9", "a10"))
        ' A row lacking the column compares as empty text.
        Assert.Equal(0, fnCompare(2, SortOrder.Ascending, "9", "10"))
        Assert.Equal(-1, Math.Sign(New ListViewComparer(1, SortOrder.Ascending).Compare(New ListViewItem("row"), New ListViewItem({"row", "a"}))))
    End Sub

    <Fact>
    Public Sub A08_SaveIsRefusedAtDemoLevel()
        clsFormDriver.fnOnUI(Sub()
            oForm.lstResults.Items.Add(New ListViewItem({"x", "3", "m", "s"}))
            oForm.dlgSaveCSV.FileName = Path.Combine(sRoot, "out.csv")
            oDrv.fnClick(oForm.cmdTSaveResults)
            Assert.StartsWith("MessageBoxForm|LICENSE LEVEL VALIDATION - FAILURE|", Assert.Single(oDrv.cSeen))
            Assert.Equal("To request PRO+ license key use Registration menu", oForm.sbarStatus.Text)
            Assert.False(File.Exists(Path.Combine(sRoot, "out.csv")))
        End Sub)
    End Sub

    <Fact>
    Public Sub A09_AboutShowsRegistryValuesAndLevel()
        clsFormDriver.fnOnUI(Sub()
            Dim b64 As Boolean = Environment.Is64BitOperatingSystem
            Assert.True(modCommon.RegValueWrite(modCommon.prREG_LOCAL_MACHINE, hashDigest.sRegPath, "Serial Number", "S-42", b64))
            Assert.True(modCommon.RegValueWrite(modCommon.prREG_LOCAL_MACHINE, hashDigest.sRegPath, "License Key", "K-7", b64))
            oDrv.fnClick(oForm.mnuAbout)
            Dim sAbout As String = Assert.Single(oDrv.cSeen)
            Assert.StartsWith("fAbout|", sAbout)
            For Each sText As String In {"Version 1.0.0.0", "hashDigest by Custom BrideLor Inc.", "Serial Number: S-42", "License Key: K-7", "License Level: DEMO", "MD5/SHA1 hash generator"}
                Assert.Contains(sText, sAbout)
            Next
            Using oKey As RegistryKey = Registry.LocalMachine.OpenSubKey(hashDigest.sRegPath, True)
                oKey.DeleteValue("Serial Number")
                oKey.DeleteValue("License Key")
            End Using
        End Sub)
    End Sub

    <Fact>
    Public Sub A10_RegisterIsRefusedAndTheLicenceReloaded()
        clsFormDriver.fnOnUI(Sub()
            Dim oBefore As clsCDWLicense = oForm.oLicense
            oDrv.fnClick(oForm.mnuRegister)
            Assert.StartsWith("MessageBoxForm|REGISTRATION|", Assert.Single(oDrv.cSeen))
            Assert.NotSame(oBefore, oForm.oLicense)
            Assert.True(oForm.oLicense.NewInstall)
            Assert.Equal(CInt(clsCDWLicense.eLicenseLevel.DEMO), oForm.iLicenseLevel)
        End Sub)
    End Sub

    <Fact>
    Public Sub A11_StartOverResetsFolderListsAndOptions()
        clsFormDriver.fnOnUI(Sub()
            fnRefresh()
            oForm.lstResults.Items.Add(New ListViewItem({"x", "3", "m", "s"}))
            oForm.chkMD5.Checked = False
            oForm.chkIncludeSubs.Checked = False
            oDrv.fnClick(oForm.mnuStartOver)
            Assert.Equal("", oForm.txtDirRoot.Text)
            Assert.Empty(oForm.lstFiles.Items)
            Assert.Empty(oForm.lstResults.Items)
            Assert.True(oForm.chkMD5.Checked AndAlso oForm.mnuGenMD5.Checked AndAlso oForm.chkIncludeSubs.Checked)
            Assert.Equal(-1, oForm.mnuTSelectOption.SelectedIndex)
        End Sub)
    End Sub

    <Fact>
    Public Sub A12_DigestMenuAndCheckBoxStayInStep()
        clsFormDriver.fnOnUI(Sub()
            oDrv.fnClick(oForm.mnuGenMD5)
            Assert.False(oForm.chkMD5.Checked)
            oForm.chkSHA1.Checked = False
            Assert.False(oForm.mnuGenSHA1.Checked)
            oForm.iLicenseLevel = clsCDWLicense.eLicenseLevel.PRO_ONGOING
            fnRefresh("a.txt")
            oDrv.fnClick(oForm.cmdTCalculate)
            Assert.Equal({"n/a", "n/a"}, Assert.Single(fnResults()).Skip(2))
        End Sub)
    End Sub

    <Fact>
    Public Sub A13_ExitClosesTheWindow()
        clsFormDriver.fnOnUI(Sub()
            oDrv.fnClick(oForm.mnuExit)
            Assert.True(oForm.IsDisposed)
        End Sub)
    End Sub
End Class
