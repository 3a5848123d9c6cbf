' Scans a chosen root folder into a checkable file list, hashes listed files with MD5 and/or SHA1
' into a results grid, and exports that grid as CSV text. Folder and refresh toolbar handlers lock
' the UI and call SelectFolder or ReloadFileList. Those validate the filters through
' fnValidateFSizeFilter and pass through LoadFiles, GetFiles and ScanFolder to fnLoadFileList,
' which fills lstFiles with name/path pairs. cmdTCalculate_Click runs ProcessSelection and
' cmdCalcHash_Click runs its own loop; SaveResults turns the grid into text with fnGetHashResults.
' Long loops call Application.DoEvents so that stop buttons can set bCancel or blnCancel, which
' the loops poll. The license level is read once on first activation: DEMO replaces hashes with
' constant text, and export needs PRO_ONGOING or TRIAL.
Imports System.Drawing.Drawing2D
Imports CommonLibrary.modCommon
Imports cdwLicense

Public Class hashDigest
    '********************************************************************************************************************
    'project    : File Hash Generator (hashDigest)
    'class      : Main Form 
    '
    'purpose    : Root folder file list loader, MD5/SHA1 hash generator and export to CSV file format.
    '********************************************************************************************************************
    Public Const PROCESS_ALL As Integer = 1                            'option to process all files in the file list
    Public Const PROCESS_CHECKED As Integer = 0                        'option to process only files that had been selected by user

    '********************************************************************
    Dim bCancel As Boolean                                             'variable to mark folder scan cancelation by user
    ''' <summary>
    ''' Set once in StartApp to the folder of the running executable, then handed to both the
    ''' license object and Register.
    ''' </summary>
    Dim sAppPath As String = ""                                        'variable to hold current application path for 
    '                                                                   license management (registration/about)
    Dim bClosing As Boolean = False                                    'variable to mark if the form is closing to disable
    '                                                                   size change by resize controls
    Dim bFormInitialized As Boolean = False
    ''' <summary>
    ''' Created in StartApp and rebuilt by mnuRegister_Click after each registration. The Activated
    ''' handler and mnuAbout_Click read it without a Nothing check, so they depend on StartApp
    ''' having run first.
    ''' </summary>
    Protected Friend oLicense As clsCDWLicense                         'variable to store license class object for 
    '                                                                   license (registration/about) management
    Friend iLicenseLevel As Integer = 0                                'variable to hold current license level
    Friend sLicenseKey As String = ""                                  'License Key
    Friend sSerialNumber As String = ""                                'Serial Number
    ''' <summary>
    ''' Set to True only by cmdStopProcessing_Click and polled only by the loop in
    ''' cmdCalcHash_Click, which resets it when it starts; the toolbar stop buttons use bCancel
    ''' instead.
    ''' </summary>
    Friend blnCancel As Boolean = False                                'variable to mark hash calculation cancelation by user
    '********************************************************************************
    Public Const sAppCode As String = "FHG"
    ''' <summary>
    ''' Registry key that StartApp creates when it is missing, and from which the license object,
    ''' Register and the About box read serial, key and level.
    ''' </summary>
    Public Const sRegPath As String = "SOFTWARE\\Custom BrideLor\\CylaZa hashDigest"
    '********************************************************************************
    Private clmnSortColumn As ColumnHeader
    ''' <summary>
    ''' Together with clmnSortColumn, tracks the results grid sort. lstResults_ColumnClick cycles it
    ''' through Ascending, Descending and None, and the header drawing and tooltip read it.
    ''' fnClearLists resets it to None.
    ''' </summary>
    Private iSortOrder As SortOrder
    '********************************************************************************************************************
    ''' <summary>
    ''' directory reader and hash digest generator
    ''' </summary>

    '*******************************************************************************************************************
    Private Sub SelectFolder()
        ' Both filters are checked before the folder dialog opens, so a bad size filter is
        ' reported without asking for a folder. Every failure, including cancelling the dialog,
        ' leaves as an exception that cmdTSelectFolder_Click shows in the message panel and a
        ' message box.
        Try
            Dim bIncludeSubs As Boolean = chkIncludeSubs.Checked                                    'include sub-folders
            ' Starts empty. LoadFiles replaces its copy with the scan result only when the root
            ' folder exists; otherwise this empty dictionary is what gets loaded, which leaves the
            ' file list cleared.
            Dim cFiles As New Dictionary(Of String, String)
            Dim sFNameFilter As String = ""                                                         'file name filter
            Dim sFSizeFilter As String = ""                                                         'file size filter

            fnCleanSBar()
            sbarStatus.Text = "Loading file list, please wait."
            '------------------------------------------------------------------------------------------------------------------
            txtFileSizeFilter.Text = txtFileSizeFilter.Text.Trim                                    'Clean up size filter
            If txtFileSizeFilter.Text.Length > 0 Then                                               'Validate size filter
                ' fnValidateFSizeFilter never throws and signals a bad filter only by returning
                ' its fixed error text, so that exact text is compared here. A good filter comes
                ' back normalised, for example '>100' becomes '> 100'.
                sFSizeFilter = fnValidateFSizeFilter(txtFileSizeFilter.Text)
                If sFSizeFilter = "Invalid File Size Filter Format." Then
                    Throw New ApplicationException("Invalid File Size Filter Format.")
                End If
            End If
            '------------------------------------------------------------------------------------------------------------------
            txtFileNameFilter.Text = txtFileNameFilter.Text.Trim
            ' An emptied name filter falls back to *.*, and the fallback is written back to the
            ' box. Changing the text fires txtFileNameFilter_TextChanged, which posts its 'Options
            ' had changed' message again.
            If txtFileNameFilter.Text.Length = 0 Then txtFileNameFilter.Text = "*.*"                'Clean up filename filter
            sFNameFilter = txtFileNameFilter.Text                                                   'Retrieve filename filter
            '------------------------------------------------------------------------------------------------------------------
            brwsSetRootFolder.RootFolder = Environment.SpecialFolder.MyComputer                     'Set browse dialog root to My Computer
            brwsSetRootFolder.Description = "Select the File Collection Root Folder"
            ' The dialog opens at the previous root path. Cancelling throws before LoadFiles, so
            ' the current file list is left untouched.
            brwsSetRootFolder.SelectedPath = txtDirRoot.Text                                        'Load last path in the browse dialog control
            If Not (brwsSetRootFolder.ShowDialog() = Windows.Forms.DialogResult.OK) Then            'Process selection from browse dialog
                Throw New ApplicationException("OPERATION CANCELED" + vbCrLf + vbCrLf + _
                                          "Browse for root folder canceled by user.")
            End If
            txtDirRoot.Text = brwsSetRootFolder.SelectedPath
            ' The wait cursor set here is put back to default by cmdTSelectFolder_Click on both
            ' success and failure.
            Cursor = Cursors.WaitCursor
            '------------------------------------------------------------------------------------------------------------------
            LoadFiles(bIncludeSubs, cFiles, sFNameFilter, sFSizeFilter)                             'Load file names to list box 
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    '*******************************************************************************************************************
    Private Sub LoadFiles(ByVal bSubs As Boolean, ByVal cFiles As Dictionary(Of String, String), _
              ByVal sFNameFilter As String, ByVal sFSizeFilter As String)
        Try
            ' The file list is hidden and the wait label shown before the blocking scan, and
            ' Clock_Tick animates the label colour while it is visible. DoEvents lets both changes
            ' paint before the scan starts.
            lbWaitFolder.Visible = True
            lstFiles.Visible = False
            sbarProgress.Visible = True
            Application.DoEvents()
            '-------------------------------------------------------------------------------------------------------------- 
            If IO.Directory.Exists(txtDirRoot.Text) Then cFiles = GetFiles(bSubs, txtDirRoot.Text, sFNameFilter, sFSizeFilter)
            'Get files in the root folder set by the folder browser dialog
            '--------------------------------------------------------------------------------------------------------------
            fnLoadFileList(cFiles)                                                                   'Load file names to list box 
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    '*******************************************************************************************************************
    Private Sub fnLoadFileList(ByVal cLoadFiles As Dictionary(Of String, String))
        Try
            ' Both lists are cleared first, so loading a folder also discards earlier hash results
            ' and resets the sort state.
            fnClearLists()
            ' With zero files the progress bar keeps its old style and range. Otherwise Maximum
            ' equals the file count, so the Value += 1 step per file ends exactly at Maximum.
            If cLoadFiles.Count > 0 Then
                sbarStatus.Text = "Loading File List ..."
                sbarProgress.Style = ProgressBarStyle.Continuous
                sbarProgress.Value = 0
                sbarProgress.Maximum = cLoadFiles.Count
            End If
            lbWaitFolder.Visible = True
            sbarProgress.Visible = True
            lstFiles.Visible = False
            Application.DoEvents()
            '--------------------------------------------------------------------------------------------------------------
            Dim sPath As String
            Dim cPair As New clsFileNamePathPair("", "")
            With lstFiles
                ' Keys are full paths and values are file names. Each pair object carries both,
                ' and ProcessSelection and cmdCalcHash_Click later read its strPath to open the
                ' file.
                For Each sPath In cLoadFiles.Keys
                    sbarProgress.Value += 1
                    cPair = New clsFileNamePathPair(cLoadFiles(sPath), sPath)
                    .Items.Add(cPair)
                    '-------------------------------------------------------------------------------------------------------------
                    If bCancel Then Throw New ApplicationException("OPERATION CANCELED" + vbCrLf + vbCrLf + _
                                                                      "File list load canceled by user.")
                    Application.DoEvents()
                Next
            End With
            lstFiles.Visible = True
            ' Reached only when the whole list loaded. The callers recount the list in their own
            ' handlers, so the label is also right after a cancel.
            lblFileCount.Text = "FILE COUNT:  " & lstFiles.Items.Count.ToString
            ' Returning to Marquee leaves the bar ready for the indeterminate folder scan of the
            ' next load.
            sbarProgress.Style = ProgressBarStyle.Marquee
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    '*******************************************************************************************************************
    Private Function GetFiles(ByVal bIncludeSubs As Boolean, ByVal sPath As String, _
                              ByVal sFNameFilter As String, ByVal sFSizeFilter As String) As Dictionary(Of String, String)
        ' Turns the normalised size filter into one of five tests and applies it to each path that
        ' ScanFolder returns. A bound of -1 means unused, so a filter value of 0 such as '> 0'
        ' still counts as set.
        Try
            Dim lstDirList As List(Of String)                                                   'list to store folder file names
            Dim curFile As System.IO.FileInfo

            Dim lMinSize As Long = -1                                                           'size filter min value
            Dim lMaxSize As Long = -1                                                           'size filter max value
            Dim lSize As Long = -1                                                              'file size to use in the search
            '-----------------------------------------------------------------------------------------------------------------------
            Dim dicFiles As New Dictionary(Of String, String)
            '-----------------------------------------------------------------------------------------------------------------------
            Dim bSelRule As Boolean = False

            '------------------------------------------------------------------------------------------------------------------
            sbarStatus.Text = "Scanning Folders ..."                                                'Display folder scan status message
            sbarStrip.Refresh()                                                                     'Refresh status strip
            ' An empty filter keeps every scanned file. Text with no space is an exact size:
            ' '2048' keeps only files of exactly 2048 bytes.
            If sFSizeFilter.Length = 0 Then                                                         'No filter for file size was identified
                bSelRule = True                                                                     'Adjust the wild card search filter to avoid multiple searches
            ElseIf sFSizeFilter.IndexOf(" ") = -1 Then                                              'Is the size filter is set to non-operand? 
                lSize = CLng(sFSizeFilter)                                                          'Load the size filter value 
            Else
                ' The word before the first space picks the operator. This relies on
                ' fnValidateFSizeFilter having put a space after it, so '> 100' gives operator '>'
                ' and value 100.
                Select Case sFSizeFilter.Substring(0, sFSizeFilter.IndexOf(" "))                    'Set the min and/or max values used in the filter assignment
                    Case ">"                                                                        'Use if val > min 
                        lMinSize = CLng(sFSizeFilter.Substring(sFSizeFilter.IndexOf(" ") + 1))
                    Case "<"                                                                        'Use if val < max
                        lMaxSize = CLng(sFSizeFilter.Substring(sFSizeFilter.IndexOf(" ") + 1))
                    Case "BETWEEN"                                                                  'Use if val > min AND val < max
                        Dim sVals() As String                                                       'Get size range array from filter string
                        ' With an empty qualifier fnGetFields splits on every space, so 'BETWEEN
                        ' 10 AND 20' gives fields BETWEEN, 10, AND, 20, and indexes 1 and 3 hold
                        ' the bounds.
                        sVals = fnGetFields(sFSizeFilter, " ", "", True)
                        lMinSize = CLng(sVals(1))
                        lMaxSize = CLng(sVals(3))
                    Case Else
                        Throw New ApplicationException("Get files failed due to invalid file size filter format.")
                End Select
            End If
            '-----------------------------------------------------------------------------------------------------------------
            lstDirList = ScanFolder(sPath, bIncludeSubs, sFNameFilter)                          'Search the root folder for the file names 
            '                                                                                       based on search critetia
            If bSelRule Then                                                                    'No filter for file size was identified
                ' No size filter: every path from the scan goes in, keyed by its full path, with
                ' the file name as the shown value.
                For idx As Integer = 0 To lstDirList.Count - 1
                    curFile = New IO.FileInfo(lstDirList(idx))                                  'Use file info general object to store the file details
                    dicFiles.Add(curFile.FullName, curFile.Name)                                  'Add the file name to the list                        
                    Application.DoEvents()                                                      'Allow UI to process user events and updates
                Next
            ElseIf lMinSize > -1 AndAlso lMaxSize > -1 Then                                          'Size filter (size BETWEEN min AND max) was specified
                For idx As Integer = 0 To lstDirList.Count - 1
                    curFile = New IO.FileInfo(lstDirList(idx))
                    If curFile.Length > lMinSize AndAlso curFile.Length < lMaxSize Then
                        dicFiles.Add(curFile.FullName, curFile.Name)
                    End If
                    Application.DoEvents()
                Next
            ElseIf lMinSize > -1 Then                                                                 'Size filter (size > min) was specified
                For idx As Integer = 0 To lstDirList.Count - 1
                    curFile = New IO.FileInfo(lstDirList(idx))
                    If curFile.Length > lMinSize Then
                        dicFiles.Add(curFile.FullName, curFile.Name)
                    End If
                    Application.DoEvents()
                Next
            ElseIf lMaxSize > -1 Then                                                                   'Size filter (size < max) was specified
                For idx As Integer = 0 To lstDirList.Count - 1
                    curFile = New IO.FileInfo(lstDirList(idx))
                    If curFile.Length < lMaxSize Then
                        dicFiles.Add(curFile.FullName, curFile.Name)
                    End If
                    Application.DoEvents()
                Next
            ElseIf lSize > -1 Then                                                                      'Size filter (size = value) was specified
                For idx As Integer = 0 To lstDirList.Count - 1
                    curFile = New IO.FileInfo(lstDirList(idx))
                    If curFile.Length = lSize Then
                        dicFiles.Add(curFile.FullName, curFile.Name)
                    End If
                    Application.DoEvents()
                Next
            Else
                ' Reached when the filter was non-empty but no value ended above -1. For example
                ' '-3' or '< -1' pass validation but give negative values, so the load fails with
                ' this message.
                Throw New ApplicationException("File size filter exception.")
            End If
            Return dicFiles
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    '*******************************************************************************************************************
    Private Sub fnResetForm()
        ' Clears the lists, folder and filters, sets the name filter back to *.*, and resets the
        ' status bar. Any error is discarded.
        Try
            fnClearLists()
            txtDirRoot.Text = ""
            txtFileSizeFilter.Text = ""
            txtFileNameFilter.Text = "*.*"
            fnCleanSBar()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    '*******************************************************************************************************************
    Private Sub fnCleanSBar()
        ' Hides the progress and per-run panels and restores their idle text. It leaves sbarExMsg
        ' alone, so option-change and error messages survive it.
        sbarProgress.Visible = False
        sbarStatus.Text = "Ready"
        sbarCurrentFile.Text = "n/a"
        sbarCurrentFile.Visible = False
        sbarElapssedTimeValue.Text = "00:00:00"
        sbarElapssedTimeValue.Visible = False
        sbarElapssedTimeLabel.Visible = False
        sbarFileCountValue.Text = "0"
        sbarFileCountValue.Visible = False
        sbarFileCountLabel.Visible = False
    End Sub
    '*******************************************************************************************************************
    Private Sub fnClearLists()
        Try
            ' Clearing lstFiles also discards the checked state, so the selected count below
            ' always shows 0 after this call.
            lstFiles.Items.Clear()
            lstResults.Items.Clear()

            lblFileCount.Text = "FILE COUNT:  " & lstFiles.Items.Count.ToString
            lblSelectedCount.Text = "SELECTED FILE COUNT:  " & lstFiles.CheckedItems.Count.ToString

            ' A new ColumnHeader that belongs to no list replaces the sort column.
            ' lstResults_ColumnClick never finds it equal to a clicked column, so the next click
            ' starts at Ascending. Its Index is -1, so the header drawing gives no column a sort
            ' arrow.
            clmnSortColumn = New ColumnHeader
            iSortOrder = SortOrder.None

            ' Appending a space and then trimming leaves each header text trimmed, which removes
            ' the trailing spaces that lstResults_ColumnClick adds to mark a sorted column.
            For idx As Integer = 0 To lstResults.Columns.Count - 1
                lstResults.Columns(idx).Text = lstResults.Columns(idx).Text & " "
                lstResults.Columns(idx).Text = lstResults.Columns(idx).Text.Trim
            Next
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    '*******************************************************************************************************************
    Private Function fnValidateFSizeFilter(ByVal strFilter As String) As String
        ' Normalises a user size filter into the exact shape that GetFiles parses, or returns the
        ' fixed error text on any failure. It never throws, because every path ends in a return
        ' inside a handler.
        Try
            'possible entries (parser values) <, > BETWEEN
            Dim lMaxSize As Long = 0                                                                'Hold value for less than (<) value,
            'Use if val < max
            Dim lMinSize As Long = 0
            Dim lSize As Long = 0
            ' Upper-casing makes the keywords case-insensitive. Putting a space after each
            ' operator and keyword, then collapsing double spaces in a single pass, turns '>100'
            ' into '> 100' and 'between 5 and 9' into 'BETWEEN 5 AND 9'.
            strFilter = strFilter.ToUpper
            strFilter = strFilter.Replace("<", "< ")
            strFilter = strFilter.Replace(">", "> ")
            strFilter = strFilter.Replace("BETWEEN", "BETWEEN ")
            strFilter = strFilter.Replace("AND", "AND ")
            strFilter = strFilter.Replace("  ", " ")
            strFilter = strFilter.Trim
            '--------------------------------------------------------------------------------------------------
            If strFilter.IndexOf(" ") = -1 Then                                                         'file size was identified
                lSize = CLng(strFilter)                                                                 'Use if file size = value
                Return lSize.ToString
            End If
            ' The first word picks the operator. Any other word, such as '=' in '= 5' or 'AND',
            ' falls to Case Else and returns the error text.
            Select Case strFilter.Substring(0, strFilter.IndexOf(" "))                                  'Set the min and/or max values 
                'used in the filter assignment 
                Case ">"
                    Try
                        ' Everything after the first space must convert as one number, so '> 10
                        ' 20' fails and returns the error text.
                        lMinSize = CLng(strFilter.Substring(strFilter.IndexOf(" ") + 1))            'Convert filter value to long
                        Return "> " & lMinSize.ToString
                    Catch ex As Exception
                        Return "Invalid File Size Filter Format."
                    End Try

                Case "<"
                    Try
                        lMaxSize = CLng(strFilter.Substring(strFilter.IndexOf(" ") + 1))                 'Convert filter value to long
                        Return "< " & lMaxSize.ToString
                    Catch ex As Exception
                        Return "Invalid File Size Filter Format."
                    End Try
                Case "BETWEEN"
                    Try
                        Dim sVals() As String
                        ' Fields 1 and 3 hold the bounds, and the result always puts AND between
                        ' them. Fewer than four fields raise an index error, which is caught
                        ' below.
                        sVals = fnGetFields(strFilter, " ", "", True)
                        lMinSize = CLng(sVals(1))
                        lMaxSize = CLng(sVals(3))
                        Return "BETWEEN " & lMinSize.ToString & " AND " & lMaxSize.ToString
                    Catch ex As Exception
                        Return "Invalid File Size Filter Format."
                    End Try
                Case Else
                    Return "Invalid File Size Filter Format."
            End Select
        Catch ex As Exception
            Return "Invalid File Size Filter Format."
        End Try
    End Function
    '*********************************************************************************************
    Private Function fnGetFields(ByVal strLine As String, ByVal strDelimiter As String, ByVal strQualifier As String, _
                                 ByVal blnRemoveQualifier As Boolean) As String()
        ' Splits strLine on each strDelimiter that stands outside a pair of strQualifier. With
        ' blnRemoveQualifier the qualifiers are dropped from the fields. An empty qualifier
        ' splits on every delimiter: "BETWEEN 100 AND 5000" gives four fields.
        Try
            Dim lstFields As New List(Of String)
            Dim strField As New Text.StringBuilder("")
            Dim blnQuoted As Boolean = False
            Dim idx As Integer = 0
            Do While idx < strLine.Length
                ' A qualifier toggles quoted mode, in which delimiters are kept as text.
                ' CompareOrdinal with a length compares only that many characters from idx, and a
                ' partial match at the end of the line does not count. The delimiter must be
                ' non-empty, because a zero-length match would not advance idx.
                If strQualifier.Length > 0 AndAlso String.CompareOrdinal(strLine, idx, strQualifier, 0, strQualifier.Length) = 0 Then
                    blnQuoted = Not blnQuoted
                    If Not blnRemoveQualifier Then strField.Append(strQualifier)
                    idx += strQualifier.Length
                ElseIf Not blnQuoted AndAlso String.CompareOrdinal(strLine, idx, strDelimiter, 0, strDelimiter.Length) = 0 Then
                    ' Delimiters next to each other produce empty fields. 'A  B' split on one
                    ' space gives A, an empty field, and B.
                    lstFields.Add(strField.ToString)
                    strField.Length = 0
                    idx += strDelimiter.Length
                Else
                    strField.Append(strLine(idx))
                    idx += 1
                End If
            Loop
            ' The last field is always added, so an empty line gives one empty field, and a
            ' trailing delimiter gives an empty last field.
            lstFields.Add(strField.ToString)
            Return lstFields.ToArray
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    '*********************************************************************************************
    Private Sub frmHashDigest_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            ' Runs on every activation. After the first fade the form is already opaque, so the
            ' loop does nothing, and the start-up steps are gated by bFormInitialized.
            Dim dtSTime As DateTime = Now
            Dim bIs64B As Boolean = System.Environment.Is64BitOperatingSystem
            '-------------------------------------------------------------------------------------------
            If Not bIs64B Then Me.Opacity = 1
            Application.DoEvents()
            ' Stepping 0.00002 from the Load value of 0.00001 takes about 50,000 passes, each with
            ' a DoEvents, so the two-second limit is what normally ends the fade.
            While Me.Opacity < 1
                Me.Opacity += 0.00002
                Application.DoEvents()
                If Now.Subtract(dtSTime).TotalSeconds > 2 Then
                    Me.Opacity = 1
                End If
            End While
            ' The horizontal splitter is shown only once the form is fully opaque.
            splitHorizontal.Visible = (Me.Opacity >= 1)
            Clock.Enabled = True
            Application.DoEvents()
            ' A new install opens the registration dialog straight away, and a DEMO level shows
            ' the warning dialog modally. Both are read from the license that StartApp has just
            ' loaded.
            If Not bFormInitialized Then
                StartApp()
                If oLicense.NewInstall Then mnuRegister_Click(mnuRegister, New System.EventArgs)
                If iLicenseLevel = clsCDWLicense.eLicenseLevel.DEMO Then frmLicenseWarning.ShowDialog()
            End If
        Catch ex As Exception
            ' On any failure the form is forced visible and the clock started, so the window never
            ' stays transparent.
            Me.Opacity = 1
            splitHorizontal.Visible = True
            Clock.Enabled = True
        End Try
    End Sub
    '*********************************************************************************************
    Private Sub frmHashDigest_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' bClosing makes the resize and splitter handlers return at once while the close animation
        ' changes the window size.
        bClosing = True
        Dim bIs64B As Boolean = System.Environment.Is64BitOperatingSystem
        '------------------------------------------------------------------------------------------
        If bIs64B Then
            splitHorizontal.Visible = False
            tstripMain.Visible = False
            Application.DoEvents()
            Me.WindowState = FormWindowState.Normal
            Dim dtSTime As DateTime = Now
            While Me.Opacity > 0.001
                If Me.Opacity < 0.07 Then
                    If Me.Width > 100 Then
                        Me.Width = Me.Width - 20
                        Me.Left = Me.Left + 20
                    End If
                    If Me.Height > 50 Then
                        Me.Height = Me.Height - 15
                        Me.Top = Me.Top + 15
                    End If
                End If
                Me.Opacity -= 0.0002
                If Now.Subtract(dtSTime).TotalSeconds > 2 Then
                    Me.Opacity = 0
                End If
            End While
        End If
    End Sub
    '*********************************************************************************************
    Private Sub frmHashDigest_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            '--------------------------------------------------------------------------------------
            splitVertical.SplitterDistance = 825
            ' The title shows the four parts of the assembly version, for example 1.2.3.4.
            ' StartApp sets the same text again.
            Me.Text = "hashDigest by Custom BrideLor Inc. (Version: " & My.Application.Info.Version.Major.ToString & _
              "." & My.Application.Info.Version.Minor.ToString & _
              "." & My.Application.Info.Version.Build.ToString & _
              "." & My.Application.Info.Version.Revision.ToString & ")"
            ' Starting almost transparent lets the Activated handler fade the form in. If anything
            ' above fails, the form is made fully visible instead.
            Me.Opacity = 0.00001
            Application.DoEvents()
        Catch ex As Exception
            Me.Opacity = 1
            MsgBox(ex.Message)
        End Try
        ' Runs even after a load error, so the status bar always starts in its idle state.
        fnCleanSBar()
    End Sub
    '*********************************************************************************************
    Private Sub StartApp()
        Dim bOS64 As Boolean, bVal As Boolean
        Try
            Me.Cursor = Cursors.WaitCursor
            bOS64 = System.Environment.Is64BitOperatingSystem
            bVal = False
            Me.Text = "hashDigest by Custom BrideLor Inc. (Version: " & My.Application.Info.Version.Major.ToString & _
                      "." & My.Application.Info.Version.Minor.ToString & _
                      "." & My.Application.Info.Version.Build.ToString & _
                      "." & My.Application.Info.Version.Revision.ToString & ")"

            sAppPath = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
            ' Creates the application key when it is missing, passing the 64-bit flag to the
            ' registry helpers. A failed create only posts a status message, and start-up goes on.
            If Not RegKeyExists(prREG_LOCAL_MACHINE, sRegPath, bOS64) Then
                If Not RegKeyCreate(prREG_LOCAL_MACHINE, sRegPath, bOS64) Then
                    sbarExMsg.Text = "Root Key creation failure (47)"
                End If
            End If
            ' The license is read from the registry key, and its type is copied into
            ' iLicenseLevel, which the hashing and save code compare against.
            oLicense = New clsCDWLicense(sRegPath, sAppPath, "", "")
            iLicenseLevel = oLicense.LicenseType
            Application.DoEvents()
            ' Set only after the license has loaded, so if anything above throws, the Activated
            ' handler tries start-up again on the next activation.
            bFormInitialized = True
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Throw ex
        End Try
    End Sub
    '*********************************************************************************************
    Private Sub mnuClearAll_Click(sender As System.Object, e As System.EventArgs) Handles mnuClearAllContext.Click, mnuClearAll.Click
        ' Unchecking each checked item fires lstFiles_ItemCheck, which switches the selection
        ' option back to all files when the last checked item is cleared.
        For idx As Integer = 0 To lstFiles.Items.Count - 1                                  'Uncheck the files 
            lstFiles.SetItemChecked(idx, False)
        Next
        lblSelectedCount.Text = "SELECTED FILE COUNT:  " & lstFiles.CheckedItems.Count     'Update the selected file count
    End Sub
    '*********************************************************************************************
    Private Sub txtFileNameFilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileNameFilter.TextChanged
        ' Filter edits never reload the list. They only post this message, which
        ' sbarExMsg_TextChanged makes visible.
        sbarExMsg.Text = "Options had changed. Please reload file list ('Refresh List' button)"
    End Sub
    '*********************************************************************************************
    Private Sub txtFileSizeFilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileSizeFilter.TextChanged
        sbarExMsg.Text = "Options had changed. Please reload file list ('Refresh List' button)"
    End Sub
    '*********************************************************************************************
    Private Sub ReloadFileList()
        ' Uses the same filter checks as SelectFolder but rescans the current root path without a
        ' dialog. If that path no longer exists, the file list is cleared.
        Try
            Dim bIncludeSubs As Boolean = chkIncludeSubs.Checked                                'include sub-folders
            Dim cFiles As New Dictionary(Of String, String)
            Dim sFNameFilter As String = ""                                                         'file name filter
            Dim sFSizeFilter As String = ""                                                         'file size filter

            fnCleanSBar()
            sbarStatus.Text = "Loading file list, please wait."
            '---------------------------------------------------------------------------------------------------------
            txtFileSizeFilter.Text = txtFileSizeFilter.Text.Trim                                    'Clean up size filter
            If txtFileSizeFilter.Text.Length > 0 Then                                               'Validate size filter
                sFSizeFilter = fnValidateFSizeFilter(txtFileSizeFilter.Text)
                If sFSizeFilter = "Invalid File Size Filter Format." Then
                    Throw New ApplicationException("Invalid File Size Filter Format.")
                End If
            End If
            '-----------------------------------------------------------------------------------------------------
            txtFileNameFilter.Text = txtFileNameFilter.Text.Trim
            If txtFileNameFilter.Text.Length = 0 Then txtFileNameFilter.Text = "*.*"                'Clean up filename filter
            sFNameFilter = txtFileNameFilter.Text                                                   'Retrieve filename filter
            '-----------------------------------------------------------------------------------------------------
            sbarProgress.Visible = True                                                             'Get Files from root folder and display them in the file list control
            ' The progress bar is hidden and the status reset only when the load finishes; a
            ' cancel or error leaves that to cmdTRefresh_Click.
            LoadFiles(bIncludeSubs, cFiles, sFNameFilter, sFSizeFilter)
            '---------------------------------------------------------------------------------------------------------
            sbarProgress.Visible = False
            sbarStatus.Text = "Ready"
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    '********************************************************************************************************************
    ''' <summary>
    ''' Reload the file list.  Use replaced by Refresh List button
    ''' </summary>

    '*******************************************************************************************************************
    Private Sub cmdReloadFList_Click(sender As System.Object, e As System.EventArgs)
        '---------------------------------------------------------------------------------------------------------
        ReloadFileList()
    End Sub
    '*********************************************************************************************
    Private Sub chkIncludeSubs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeSubs.CheckedChanged
        sbarExMsg.Text = "Options had changed. Please reload file list ('Refresh List' button)"
    End Sub
    '*********************************************************************************************
    Private Sub ProcessSelection()
        ' Hashes either all listed files or only the checked ones, by index, into a freshly
        ' cleared results grid. For each file it shows progress, elapsed time and the current file
        ' name.
        Try
            Dim curFile As System.IO.FileInfo
            Dim intSelOption As Integer = 1                                                         'selection code, PROCESS_ALL or PROCESS_CHECKED
            Dim intFileCount As Integer = 0                                                         'number of files to process
            Dim lv As ListViewItem
            Dim curPair As New clsFileNamePathPair("", "")
            Dim dtSTime As DateTime = Now
            Dim tsProcess As New TimeSpan(0, 0, 0, 0)
            '-------------------------------------------------------------------------------------------------------------- 
            Select Case mnuTSelectOption.SelectedIndex
                Case 0 : intSelOption = PROCESS_ALL : intFileCount = lstFiles.Items.Count
                Case 1 : intSelOption = PROCESS_CHECKED : intFileCount = lstFiles.CheckedItems.Count
            End Select

            lstResults.Items.Clear()
            With sbarProgress
                .Value = 0
                .Minimum = 0
                .Maximum = intFileCount
                .Style = ProgressBarStyle.Continuous
                .Visible = True
            End With
            sbarCurrentFile.Visible = True
            sbarElapssedTimeLabel.Visible = True
            sbarElapssedTimeValue.Visible = True
            sbarFileCountLabel.Visible = True
            sbarFileCountValue.Visible = True
            '------------------------------------------------------------------------------------------------------------
            For idx As Integer = 0 To intFileCount - 1
                ' The bar goes from 1 to intFileCount, matching the Maximum set above, and the
                ' file count panel copies this value.
                sbarProgress.Value = idx + 1

                Select Case intSelOption
                    Case PROCESS_ALL
                        curPair = CType(lstFiles.Items(idx), clsFileNamePathPair)
                    Case PROCESS_CHECKED
                        curPair = CType(lstFiles.CheckedItems(idx), clsFileNamePathPair)
                    Case Else
                        Throw New ApplicationException("Invalid file selection option (483)")
                End Select
                '----------------------------------------------------------------------------------------------------------
                If bCancel Then Throw New ApplicationException("Processing cancelled by user.")
                curFile = New IO.FileInfo(curPair.strPath)                                          'Get file info object for the file
                '----------------------------------------------------------------------------------------------------------
                tsProcess = Now.Subtract(dtSTime)
                sbarElapssedTimeValue.Text = tsProcess.Hours.ToString("00") & tsProcess.Minutes.ToString(":00") & _
                    tsProcess.Seconds.ToString(":00")
                sbarFileCountValue.Text = sbarProgress.Value.ToString
                sbarCurrentFile.Text = "...\" & curFile.Name
                Application.DoEvents()
                '-----------------------------------------------------------------------------------------------------------
                lv = New ListViewItem()
                lv.SubItems(0).Text = curFile.FullName                                              'Load file details into the listview control
                lv.SubItems.Add(CStr(curFile.Length))                                               'Generate MD5 and SHA1 hashes 
                ' Only non-DEMO levels call MD5HashFile and SHA1CalcFile. An unticked algorithm
                ' writes n/a, so every row keeps four cells, which fnGetHashResults reads by
                ' index.
                If iLicenseLevel <> clsCDWLicense.eLicenseLevel.DEMO Then
                    If chkMD5.Checked Then lv.SubItems.Add(MD5HashFile(curFile.FullName)) Else lv.SubItems.Add("n/a")
                    If chkSHA1.Checked Then lv.SubItems.Add(SHA1CalcFile(curFile.FullName)) Else lv.SubItems.Add("n/a")
                Else
                    'Return fake hashes
                    lv.SubItems.Add("DEMO**d41d8cd98f00b204e9800998ecf8427e**DEMO") 'String.Empty If the length of the input string (in bytes) is zero, 
                    'the computed hash value for MD5 is '0xd41d8cd98f00b204e9800998ecf8427e'
                    lv.SubItems.Add("DEMO**da39a3ee5e6b4b0d3255bfef95601890afd80709**DEMO")
                End If
                lstResults.Items.Add(lv)
                '------------------------------------------------------------------------------------------------------------
            Next
            ' Final elapsed time after the loop, so the panel also covers the last file.
            tsProcess = Now.Subtract(dtSTime)
            sbarElapssedTimeValue.Text = tsProcess.Hours.ToString("00") & tsProcess.Minutes.ToString(":00") & _
                                         tsProcess.Seconds.ToString(":00")
            sbarCurrentFile.Text = ""
            Application.DoEvents()
            '------------------------------------------------------------------------------------------------------------
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    '********************************************************************************************************************
    ''' <summary>
    ''' MD5 / SHA1 generator for the checked files
    ''' </summary>

    '*******************************************************************************************************************
    Private Sub cmdCalcHash_Click(sender As System.Object, e As System.EventArgs) Handles cmdCalcHash.Click
        ' A second hashing path, run by cmdCalcHash. It always takes the checked items, stops on
        ' blnCancel, and locks the UI through fnLockForProcessing. Errors end as status-bar text,
        ' not a message box.
        Try                                                                                                 'Process file selected by 
            'user and generate hash values
            Dim curFile As System.IO.FileInfo                                                               'Define file object to handle file checks
            Dim curPair As clsFileNamePathPair
            Dim lv As ListViewItem
            Dim intCount As Integer = 0
            Dim dtSTime As DateTime = Now
            Dim tsProcess As New TimeSpan(0, 0, 0, 0)

            ' Cleared here because cmdStopProcessing_Click only ever sets it, so a stop from an
            ' earlier run would otherwise end this run at once.
            blnCancel = False

            fnLockForProcessing(True)

            With lstResults
                .Items.Clear()
            End With
            sbarProgress.Visible = True
            sbarCurrentFile.Visible = True
            sbarElapssedTimeLabel.Visible = True
            sbarElapssedTimeValue.Visible = True
            sbarFileCountLabel.Visible = True
            sbarFileCountValue.Visible = True
            '---------------------------------------------------------------------------------------------------------------
            For Each curPair In lstFiles.CheckedItems
                If blnCancel Then Throw New ApplicationException("Processing cancelled by user.")
                curFile = New IO.FileInfo(curPair.strPath)                  'Get file info
                '-----------------------------------------------------------------------------------------------------------
                sbarStatus.Text = "Calculating hash values  "

                tsProcess = Now.Subtract(dtSTime)
                sbarElapssedTimeValue.Text = tsProcess.Hours.ToString("00") & tsProcess.Minutes.ToString(":00") & _
                    tsProcess.Seconds.ToString(":00")
                ' The count is shown before the increment, so during the loop it trails the file
                ' being hashed by one. The final value after the loop is the full count.
                sbarFileCountValue.Text = intCount.ToString
                sbarCurrentFile.Text = curFile.FullName
                Application.DoEvents()
                intCount += 1

                lv = New ListViewItem()
                lv.SubItems(0).Text = curFile.FullName
                lv.SubItems.Add(CStr(curFile.Length))
                If iLicenseLevel <> clsCDWLicense.eLicenseLevel.DEMO Then
                    If chkMD5.Checked Then lv.SubItems.Add(MD5HashFile(curFile.FullName)) Else lv.SubItems.Add("n/a")
                    If chkSHA1.Checked Then lv.SubItems.Add(SHA1CalcFile(curFile.FullName)) Else lv.SubItems.Add("n/a")
                Else
                    ' DEMO placeholders here differ in layout from those in ProcessSelection but
                    ' keep the same four-cell row.
                    lv.SubItems.Add("d41d8cd98f00b204e9800998ecf8427eDEMO")
                    lv.SubItems.Add("da39a3ee5e6b4b0d3255bfef95601890afd80709DEMO")
                End If
                lstResults.Items.Add(lv)
                '-----------------------------------------------------------------------------------------------------------
            Next
            ' The UI is unlocked both here and in the handler below, so a cancel or error never
            ' leaves the inputs read-only.
            fnLockForProcessing(False)
            sbarProgress.Visible = False
            sbarStatus.Text = "Finished"
            tsProcess = Now.Subtract(dtSTime)
            sbarElapssedTimeValue.Text = tsProcess.Hours.ToString("00") & tsProcess.Minutes.ToString(":00") & _
                                         tsProcess.Seconds.ToString(":00")
            sbarCurrentFile.Text = ""
            sbarFileCountValue.Text = intCount.ToString
            Application.DoEvents()
        Catch ex As Exception
            fnCleanSBar()
            fnLockForProcessing(False)
            sbarStatus.Text = ex.Message
            Exit Sub
        End Try
    End Sub
    '*********************************************************************************************************************
    Private Sub lstResults_ColumnClick(sender As System.Object, e As System.Windows.Forms.ColumnClickEventArgs) _
    Handles lstResults.ColumnClick
        Try
            Dim cClickedColumn As ColumnHeader
            cClickedColumn = lstResults.Columns(e.Column)
            ' Per column: first click ascending, second descending, third back to none, and a
            ' click after that ascending again. Clicking another column starts it at ascending. A
            ' trailing space is added to the text of a sorted column and trimmed when sorting is
            ' cleared.
            If clmnSortColumn Is Nothing Then
                clmnSortColumn = cClickedColumn
                iSortOrder = SortOrder.Ascending
                clmnSortColumn.Text = clmnSortColumn.Text & " "
            ElseIf cClickedColumn.Equals(clmnSortColumn) Then
                If iSortOrder = SortOrder.Ascending Then
                    iSortOrder = SortOrder.Descending
                    clmnSortColumn.Text = clmnSortColumn.Text & " "
                ElseIf iSortOrder = SortOrder.Descending Then
                    iSortOrder = SortOrder.None
                    clmnSortColumn.Text = clmnSortColumn.Text.Trim
                Else
                    clmnSortColumn = cClickedColumn
                    iSortOrder = SortOrder.Ascending
                    clmnSortColumn.Text = clmnSortColumn.Text.Trim
                    clmnSortColumn.Text = clmnSortColumn.Text & " "
                End If
            Else
                clmnSortColumn = cClickedColumn
                iSortOrder = SortOrder.Ascending
                clmnSortColumn.Text = clmnSortColumn.Text & " "
            End If

            ' Sort the list view based on column,
            If iSortOrder <> SortOrder.None Then
                ' ListViewComparer gets the column index and order, and Sort applies it to the
                ' current rows.
                lstResults.ListViewItemSorter = New ListViewComparer(e.Column, iSortOrder)
                lstResults.Sort()
            Else
                lstResults.Sorting = SortOrder.None
                lstResults.Sort()
            End If
            ' The tooltip is refreshed so it shows the new column and order at once.
            SetResultToolTip()
        Catch ex As Exception
            sbarExMsg.Text = ex.Message
            Exit Sub
        End Try
    End Sub
    '*********************************************************************************************************************
    Private Sub fnLockForProcessing(blnLock As Boolean, Optional blnShowResults As Boolean = False)
        ' True makes the folder and filter inputs read-only, disables the hash, browse and save
        ' controls, and shows the wait label; False reverses this. With blnShowResults the results
        ' grid stays visible and the start/stop buttons keep their state, which SaveResults uses
        ' while exporting.
        Try
            txtDirRoot.ReadOnly = blnLock                                                       'disable ui object on start of processing
            txtFileNameFilter.ReadOnly = blnLock
            txtFileSizeFilter.ReadOnly = blnLock
            lbWaitList.Visible = blnLock
            cmdCalcHash.Enabled = Not blnLock
            '----------------------------------------------------------------------------------------------------------------------------------
            If Not blnShowResults Then
                lstResults.Visible = Not blnLock
                cmdStopProcessing.Visible = blnLock
                cmdCalcHash.Visible = Not blnLock
            End If
            cmdBrowseFolder.Enabled = Not blnLock
            cmdSaveResults.Enabled = Not blnLock
            GroupBox1.Enabled = Not blnLock
            Application.DoEvents()
        Catch ex As Exception
            lbWaitList.Visible = False
        End Try
    End Sub
    '*********************************************************************************************************************
    Private Sub cmdStopProcessing_Click(sender As System.Object, e As System.EventArgs) Handles cmdStopProcessing.Click
        ' Only the cmdCalcHash_Click loop reads this flag, so it does not stop scans or toolbar
        ' calculations.
        blnCancel = True
    End Sub
    '*********************************************************************************************************************
    Private Sub lstFiles_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstFiles.ItemCheck
        ' ItemCheck fires before the check state changes, so CheckedItems.Count here still
        ' holds the count from before this click. iOthers leaves this item out of it, and
        ' e.NewValue decides the mode when no other file is checked. Example: unchecking the
        ' only checked file sees no others and NewValue Unchecked, so "PROCESS ALL" is chosen.
        Dim iOthers As Integer = lstFiles.CheckedItems.Count - If(e.CurrentValue = CheckState.Checked, 1, 0)
        ' The count shown already includes the new state. With two files checked, unchecking one
        ' gives iOthers 1 plus 0, so 1 is shown.
        lblSelectedCount.Text = "SELECTED FILE COUNT:  " & (iOthers + If(e.NewValue = CheckState.Checked, 1, 0)).ToString
        If iOthers > 0 Then                                                                 'select the "process checked only" option when items are checked
            mnuTSelectOption.SelectedIndex = 1
        Else
            If e.NewValue = CheckState.Checked Then                                         'select the "process checked only" option when box is checked
                mnuTSelectOption.SelectedIndex = 1
            Else
                mnuTSelectOption.SelectedIndex = 0                                          'select the "process all" option when there are no checked item
            End If
        End If
    End Sub
    '*********************************************************************************************************************
    Private Sub lstFiles_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstFiles.SelectedIndexChanged
        ' Clicking a row resets the run panels of the status bar and refreshes the checked count.
        fnCleanSBar()
        lblSelectedCount.Text = "SELECTED FILE COUNT:  " & lstFiles.CheckedItems.Count
    End Sub
    '*********************************************************************************************************************
    Private Sub chkSHA1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSHA1.CheckedChanged
        Try
            fnCleanSBar()
            ' The check box and menu item mirror each other. Each side writes only when the two
            ' differ, so the update between their handlers stops after one round.
            If mnuGenSHA1.Checked <> chkSHA1.Checked Then mnuGenSHA1.Checked = chkSHA1.Checked
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    '*********************************************************************************************************************
    Private Sub chkMD5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkMD5.CheckedChanged
        Try
            fnCleanSBar()
            If mnuGenMD5.Checked <> chkMD5.Checked Then mnuGenMD5.Checked = chkMD5.Checked
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    '*********************************************************************************************************************
    Private Sub txtDirRoot_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDirRoot.TextChanged
        ' A changed root folder clears the results panels of the status bar.
        fnCleanSBar()
    End Sub
    '*********************************************************************************************************************
    Private Sub mnuExit_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub
    '*********************************************************************************************************************
    Private Sub mnuStartOver_Click(sender As System.Object, e As System.EventArgs)
    End Sub
    '*********************************************************************************************************************
    Private Sub mnuAbout_Click(sender As System.Object, e As System.EventArgs) Handles mnuAbout.Click
        ' Serial and key are read directly from registry values under sRegPath. Days left are
        ' added only for the TRIAL and DEMO_ONGOING levels. The About form starts nearly
        ' transparent and is disposed once its dialog closes.
        Dim bOS64 As Boolean
        Dim oAbout As fAbout
        sbarExMsg.Text = ""
        bOS64 = System.Environment.Is64BitOperatingSystem
        oAbout = New fAbout
        oAbout.sSerial = "Serial Number: " & RegValueRead(prREG_LOCAL_MACHINE, sRegPath, "Serial Number", bOS64)
        oAbout.sKey = "License Key: " & RegValueRead(prREG_LOCAL_MACHINE, sRegPath, "License Key", bOS64)
        oAbout.sLevel = "License Level: " & oLicense.LicenseLevelLabel
        If oLicense.LicenseType = clsCDWLicense.eLicenseLevel.TRIAL Or _
          oLicense.LicenseType = clsCDWLicense.eLicenseLevel.DEMO_ONGOING Then
            oAbout.sLevel &= vbCrLf & "     Days Left: " & oLicense.DaysLeft.ToString
        End If

        oAbout.Opacity = 0.000001
        oAbout.ShowDialog()
        oAbout.Dispose()
    End Sub
    '*********************************************************************************************************************
    Private Sub SaveResults()
        Try
            Dim curFile As System.IO.FileInfo
            Dim strFilePath As String = ""
            Dim intResult As MsgBoxResult
            Dim strResults As String                                                            'Formated results output

            sbarExMsg.Text = ""

            '-------------------------------------------------------------Validate license level-----------------------------------------------
            If Not iLicenseLevel = clsCDWLicense.eLicenseLevel.PRO_ONGOING And _
                Not iLicenseLevel = clsCDWLicense.eLicenseLevel.TRIAL Then
                MsgBox("Invalid License Level".ToUpper & vbCrLf & vbCrLf & _
                  "This feature is only avaliable for PRO+ license level", MsgBoxStyle.Information, _
                    "LICENSE LEVEL VALIDATION - FAILURE")
                Throw New ApplicationException("To request PRO+ license key use Registration menu")
            End If
            '----------------------------------------------------------------------------------------------------------------------------------
            fnCleanSBar()
            sbarProgress.Visible = True
            sbarStatus.Text = "Saving Results"
            ' Locks the inputs while keeping the results grid visible during the export.
            fnLockForProcessing(True, True)

            ' The CSV text is built before the dialog opens, from the grid rows in their current
            ' sort order.
            strResults = fnGetHashResults()
            strFilePath = ""

            ' A default name is set only when the dialog has none, so later saves offer the
            ' previous name. The default is hashResults_ followed by the year, month and day as
            ' eight digits.
            If dlgSaveCSV.FileName.Length = 0 Then
                dlgSaveCSV.FileName = "hashResults" & "_" _
                  & Now.Year.ToString("0000") _
                  & Now.Month.ToString("00") _
                  & Now.Day.ToString("00")
            End If

            If Not dlgSaveCSV.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Throw New ApplicationException("Operation Canceled")
            End If
            curFile = New System.IO.FileInfo(dlgSaveCSV.FileName)                       'Get file info from dialog box open file
            '------------------------------------------------------------------------------------------------------------------------
            If curFile.Extension = "" Then dlgSaveCSV.FileName = dlgSaveCSV.FileName & ".csv"       'Add extention
            dlgSaveCSV.FileName = dlgSaveCSV.FileName.Replace("..", ".")
            '------------------------------------------------------------------------------------------------------------------------
            curFile = New System.IO.FileInfo(dlgSaveCSV.FileName)
            ' The dialog's own overwrite prompt is off in the designer, so the existing-file
            ' question is asked here. Yes and No both call WriteTextFile, and its overwrite
            ' argument is True only for Yes.
            If curFile.Exists Then
                intResult = MsgBox("File already exists, do you want to overwrite the existing file?", _
                  MsgBoxStyle.YesNoCancel, "SAVE RESULTS AS CSV - FILE EXISTS")
                If intResult = MsgBoxResult.Cancel Then
                    Throw New ApplicationException("Save results canelled by user.")
                ElseIf intResult = MsgBoxResult.Yes Or intResult = MsgBoxResult.No Then
                    strFilePath = WriteTextFile(curFile.FullName, strResults, intResult = MsgBoxResult.Yes)
                Else
                    Throw New ApplicationException("Save results failed.")
                End If
            Else
                strFilePath = WriteTextFile(curFile.FullName, strResults, False)
            End If
            '------------------------------------------------------------------------------------------------------------------------
            If Not strFilePath = curFile.FullName Then MsgBox("Results saved as: " & strFilePath)
            fnCleanSBar()
            sbarProgress.Visible = False
            sbarStatus.Text = "Results saved as: " & strFilePath
            fnLockForProcessing(False)
        Catch ex As Exception
            fnCleanSBar()
            sbarProgress.Visible = False
            sbarStatus.Text = ex.Message
            fnLockForProcessing(False)
        End Try
    End Sub
    '*********************************************************************************************************************
    Private Function fnGetHashResults() As String
        Try
            ' The header row comes first, and each result row is preceded by CRLF, so the text
            ' ends without a line break. Fields are written as they appear in the grid, in its
            ' current order, quoted by fnCsvField where they hold a comma, quote or line break.
            Dim strBuffer As New Text.StringBuilder("Path,Size,MD5,SHA1")
            Dim idx As Integer
            With lstResults
                For idx = 0 To .Items.Count - 1
                    strBuffer.Append(vbCrLf)                                                    'Format lisview results into an csv file buffer
                    strBuffer.Append(fnCsvField(.Items(idx).SubItems(0).Text))
                    strBuffer.Append(",")
                    strBuffer.Append(fnCsvField(.Items(idx).SubItems(1).Text))
                    strBuffer.Append(",")
                    strBuffer.Append(fnCsvField(.Items(idx).SubItems(2).Text))
                    strBuffer.Append(",")
                    strBuffer.Append(fnCsvField(.Items(idx).SubItems(3).Text))
                Next
            End With
            Return strBuffer.ToString
        Catch ex As Exception
            ' Any failure makes the whole result empty text.
            Return ""
        End Try
    End Function
    '*********************************************************************************************************************
    Private Function fnCsvField(strField As String) As String
        ' Fields with no comma, quote, CR or LF pass unchanged. Others are wrapped in quotes with
        ' each inner quote doubled, so x,"y becomes "x,""y".
        If strField.IndexOfAny({","c, """"c, vbCr(0), vbLf(0)}) < 0 Then Return strField
        Return """" & strField.Replace("""", """""") & """"
    End Function
    '*********************************************************************************************************************
    Private Sub sbarStatus_Click(sender As System.Object, e As System.EventArgs) Handles sbarStatus.Click
        ' Clicking the status panel clears a leftover message back to Ready.
        sbarStatus.Text = "Ready"
    End Sub
    '*********************************************************************************************************************
    Private Sub mnuRegister_Click(sender As System.Object, e As System.EventArgs) Handles mnuRegister.Click
        ' After registration the license is rebuilt from the registry, so iLicenseLevel reflects a
        ' new key at once. Register discards its own errors, so this always runs.
        Register()
        oLicense = New clsCDWLicense(sRegPath, sAppPath, "", "")
        iLicenseLevel = oLicense.LicenseType
    End Sub
    '*********************************************************************************************************************
    Private Sub Register()
        Try
            Dim oReg As cdwLicense.License
            oReg = New cdwLicense.License
            ' Exceptions from the library are discarded. mnuRegister_Click reloads the license
            ' either way, so the level follows whatever the registry now holds.
            oReg.Register(sAppPath, sRegPath, Application.ProductName, sAppCode, True)
            Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    '*********************************************************************************************************************
    Private Sub sbarExMsg_Click(sender As System.Object, e As System.EventArgs) Handles sbarExMsg.Click
        sbarExMsg.Text = ""
    End Sub
    '*********************************************************************************************************************
    Private Sub sbarExMsg_TextChanged(sender As System.Object, e As System.EventArgs) Handles sbarExMsg.TextChanged
        ' The message panel is shown only while it has text, so clearing the text anywhere hides
        ' it.
        sbarExMsg.Visible = (sbarExMsg.Text.Length > 0)
    End Sub
    '*********************************************************************************************************************
    Private Sub mnuFile_DropDownClosed(sender As System.Object, e As System.EventArgs) _
        Handles mnuEdit.DropDownClosed, mnuFile.DropDownClosed, mnuHelp.DropDownClosed
        Dim mnuTemp As ToolStripMenuItem
        mnuTemp = CType(sender, ToolStripMenuItem)
        ' Top-level menu text is black while hovered or open and WhiteSmoke otherwise. On close it
        ' goes back to WhiteSmoke unless the item is still highlighted.
        If Not mnuTemp.Selected Then
            mnuTemp.ForeColor = Color.WhiteSmoke
        End If
    End Sub
    '*********************************************************************************************************************
    Private Sub mnuEdit_MouseEnter(sender As Object, e As System.EventArgs) Handles mnuEdit.MouseEnter, _
                                   mnuFile.MouseEnter, mnuHelp.MouseEnter
        ' Hover turns a top-level menu's text black against the menu strip.
        CType(sender, ToolStripMenuItem).ForeColor = Color.Black
    End Sub
    '*********************************************************************************************************************
    Private Sub mnuEdit_MouseLeave(sender As Object, e As System.EventArgs) Handles mnuEdit.MouseLeave, mnuFile.MouseLeave, _
                                   mnuHelp.MouseLeave
        Dim mnuTmp As ToolStripMenuItem
        mnuTmp = CType(sender, ToolStripMenuItem)
        ' Leaving keeps the text black while the drop-down is open, judged by whether its first
        ' item is visible.
        If mnuTmp.HasDropDownItems Then
            If mnuTmp.DropDownItems.Item(0).Visible Then Exit Sub
        End If
        mnuTmp.ForeColor = Color.WhiteSmoke
    End Sub
    '*********************************************************************************************************************
    Private Sub mnuSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles mnuSelectAll.Click, _
                                   mnuSelectAllContext.Click
        Dim idx As Integer
        Try
            ' The list is hidden while every item is checked, so it does not repaint once per
            ' item.
            lbWaitFolder.Text = "SELECTING FILES " & vbCrLf & "PLEASE WAIT"
            lbWaitFolder.Visible = True
            sbarStatus.Text = "Selecting Files . . ."
            lstFiles.Visible = False
            Cursor = Cursors.WaitCursor
            With sbarProgress                                                           'Set up and activate the selection progress bar
                .Minimum = 0
                .Maximum = lstFiles.Items.Count
                .Value = 0
                .Style = ProgressBarStyle.Continuous
                .Visible = True
            End With
            For idx = 0 To lstFiles.Items.Count - 1
                ' Each SetItemChecked fires lstFiles_ItemCheck, so the selection option switches
                ' to checked files with the first item.
                lstFiles.SetItemChecked(idx, True)
                sbarProgress.Value += 1
                ' The count and a DoEvents run only at idx 0, 1000, 2000 and so on, so huge lists
                ' are not slowed by a UI refresh per item.
                If idx Mod 1000 = 0 Then
                    lblSelectedCount.Text = "SELECTED FILE COUNT: " & lstFiles.CheckedItems.Count.ToString
                    Application.DoEvents()
                End If
            Next
            lblSelectedCount.Text = "SELECTED FILE COUNT: " & lstFiles.CheckedItems.Count.ToString
            ' Puts back the wait label's normal text, which folder scans show without setting it.
            lbWaitFolder.Text = "SCANNING FILE FOLDERS " & vbCrLf & "PLEASE WAIT"
            lstFiles.Visible = True
            lbWaitFolder.Visible = False
            Cursor = Cursors.Default
            sbarProgress.Style = ProgressBarStyle.Marquee
            sbarProgress.Visible = False
            sbarStatus.Text = "Ready"
        Catch ex As Exception
            lbWaitFolder.Text = "SCANNING FILE FOLDERS " & vbCrLf & "PLEASE WAIT"
            lstFiles.Visible = True
            lbWaitFolder.Visible = False
            Cursor = Cursors.Default
            sbarProgress.Style = ProgressBarStyle.Marquee
            sbarProgress.Visible = True
            sbarStatus.Text = "Ready"
        End Try
    End Sub
    '*********************************************************************************************************************
    Private Sub cmdTCalculate_Click(sender As System.Object, e As System.EventArgs) Handles cmdTCalculate.Click
        ' Locks the toolbar and menus, swaps the calculate button for its stop button, runs
        ' ProcessSelection, and restores everything on success or failure. A cancel arrives as an
        ' exception and is shown in the message panel and a message box.
        Try
            bCancel = False
            sbarExMsg.Text = ""
            LockButtons(True)
            LockMenus(True)

            cmdTCalculate.Visible = False
            cmdTStopCalculate.Visible = True
            ' LockButtons has just disabled every toolbar item, so the stop button must be enabled
            ' again here to be clickable during the run.
            cmdTStopCalculate.Enabled = True
            sbarProgress.Visible = False
            Cursor = Cursors.WaitCursor

            ' An index outside 0 and 1, such as the -1 left by mnuStartOver, is replaced by
            ' checked files when any are checked and by all files otherwise.
            Select Case mnuTSelectOption.SelectedIndex
                Case 0, 1
                Case Else
                    If lstFiles.CheckedItems.Count > 0 Then
                        mnuTSelectOption.SelectedIndex = 1
                    Else
                        mnuTSelectOption.SelectedIndex = 0
                    End If
            End Select

            sbarStatus.Text = "Processing Selected Files . . ."
            lbWaitList.Visible = True
            lstResults.Visible = False

            ProcessSelection()

            cmdTCalculate.Visible = True
            cmdTStopCalculate.Visible = False
            sbarProgress.Visible = False
            Cursor = Cursors.Default
            sbarStatus.Text = "Ready"
            lbWaitList.Visible = False
            lstResults.Visible = True

            LockButtons(False)
            LockMenus(False)
        Catch ex As Exception
            cmdTCalculate.Visible = True
            cmdTStopCalculate.Visible = False
            sbarProgress.Visible = False
            Cursor = Cursors.Default
            sbarStatus.Text = "Ready"
            lbWaitList.Visible = False
            lstResults.Visible = True

            LockButtons(False)
            LockMenus(False)

            ' Line breaks become spaces so the message fits the one-line status panel. The full
            ' text still appears in the message box.
            sbarExMsg.Text = ex.Message.Replace(vbCrLf, " ")
            MsgBox(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "FOLDER SCAN ERROR")
        End Try
    End Sub
    '*********************************************************************************************************************
    Private Sub cmdSaveResults_Click(sender As System.Object, e As System.EventArgs) Handles cmdTSaveResults.Click, cmdSaveResults.Click
        SaveResults()
    End Sub
    '*********************************************************************************************************************
    Private Sub cmdTRefresh_Click(sender As System.Object, e As System.EventArgs) Handles cmdTRefresh.Click
        ' Same lock, run and restore pattern as cmdTCalculate_Click, around a rescan of the
        ' current root folder with the current filters.
        Try
            bCancel = False
            sbarExMsg.Text = ""
            LockButtons(True)
            LockMenus(True)
            cmdTRefresh.Visible = False
            cmdTStopRefresh.Visible = True
            cmdTStopRefresh.Enabled = True

            ReloadFileList()

            cmdTRefresh.Visible = True
            cmdTStopRefresh.Visible = False
            sbarProgress.Visible = False
            ' Counts are re-read from the list, so they are right after a complete load, a partial
            ' load and a cancel.
            lblFileCount.Text = "FILE COUNT:  " & lstFiles.Items.Count.ToString
            lblSelectedCount.Text = "SELECTED FILE COUNT:  " & lstFiles.CheckedItems.Count.ToString
            Cursor = Cursors.Default
            sbarStatus.Text = "Ready"
            LockButtons(False)
            LockMenus(False)
        Catch ex As Exception
            cmdTRefresh.Visible = True
            cmdTStopRefresh.Visible = False
            sbarProgress.Visible = False
            lblFileCount.Text = "FILE COUNT:  " & lstFiles.Items.Count.ToString
            lblSelectedCount.Text = "SELECTED FILE COUNT:  " & lstFiles.CheckedItems.Count.ToString
            Cursor = Cursors.Default
            sbarStatus.Text = "Ready"
            lbWaitFolder.Visible = False
            lstFiles.Visible = True
            LockButtons(False)
            LockMenus(False)

            sbarExMsg.Text = ex.Message.Replace(vbCrLf, " ")
            MsgBox(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "FOLDER SCAN ERROR")
        End Try
    End Sub
    '*********************************************************************************************************************
    Dim bAddR As Boolean = True, bAddG As Boolean = True, bAddB As Boolean = True
    Private Sub Clock_Tick(sender As System.Object, e As System.EventArgs) Handles Clock.Tick
        Try
            Dim clrR, clrG, clrB As Integer

            ' The timer is off while the tick runs, because the DoEvents calls inside could
            ' otherwise let another tick start before this one ends. It is turned back on at the
            ' end and in the handler.
            Clock.Enabled = False
            sbarClock.Text = Now.ToString("F")
            If lbWaitFolder.Visible Then
                ' Each channel moves between about 30 and 230: it rises by 7 until it passes 230,
                ' then falls by 6 until it drops below 30. R at 228 rises to 235, and the next
                ' tick turns it and drops it to 229. Values stay between 24 and 237, inside
                ' FromArgb's range.
                clrR = lbWaitFolder.ForeColor.R : clrG = lbWaitFolder.ForeColor.G : clrB = lbWaitFolder.ForeColor.B

                If clrR > 230 Then bAddR = False
                If clrR < 30 Then bAddR = True
                clrR += IIf(bAddR, 7, -6)

                If clrG > 230 Then bAddG = False
                If clrG < 30 Then bAddG = True
                clrG += IIf(bAddG, 7, -6)

                If clrB > 230 Then bAddB = False
                If clrB < 30 Then bAddB = True
                clrB += IIf(bAddB, 7, -6)

                lbWaitFolder.ForeColor = Color.FromArgb(clrR, clrG, clrB)
                Application.DoEvents()
            End If
            If lbWaitList.Visible Then
                ' Both labels share the same direction flags, so when both are visible their
                ' colour steps affect each other.
                clrR = lbWaitList.ForeColor.R : clrG = lbWaitList.ForeColor.G : clrB = lbWaitList.ForeColor.B

                If clrR > 230 Then bAddR = False
                If clrR < 30 Then bAddR = True
                clrR += IIf(bAddR, 7, -6)

                If clrG > 230 Then bAddG = False
                If clrG < 30 Then bAddG = True
                clrG += IIf(bAddG, 7, -6)

                If clrB > 230 Then bAddB = False
                If clrB < 30 Then bAddB = True
                clrB += IIf(bAddB, 7, -6)

                lbWaitList.ForeColor = Color.FromArgb(clrR, clrG, clrB)
                Application.DoEvents()
            End If
            Clock.Enabled = True
        Catch ex As Exception
            Clock.Enabled = True
        End Try
    End Sub
    '*********************************************************************************************************************
    ''' <summary>
    ''' Given a starting directory returns all files with in that directory and, optionally, all its sub directories
    ''' </summary>
    ''' <param name="sFolder"></param>
    ''' <param name="sMask"></param>
    ''' <returns></returns>

    '*******************************************************************************************************************
    Private Function ScanFolder(ByVal sFolder As String, ByVal bIncludeSub As Boolean, Optional ByVal sMask As String = "*.*") As List(Of String)
        ' Recurses into subfolders before adding the folder's own files, so deeper files come
        ' first in the result. The mask filters only file names; every subfolder is searched.
        Try
            sbarStatus.Text = "Searching " & sFolder
            sbarStrip.Refresh()
            ' Cancel is tested once per folder on entry. A stop click reaches bCancel through the
            ' DoEvents calls made during the scan.
            If bCancel Then Throw New ApplicationException("OPERATION CANCELED" + vbCrLf + vbCrLf + _
                                                           "Folder Scan Canceled By User")
            '------------------------------------------------------------------------------------------------------------
            Dim lstResult As New List(Of String)
            If bIncludeSub Then
                Dim lstDirs As New List(Of String)(IO.Directory.GetDirectories(sFolder))        'Load the folders to be scanned
                For Each Dir As String In lstDirs                                               'Scan each sub folder for files
                    lstResult.AddRange(New List(Of String)(ScanFolder(Dir, bIncludeSub, sMask)))
                Next
            End If
            Application.DoEvents()
            ' An unreadable folder makes Directory.GetFiles or GetDirectories throw, and the
            ' rethrow ends the whole scan.
            lstResult.AddRange(New List(Of String)(IO.Directory.GetFiles(sFolder, sMask)))
            Return lstResult
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    '*********************************************************************************************************************
    Private Sub frmHashDigest_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
        Try
            ' Fades to 0.9 opacity and hides the horizontal splitter while the user resizes;
            ' ResizeEnd fades back. At steps of 0.00002 that is 5000 passes with DoEvents from
            ' full opacity.
            If bClosing Then Exit Sub                                                           'Test for forced closing request
            '-------------------------------------------------------------------------------------------------------------
            splitHorizontal.Visible = False
            While Me.Opacity > 0.9
                Me.Opacity -= 0.00002
                Application.DoEvents()
            End While
        Catch ex As Exception
            splitHorizontal.Visible = True
            Me.Opacity = 1
        End Try
    End Sub
    '*********************************************************************************************************************
    Private Sub frmHashDigest_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Try
            If bClosing Then Exit Sub                                                           'Test for forced closing request
            '-------------------------------------------------------------------------------------------------------------
            While Me.Opacity < 1
                Me.Opacity += 0.00002
                Application.DoEvents()
            End While
            splitHorizontal.Visible = True
        Catch ex As Exception
            splitHorizontal.Visible = True
            Me.Opacity = 1
        End Try
    End Sub
    '*********************************************************************************************************************
    Private Sub splitHorizontal_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles splitHorizontal.SizeChanged
        If bClosing Then Exit Sub
        '------------------------------------------------------------------------------
        splitHorizontal.SplitterDistance = 187
        lstFiles.Height = 132
    End Sub
    '*********************************************************************************************************************
    Private Sub splitHorizontal_SplitterMoving(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterCancelEventArgs) _
      Handles splitHorizontal.SplitterMoving, splitVertical.SplitterMoving
        Try
            If bClosing Then Exit Sub                                                           'Test for forced closing request
            '-------------------------------------------------------------------------------------------------------------
            e.Cancel = True
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    '*********************************************************************************************************************
    Private Sub cmdTSelectFolder_Click(sender As System.Object, e As System.EventArgs) Handles cmdTSelectFolder.Click, cmdBrowseFolder.Click
        ' Lock, run and restore wrapper around SelectFolder, shared by the toolbar button and
        ' cmdBrowseFolder. Its cancel button is cmdTStopLoad, which sets bCancel.
        Try
            bCancel = False
            sbarExMsg.Text = ""
            LockButtons(True)
            LockMenus(True)
            cmdTSelectFolder.Visible = False
            cmdTStopLoad.Visible = True
            cmdTStopLoad.Enabled = True

            SelectFolder()

            cmdTSelectFolder.Visible = True
            cmdTStopLoad.Visible = False
            sbarProgress.Visible = False
            ' Counts are re-read from the list, so they are right after a complete load, a
            ' cancelled one or an error.
            lblFileCount.Text = "FILE COUNT:  " & lstFiles.Items.Count.ToString
            lblSelectedCount.Text = "SELECTED FILE COUNT:  " & lstFiles.CheckedItems.Count.ToString
            Cursor = Cursors.Default
            sbarStatus.Text = "Ready"
            LockButtons(False)
            LockMenus(False)
        Catch ex As Exception
            cmdTSelectFolder.Visible = True
            cmdTStopLoad.Visible = False
            sbarProgress.Visible = False
            lblFileCount.Text = "FILE COUNT:  " & lstFiles.Items.Count.ToString
            lblSelectedCount.Text = "SELECTED FILE COUNT:  " & lstFiles.CheckedItems.Count.ToString
            Cursor = Cursors.Default
            sbarStatus.Text = "Ready"
            lbWaitFolder.Visible = False
            lstFiles.Visible = True
            LockButtons(False)
            LockMenus(False)

            sbarExMsg.Text = ex.Message.Replace(vbCrLf, " ")
            MsgBox(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "FOLDER SCAN ERROR")
        End Try
    End Sub
    '*********************************************************************************************************************
    Private Sub cmdTStopLoad_Click(sender As System.Object, e As System.EventArgs) Handles cmdTStopLoad.Click
        bCancel = True
    End Sub
    '*********************************************************************************************************************
    Private Sub LockButtons(bLock As Boolean)
        Try
            ' Disables every toolbar item, stop buttons included. Each caller enables its own stop
            ' button right after this call, and an item that fails is skipped by the inner
            ' handler.
            For idx As Integer = 0 To tstripMain.Items.Count - 1
                Try
                    tstripMain.Items.Item(idx).Enabled = Not bLock
                Catch ex As Exception
                End Try
            Next
            cmdBrowseFolder.Enabled = Not bLock
            chkIncludeSubs.Enabled = Not bLock
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    '*********************************************************************************************************************
    Private Sub LockMenus(bLock As Boolean)
        Try
            Dim mnuTemp As ToolStripMenuItem
            '----------------------------------------------------------------------------
            For idx As Integer = 0 To mnuMain.Items.Count - 1
                Try
                    ' Only drop-down entries are toggled, so the top-level menus still open. An
                    ' entry that is not a ToolStripMenuItem fails the cast and is skipped by the
                    ' inner handler.
                    mnuTemp = CType(mnuMain.Items.Item(idx), ToolStripMenuItem)
                    For idx2 As Integer = 0 To mnuTemp.DropDownItems.Count - 1
                        mnuTemp.DropDownItems.Item(idx2).Enabled = Not bLock
                    Next
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    '*********************************************************************************************************************
    Private Sub mnuStartOver_Click_1(sender As System.Object, e As System.EventArgs) Handles mnuStartOver.Click
        Try
            ' Resets the folder, options and lists. Setting the check boxes fires their mirror
            ' handlers, and index -1 leaves no selection option until cmdTCalculate_Click picks
            ' one.
            txtDirRoot.Clear()
            chkIncludeSubs.Checked = True
            fnClearLists()
            chkMD5.Checked = True
            chkSHA1.Checked = True
            mnuTSelectOption.SelectedIndex = -1
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    '*********************************************************************************************************************
    Private Sub cmdTStopRefresh_Click(sender As System.Object, e As System.EventArgs) Handles cmdTStopRefresh.Click
        bCancel = True
    End Sub
    '*********************************************************************************************************************
    Private Sub cmdTStopCalculate_Click(sender As System.Object, e As System.EventArgs) Handles cmdTStopCalculate.Click
        bCancel = True
    End Sub
    '*********************************************************************************************************************
    Private Sub cmdTStopLoad_MouseEnter(sender As Object, e As System.EventArgs) Handles cmdTStopLoad.MouseEnter, _
                                        cmdTStopRefresh.MouseEnter, _
                                        cmdTStopCalculate.MouseEnter
        ' Over a stop button the cursor is the normal arrow, so the button looks clickable during
        ' a run; leaving it shows the wait cursor again.
        Cursor = Cursors.Default
    End Sub
    '*********************************************************************************************************************
    Private Sub cmdTStopLoad_MouseLeave(sender As Object, e As System.EventArgs) Handles cmdTStopLoad.MouseLeave, _
                                        cmdTStopRefresh.MouseLeave, _
                                        cmdTStopCalculate.MouseLeave
        Cursor = Cursors.WaitCursor
    End Sub
    '*********************************************************************************************************************
    Private Sub mnuExit_Click_1(sender As System.Object, e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub
    '*********************************************************************************************************************
    Private Sub lstResults_DrawColumnHeader(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles lstResults.DrawColumnHeader
        Try
            ' Draws the header by hand: the background, then for the sorted column a sort image,
            ' then the header text in bold, centred in the cell.
            Dim Format As New StringFormat()
            Format.Alignment = StringAlignment.Center
            Format.LineAlignment = StringAlignment.Center
            e.DrawBackground()
            If Not IsNothing(clmnSortColumn) AndAlso e.ColumnIndex = clmnSortColumn.Index Then
                Dim iSortImgWidth As Integer
                iSortImgWidth = e.Bounds.Width
                ' The image is at most 80 pixels wide and 93% of the header height. A header 120
                ' by 20 gives 80 by 19, since CInt rounds 18.6 up.
                If e.Bounds.Width > 80 Then iSortImgWidth = 80
                Dim rect As New Rectangle(e.Bounds.X, e.Bounds.Y, iSortImgWidth, CInt(e.Bounds.Height * 0.93))
                If iSortOrder = SortOrder.Ascending Then
                    ' Each read of a My.Resources image property creates a new Bitmap, so each one
                    ' is disposed after it is drawn.
                    Dim img As Bitmap = My.Resources.SortAscend
                    e.Graphics.DrawImage(img, rect)
                    img.Dispose()
                ElseIf iSortOrder = SortOrder.Descending Then
                    Dim img As Bitmap = My.Resources.SortDescend
                    e.Graphics.DrawImage(img, rect)
                    img.Dispose()
                End If
            End If
            Dim f As New Font(lstResults.Font.Name, lstResults.Font.Size, FontStyle.Bold)
            Dim pSuffix As New Font("Segoe UI", 8, FontStyle.Regular)
            If pSuffix.Name = "Segoe" Then f = New Font("Segoe", lstResults.Font.Size, FontStyle.Bold)
            e.Graphics.DrawString(e.Header.Text, f, Brushes.LightSlateGray, e.Bounds, Format)
            f.Dispose()
            pSuffix.Dispose()
            Format.Dispose()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    '*********************************************************************************************************************
    Private Sub lstResults_DrawSubItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewSubItemEventArgs) Handles lstResults.DrawSubItem
        ' Selected rows get a vertical gradient and light text painted by hand; all other cells
        ' use the default drawing.
        If e.Item.Selected Then
            Using oBrush As New LinearGradientBrush(e.Bounds, Color.LightSlateGray, Color.DarkSlateGray, LinearGradientMode.Vertical), _
                  oFont As New Font(lstResults.Font.Name, lstResults.Font.Size, FontStyle.Regular)
                e.Graphics.FillRectangle(oBrush, e.Bounds)
                e.Graphics.DrawString(e.SubItem.Text, oFont, Brushes.PaleTurquoise, e.Bounds)
            End Using
        Else
            e.DrawText()
        End If
    End Sub
    '*********************************************************************************************************************
    Private Sub lstResults_MouseEnter(sender As Object, e As System.EventArgs) Handles lstResults.MouseEnter
        SetResultToolTip()
    End Sub
    '*********************************************************************************************************************
    Private Sub SetResultToolTip()
        Try
            ' Shows the sort column and order only while sorting is active, and otherwise clears
            ' the tooltip.
            If Not IsNothing(clmnSortColumn) AndAlso iSortOrder <> SortOrder.None Then
                ToolTip1.SetToolTip(lstResults, "Processing Results Sorted" & vbCrLf & vbCrLf & _
                  "Sort Column: " & clmnSortColumn.Text & " Sort Order: " & iSortOrder.ToString)
            Else
                ToolTip1.SetToolTip(lstResults, "")
            End If
        Catch ex As Exception
            ToolTip1.SetToolTip(lstResults, "")
        End Try
    End Sub
    '*********************************************************************************************************************
    Private Sub lstResults_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstResults.SelectedIndexChanged

    End Sub
    '*********************************************************************************************************************
    Private Sub lstResults_SizeChanged(sender As System.Object, e As System.EventArgs) Handles lstResults.SizeChanged
        ' Column 3, the SHA1 column, takes the width left after the first three. A 900-pixel list
        ' with columns of 400, 80 and 260 gives it 160 pixels.
        lstResults.Columns(3).Width = lstResults.Width - (lstResults.Columns(0).Width + lstResults.Columns(1).Width + lstResults.Columns(2).Width)
    End Sub
    '*********************************************************************************************************************
    Private Sub lstResults_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles lstResults.VisibleChanged
        ' Mono shows a hidden Details list again with its rows over its header until a new layout.
        If lstResults.Visible Then
            lstResults.BeginUpdate()
            lstResults.EndUpdate()
        End If
    End Sub
    '*********************************************************************************************************************
    Private Sub mnuGenMD5_Click(sender As System.Object, e As System.EventArgs) Handles mnuGenMD5.Click
        Try
            fnCleanSBar()
            ' Same mirror rule as chkMD5_CheckedChanged, driven from the menu side. The check box
            ' is written only when the two differ.
            If chkMD5.Checked <> mnuGenMD5.Checked Then chkMD5.Checked = mnuGenMD5.Checked
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    '*********************************************************************************************************************
    Private Sub mnuGenSHA1_Click(sender As System.Object, e As System.EventArgs) Handles mnuGenSHA1.Click
        Try
            fnCleanSBar()
            ' Same mirror rule as chkSHA1_CheckedChanged, driven from the menu side. The check box
            ' is written only when the two differ.
            If chkSHA1.Checked <> mnuGenSHA1.Checked Then chkSHA1.Checked = mnuGenSHA1.Checked
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
End Class
