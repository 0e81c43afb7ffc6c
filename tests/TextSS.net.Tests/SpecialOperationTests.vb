Public Class SpecialOperationTests
    ''' <summary>
    ''' 特殊操作 → 拡張子の置換 through SpecialOperation_ReplaceStart, with multi-threading on and off:
    ''' files and backups renamed, the rows show the new names, the list of names follows (adding
    ''' the renamed files again adds nothing, DEL removes each renamed row).
    ''' </summary>
    <Theory, InlineData(True), InlineData(False)>
    Public Sub ExtensionReplaceRenamesFilesAndKeepsTheListInStep(ByVal multiThreading As Boolean)
        Ui.Run(Sub()
                   Dim f As frm1Files = Ui.Files()
                   Dim strDir As String = Ui.NewFolder()
                   Dim files() As String = {"a", "b", "c"}.Select(Function(n) Path.Combine(strDir, n & ".htm")).ToArray()
                   For Each strFile As String In files
                       File.WriteAllText(strFile, "<html>" & strFile & "</html>")
                   Next
                   Dim saved() As String = {G_TssStr_SubstitutionStartCheck, G_TssStr_DelCleConfirmation, G_TssStr_FilesMultiThreading}
                   G_TssStr_SubstitutionStartCheck = G_TssStr_False
                   G_TssStr_DelCleConfirmation = G_TssStr_False
                   G_TssStr_FilesMultiThreading = If(multiThreading, G_TssStr_True, G_TssStr_False)
                   Try
                       Ui.Drop(f.ListViewFiles, files)
                       f.Pint_SpecialOperationMode = 0
                       f.Pstr_SpecialOperationSpecialOperation = {".htm", ".html", ""}
                       Dim titles As List(Of String) = Ui.Answer(DialogResult.OK, "",
                           Sub()
                               f.SpecialOperation_ReplaceStart("拡張子置換")
                               ' With multi-threading the timer finishes the run once the task ends.
                               Dim dtmEnd As Date = Date.Now.AddSeconds(30)
                               Do While G_TssMultithreadFlag AndAlso Date.Now < dtmEnd
                                   Application.DoEvents()
                               Loop
                           End Sub)
                       ' One box: the run's closing message.
                       Assert.Equal(1, titles.Count)

                       Dim rows As Func(Of List(Of ListViewItem)) = Function() f.ListViewFiles.Items.Cast(Of ListViewItem)().Where(Function(r) r.SubItems(2).Text.StartsWith(strDir)).ToList()
                       Assert.Equal(files.Select(Function(x) x & "l" & vbCrLf), rows().Select(Function(r) r.SubItems(2).Text).OrderBy(Function(x) x))
                       Assert.All(rows(), Sub(r) Assert.Equal("成功", r.SubItems(7).Text))
                       For Each strFile As String In files
                           Assert.False(File.Exists(strFile))
                           Assert.True(File.Exists(strFile & "l.bak"))
                       Next

                       Ui.Drop(f.ListViewFiles, files.Select(Function(x) x & "l").ToArray())
                       Assert.Equal(3, rows().Count)

                       For Each r As ListViewItem In rows()
                           f.ListViewFiles.SelectedItems.Clear()
                           r.Selected = True
                           ModulePopup_SelectListClear()
                       Next
                       Assert.Empty(rows())
                       Assert.Empty(Directory.GetFiles(strDir, "*.bak"))
                   Finally
                       G_TssStr_SubstitutionStartCheck = saved(0)
                       G_TssStr_DelCleConfirmation = saved(1)
                       G_TssStr_FilesMultiThreading = saved(2)
                       ' The run adds a result column, as a replace does; the list's clear removes it.
                       Do While f.ListViewFiles.Columns.Count > 7
                           f.ListViewFiles.Columns.RemoveAt(f.ListViewFiles.Columns.Count - 1)
                       Loop
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' 特殊操作 → バックアップの削除 with ゴミ箱に移動させる (its default): the listed .bak files go,
    ''' each row says so.
    ''' </summary>
    <Fact>
    Public Sub BackupDeleteSendsTheListedBackupsToTheRecycleBin()
        Ui.Run(Sub()
                   Ui.Files()
                   Dim strDir As String = Ui.NewFolder()
                   Dim f As New frmSpecialOperation()
                   f.Show()
                   Try
                       For Each strName As String In {"a.htm.bak", "b.htm.bak"}
                           File.WriteAllText(Path.Combine(strDir, strName), "old")
                           ' A row as the folder's add lists it: number, path, state.
                           f.ListViewDir.Items.Add(New ListViewItem({(f.ListViewDir.Items.Count + 1).ToString, Path.Combine(strDir, strName), "", "", "", "", "", ""}))
                       Next
                       f.CheckBox1_2.Checked = True
                       Assert.Equal(1, Ui.Answer(DialogResult.Yes, "", Sub() Ui.Raise(f.ButtonRun_1, "OnClick", EventArgs.Empty)).Count)
                       Assert.Empty(Directory.GetFiles(strDir))
                       Assert.All(f.ListViewDir.Items.Cast(Of ListViewItem), Sub(r) Assert.Equal("ゴミ箱に移動", r.SubItems(2).Text))
                   Finally
                       f.Close()
                       f.Dispose()
                   End Try
               End Sub)
    End Sub
End Class
