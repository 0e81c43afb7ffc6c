''' <summary>
''' The main window's file-list jobs, run with multi-threading on and off where the job
''' has both paths.
''' </summary>
Public Class FileListTests
    <Fact>
    Public Sub FolderDropListsEachFileOnceWithCodePageAndLineBreaks()
        ' FileList.Test runs AddFolder twice, once with multi-threading on and once with it off.
        FileList.Test(AddressOf AddFolder, True, False)
    End Sub

    Private Sub AddFolder(ByVal f As frm1Files, ByVal strDir As String)
        ' The same folder is dropped twice; numbering 1 to 5 afterwards shows the second drop adds
        ' no duplicate rows.
        Ui.Drop(f.ListViewFiles, strDir)
        Ui.Drop(f.ListViewFiles, strDir)
        ' Column 1 holds the row number; the five rows are the four top-level text files plus
        ' sub\s.txt.
        Assert.Equal({"1", "2", "3", "4", "5"}, FileList.Column(f, 1))
        ' old.txt.bak sits in the folder but is never listed.
        Assert.DoesNotContain(FileList.Column(f, 2), Function(s) s.Contains(".bak"))
        ' Columns 5 and 6 hold the detected encoding with its code page and the line-break kind.
        Assert.Equal({"shift_jis (932)", "CrLf"}, FileList.Row(f, "sjis.txt", 5, 6))
        Assert.Equal({"euc-jp (51932)", "Lf"}, FileList.Row(f, "eucjp.txt", 5, 6))
    End Sub

    <Fact>
    Public Sub SubfolderAndExclusionOptionsLeaveFilesOut()
        FileList.Test(AddressOf AddWithOptions, True, False)
    End Sub

    Private Sub AddWithOptions(ByVal f As frm1Files, ByVal strDir As String)
        ' A second level of subfolder, so that two files lie below sub.
        Directory.CreateDirectory(Path.Combine(strDir, "sub", "deep"))
        File.WriteAllText(Path.Combine(strDir, "sub", "deep", "d.txt"), "d")
        G_TssStr_FilesOption_SubFolderAdd = G_TssStr_False
        Ui.Drop(f.ListViewFiles, strDir)
        ' With subfolders off, only the four top-level text files are listed.
        Assert.Equal(4, f.ListViewFiles.Items.Count)
        f.ButtonClear.PerformClick()
        G_TssStr_FilesOption_SubFolderAdd = G_TssStr_True
        G_TssStr_FilesOption_Exclusion = G_TssStr_True
        ' Each exclusion rule is an entry in two parallel lists, its on flag and its name, so both
        ' Adds must happen together.
        G_TssStr_ExclusionFileRun.Add(G_TssStr_True) : G_TssStr_ExclusionFileName.Add("utf16")
        G_TssStr_ExclusionFolderRun.Add(G_TssStr_True) : G_TssStr_ExclusionFolderName.Add("sub\")
        Ui.Drop(f.ListViewFiles, strDir)
        ' Subfolders are back on, but utf16.txt is excluded by name and everything under sub\ by
        ' folder, leaving 4 - 1 = 3 rows.
        Assert.Equal(3, f.ListViewFiles.Items.Count)
        ' Row returns an empty array when the file is not in the list.
        Assert.Empty(FileList.Row(f, "utf16.txt", 1))
    End Sub

    <Fact>
    Public Sub ColumnClickSortsUpThenDownAndRenumbers()
        ' Sorting is run in single-threaded mode only.
        FileList.Test(AddressOf Sort, False)
    End Sub

    Private Sub Sort(ByVal f As frm1Files, ByVal strDir As String)
        Ui.Drop(f.ListViewFiles, strDir)
        For Each blnDown As Boolean In {False, True}
            ' Ui.Raise calls the protected OnColumnClick directly. The first click on column 2
            ' sorts ascending and the second descending.
            Ui.Raise(f.ListViewFiles, "OnColumnClick", New ColumnClickEventArgs(2))
            Dim names() As String = FileList.Column(f, 2)
            ' The expected order is culture-aware, reversed for the descending pass.
            Dim sorted() As String = names.OrderBy(Function(s) s, StringComparer.CurrentCulture).ToArray()
            If blnDown Then Array.Reverse(sorted)
            Assert.Equal(sorted, names)
            ' Row numbers are rewritten after each sort, so column 1 stays 1 to 5.
            Assert.Equal({"1", "2", "3", "4", "5"}, FileList.Column(f, 1))
        Next
    End Sub

    <Fact>
    Public Sub BackupAndRestoreCheckedRowsAndTheSelectedRow()
        FileList.Test(AddressOf BackupRestore, True, False)
    End Sub

    Private Sub BackupRestore(ByVal f As frm1Files, ByVal strDir As String)
        ' With backup-on-add off, the drop makes no .bak files, so any that appear later come from
        ' the backup button.
        G_TssStr_FilesOption_AddBackup = G_TssStr_False
        Ui.Drop(f.ListViewFiles, strDir)
        Dim itmOff As ListViewItem = FileList.Find(f, "utf16.txt")
        Dim strOff As String = Path.Combine(strDir, "utf16.txt")
        Dim strOn As String = Path.Combine(strDir, "sjis.txt")
        ' The unchecked row must be skipped by the button's backup and restore.
        itmOff.Checked = False
        f.ButtonBackup.PerformClick()
        ' In multi-threaded mode the job finishes later; WaitThreads returns at once when no
        ' thread job is flagged.
        FileList.WaitThreads()
        ' The wait bar shows G_WaitMT_Value: the last row's index, or the rows done.
        Assert.True(G_WaitMT_Value >= G_WaitMT_Max - 1)
        Assert.False(File.Exists(strOff & ".bak"))
        Assert.True(File.Exists(strOn & ".bak"))
        ' Column 3 holds the status text and column 4 the backup time.
        Assert.Equal("ﾊﾞｯｸｱｯﾌﾟ成功*", FileList.Row(f, "sjis.txt", 3)(0))
        Assert.NotEqual("", FileList.Row(f, "sjis.txt", 4)(0))
        ' The file is overwritten so that the restore can be checked by its content.
        File.WriteAllText(strOn, "changed")
        f.ButtonRestoration.PerformClick()
        FileList.WaitThreads()
        Assert.True(G_WaitMT_Value >= G_WaitMT_Max - 1)
        Assert.Equal("復元成功", FileList.Row(f, "sjis.txt", 3)(0))
        ' The unchecked row is marked as ignored instead of restored.
        Assert.Equal("復元無視", itmOff.SubItems(3).Text)
        Assert.NotEqual("changed", File.ReadAllText(strOn))
        itmOff.Selected = True
        ' The context-menu commands act on the selected row even though it is unchecked.
        f.ConMenu_SelectBackup.PerformClick()
        Assert.True(File.Exists(strOff & ".bak"))
        f.ConMenu_SelectRestoration.PerformClick()
        Assert.Equal("復元成功", itmOff.SubItems(3).Text)
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheListAndDeletesItsBackups()
        FileList.Test(AddressOf Clear, True, False)
    End Sub

    Private Sub Clear(ByVal f As frm1Files, ByVal strDir As String)
        Ui.Drop(f.ListViewFiles, strDir)
        ' Run turns backup-on-add on, so the drop itself made this backup.
        Assert.True(File.Exists(Path.Combine(strDir, "sjis.txt.bak")))
        ' Run sets G_TssStr_EndBackupDelete True, so clearing also deletes the list's backups and
        ' empties G_lvfFileName.
        f.ButtonClear.PerformClick()
        Assert.Equal(0, f.ListViewFiles.Items.Count)
        Assert.Equal(0, G_lvfFileName.Count)
        Assert.False(File.Exists(Path.Combine(strDir, "sjis.txt.bak")))
    End Sub

    <Fact>
    Public Sub MenuRemovesTheSelectedRowAndSetsTheChecks()
        FileList.Test(AddressOf MenuRowsAndChecks, False)
    End Sub

    Private Sub MenuRowsAndChecks(ByVal f As frm1Files, ByVal strDir As String)
        Ui.Drop(f.ListViewFiles, strDir)
        ' Column 2 holds the path, which can contain line breaks; they are removed to get the real
        ' path.
        Dim strGone As String = f.ListViewFiles.Items(1).SubItems(2).Text.Replace(vbCrLf, "")
        f.ListViewFiles.Items(1).Selected = True
        ' Removing the selected row renumbers the rest 1 to 4 and deletes that file's backup.
        f.ConMenu_SelectListClear.PerformClick()
        Assert.Equal({"1", "2", "3", "4"}, FileList.Column(f, 1))
        Assert.Empty(FileList.Row(f, Path.GetFileName(strGone), 1))
        Assert.False(File.Exists(strGone & ".bak"))
        f.ListViewFiles.Items(0).Selected = True
        f.ListViewFiles.Items(0).Checked = False
        f.ConMenu_ChkAllOnXor.PerformClick()
        ' The command inverts every row's check: row 0 was the only unchecked row, so it alone
        ' ends up checked.
        Assert.Equal({True, False, False, False}, FileList.Checks(f))
        f.ConMenu_ChkAllOn.PerformClick()
        Assert.Equal({True, True, True, True}, FileList.Checks(f))
        f.ConMenu_ChkAllOff.PerformClick()
        Assert.Equal({False, False, False, False}, FileList.Checks(f))
    End Sub

    <Fact>
    Public Sub CancelStopsALongBackup()
        FileList.Test(AddressOf CancelBackup, True, False)
    End Sub

    Private Sub CancelBackup(ByVal f As frm1Files, ByVal strDir As String)
        ' Three hundred extra files make the backup long enough to be cancelled partway through.
        For i As Integer = 1 To 300
            File.WriteAllText(Path.Combine(strDir, "n" & i & ".txt"), "n")
        Next
        G_TssStr_FilesOption_AddBackup = G_TssStr_False
        Ui.Drop(f.ListViewFiles, strDir)
        ' The wait screen's cancel (after its question) sets this flag.
        Using tmr As New System.Windows.Forms.Timer With {.Interval = 1}
            ' The timer sets the cancel flag only once G_WaitMT_Max is above 0, that is, once the
            ' wait bar has a count to run to.
            AddHandler tmr.Tick, Sub() If G_WaitMT_Max > 0 Then Gble_WaitBarCansel = True
            tmr.Start()
            f.ButtonBackup.PerformClick()
            FileList.WaitThreads()
        End Using
        ' The flag is shared, so it is cleared before any later backup runs.
        Gble_WaitBarCansel = False
        ' Fewer than 300 .bak files shows the run stopped early.
        Assert.True(Directory.GetFiles(strDir, "*.bak").Length < 300)
    End Sub

    <Fact>
    Public Sub RegisteredPatternSurvivesARestartAndDeleteRemovesIt()
        FileList.Test(AddressOf RegisterPattern, False)
    End Sub

    Private Sub RegisterPattern(ByVal f As frm1Files, ByVal strDir As String)
        f.ComboBoxExtension.Text = ".txt;.html"
        f.ButtonExtensionSave.PerformClick()
        ' Saving, clearing and reloading the settings proves the registered pattern is written to
        ' the settings file.
        mdlFileIO_UserSetting_Save(f)
        G_TssStr_FileExtensionList.Clear()
        mdlFileIO_UserSetting_Load(f)
        Assert.Contains(".txt;.html", G_TssStr_FileExtensionList.Cast(Of String))
        f.ComboBoxExtension.Text = ".txt;.html"
        f.ButtonExtensionLoad.PerformClick()
        Assert.DoesNotContain(".txt;.html", G_TssStr_FileExtensionList.Cast(Of String))
        ' After ButtonExtensionLoad with the same text, the pattern is gone from both the global
        ' list and the combo's items.
        Assert.DoesNotContain(".txt;.html", f.ComboBoxExtension.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub SettingsMarkedForResetAreDeletedAfterTheCloseSavesThem()
        Ui.Run(Sub()
                   Dim strFile As String = mdlFileIO_GetAppPath_Setting() & "\設定情報.tss"
                   ' The settings file is marked for deletion while the program runs.
                   G_TssStr_CannotDeletefile.Add(strFile) ' what Shift+設定 marks
                   mdlFileIO_UserSetting_Save(Ui.Files()) ' the close saves the settings
                   Assert.True(File.Exists(strFile))
                   mdlFileIO_CannotDeletefileToKill() ' then deletes what was marked
                   ' The entry is removed from the shared list afterwards, so the list does not
                   ' carry it into other tests.
                   G_TssStr_CannotDeletefile.Remove(strFile)
                   Assert.False(File.Exists(strFile))
               End Sub)
    End Sub
End Class

''' <summary>
''' Helpers shared by the file-list tests. Run sets up a fixed folder and fixed settings, and the
''' lookups read the list's columns.
''' </summary>
Friend Module FileList
    ''' <summary>Runs the job on the UI thread once for each multi-threading setting given.</summary>
    Public Sub Test(ByVal job As Action(Of frm1Files, String), ParamArray modes() As Boolean)
        ' Each mode gets its own Ui.Run, so each pass starts from a fresh fixture.
        For Each blnMT As Boolean In modes
            Ui.Run(Sub() Run(blnMT, job))
        Next
    End Sub

    Public Sub Run(ByVal blnMT As Boolean, ByVal job As Action(Of frm1Files, String))
        Dim f As frm1Files = Ui.Files()
        ' The settings Run overrides are saved here and restored in Finally, whatever the job
        ' does.
        Dim saved() As String = {G_TssStr_FilesMultiThreading, G_TssStr_DelCleConfirmation, G_TssStr_BackupConfirmation,
            G_TssStr_RestorationConfirmation, G_TssStr_FilesOption_AddBackup, G_TssStr_FilesOption_SubFolderAdd,
            G_TssStr_FilesOption_Exclusion, G_TssStr_EndBackupDelete, f.ComboBoxExtension.Text}
        Dim enc() As Integer = {G_TssInt_EncodingMode, G_TssInt_EncodingMode1_MetaOption, G_TssInt_EncodingMode1_MetaMode}
        ' Confirmations are off so no question interrupts a job. Backup on add, subfolders and
        ' deleting backups at the end are on, exclusion is off, and the encoding is automatic.
        G_TssStr_FilesMultiThreading = If(blnMT, G_TssStr_True, G_TssStr_False)
        G_TssStr_DelCleConfirmation = G_TssStr_False : G_TssStr_BackupConfirmation = G_TssStr_False
        G_TssStr_RestorationConfirmation = G_TssStr_False : G_TssStr_FilesOption_AddBackup = G_TssStr_True
        G_TssStr_FilesOption_SubFolderAdd = G_TssStr_True : G_TssStr_FilesOption_Exclusion = G_TssStr_False
        G_TssStr_EndBackupDelete = G_TssStr_True
        G_TssInt_EncodingMode = 0 : G_TssInt_EncodingMode1_MetaOption = 0 : G_TssInt_EncodingMode1_MetaMode = 0
        f.ComboBoxExtension.Text = "*.*"
        Dim strDir As String = Ui.NewFolder()
        Directory.CreateDirectory(Path.Combine(strDir, "sub"))
        Dim sjis As Text.Encoding = Text.Encoding.GetEncoding(932)
        ' Fixture: Shift_JIS and EUC-JP files with CrLf and Lf breaks, UTF-8 and UTF-16 files, a
        ' file in sub, and a .bak file that must not be listed.
        File.WriteAllText(Path.Combine(strDir, "sjis.txt"), "日本語の文章です。" & vbCrLf & "二行目" & vbCrLf, sjis)
        File.WriteAllText(Path.Combine(strDir, "eucjp.txt"), "日本語の文章です。" & vbLf & "二行目" & vbLf, Text.Encoding.GetEncoding(51932))
        ' UTF8Encoding(True) writes a byte-order mark.
        File.WriteAllText(Path.Combine(strDir, "utf8.txt"), "日本語の文章です。" & vbCrLf, New Text.UTF8Encoding(True))
        File.WriteAllText(Path.Combine(strDir, "utf16.txt"), "日本語の文章です。" & vbCrLf, Text.Encoding.Unicode)
        File.WriteAllText(Path.Combine(strDir, "sub", "s.txt"), "サブの文章です。" & vbLf, sjis)
        File.WriteAllText(Path.Combine(strDir, "old.txt.bak"), "old")
        Try
            job(f, strDir)
        Finally
            G_TssStr_ExclusionFileRun.Clear() : G_TssStr_ExclusionFileName.Clear()
            G_TssStr_ExclusionFolderRun.Clear() : G_TssStr_ExclusionFolderName.Clear()
            ' The list is cleared while G_TssStr_EndBackupDelete is still True, so the job's
            ' backups are deleted before the settings are restored.
            f.ButtonClear.PerformClick()
            G_TssStr_FilesMultiThreading = saved(0) : G_TssStr_DelCleConfirmation = saved(1)
            G_TssStr_BackupConfirmation = saved(2) : G_TssStr_RestorationConfirmation = saved(3)
            G_TssStr_FilesOption_AddBackup = saved(4) : G_TssStr_FilesOption_SubFolderAdd = saved(5)
            G_TssStr_FilesOption_Exclusion = saved(6) : G_TssStr_EndBackupDelete = saved(7)
            f.ComboBoxExtension.Text = saved(8)
            G_TssInt_EncodingMode = enc(0) : G_TssInt_EncodingMode1_MetaOption = enc(1) : G_TssInt_EncodingMode1_MetaMode = enc(2)
        End Try
    End Sub

    ''' <summary>A multi-threaded backup or restore is finished by the wait-bar timer.</summary>
    Public Sub WaitThreads()
        Dim sw As Stopwatch = Stopwatch.StartNew()
        ' The loop waits at most 60 seconds. DoEvents lets the wait-bar timer run on this UI
        ' thread, and that timer ends the job and clears the flag.
        Do While G_TssMultithreadFlag And sw.ElapsedMilliseconds < 60000
            Application.DoEvents()
        Loop
    End Sub

    Public Function Column(ByVal f As frm1Files, ByVal intCol As Integer) As String()
        ' Returns the texts of one column in the list's current row order.
        Return f.ListViewFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(intCol).Text).ToArray()
    End Function

    Public Function Find(ByVal f As frm1Files, ByVal strName As String) As ListViewItem
        ' Returns the first row whose path in column 2, with line breaks removed, has this file
        ' name, or Nothing if there is none.
        Return f.ListViewFiles.Items.Cast(Of ListViewItem).FirstOrDefault(Function(i) Path.GetFileName(i.SubItems(2).Text.Replace(vbCrLf, "")) = strName)
    End Function

    ''' <summary>The given columns of the row whose file has this name, or none when not listed.</summary>
    Public Function Row(ByVal f As frm1Files, ByVal strName As String, ParamArray cols() As Integer) As String()
        Dim item As ListViewItem = Find(f, strName)
        ' Returns the requested columns in the order given, e.g. cols 5, 6 give {encoding, line
        ' break}.
        Return If(item Is Nothing, {}, cols.Select(Function(c) item.SubItems(c).Text).ToArray())
    End Function

    Public Function Checks(ByVal f As frm1Files) As Boolean()
        ' Returns each row's check state in list order.
        Return f.ListViewFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.Checked).ToArray()
    End Function
End Module
