''' <summary>Reads what a started program writes on the standard output it inherits from this process.</summary>
Friend Module OpenWithOutput
    Private Declare Function dup Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function dup2 Lib "libc" (ByVal fd As Integer, ByVal fd2 As Integer) As Integer

    ''' <summary>stubs/host, the stand-ins for the Windows programs the actions start.</summary>
    Public ReadOnly StandIns As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/host"))

    ''' <summary>Runs the action with standard output sent to a file; returns the first line written there.</summary>
    Public Function FirstLine(ByVal action As Action) As String
        Dim strOut As String = Path.Combine(Ui.NewFolder(), "stdout.txt")
        Using fs As New FileStream(strOut, FileMode.Create, FileAccess.Write, FileShare.ReadWrite)
            Console.Out.Flush()
            Dim intSaved As Integer = dup(1)
            dup2(fs.SafeFileHandle.DangerousGetHandle().ToInt32(), 1)
            Try
                action()
            Finally
                dup2(intSaved, 1)
            End Try
        End Using
        Dim dtmEnd As Date = Date.Now.AddSeconds(10)
        Do Until File.ReadAllText(strOut).Contains(vbLf) OrElse Date.Now > dtmEnd
            Threading.Thread.Sleep(50)
        Loop
        Return File.ReadAllText(strOut).Split(CChar(vbLf))(0)
    End Function
End Module

Public Class OpenWithTests
    ''' <summary>
    ''' バックアップをメモ帳で開く (mdlPopup) with the stand-ins on PATH: notepad.exe is started with
    ''' a temporary copy of the .bak, which is kept for deletion at the end.
    ''' </summary>
    <Fact>
    Public Sub BackupOpensInNotepadAsATemporaryCopy()
        Ui.Run(Sub()
                   Dim strFile As String = Path.Combine(Ui.NewFolder(), "a b.htm")
                   File.WriteAllText(strFile, "new")
                   File.WriteAllText(strFile & ".bak", "old")
                   Dim strPath As String = Environment.GetEnvironmentVariable("PATH")
                   Environment.SetEnvironmentVariable("PATH", OpenWithOutput.StandIns & ":" & strPath)
                   Dim strLine As String
                   Try
                       strLine = OpenWithOutput.FirstLine(Sub() ModulePopup_BakFileNotePadOpen(strFile))
                   Finally
                       Environment.SetEnvironmentVariable("PATH", strPath)
                   End Try
                   Dim strCopy As String = G_TssStr_CannotDeletefile(G_TssStr_CannotDeletefile.Count - 1).ToString()
                   Assert.Equal("notepad.exe """ & strCopy & """", strLine)
                   Assert.Contains("TextSS.net ﾊﾞｯｸｱｯﾌﾟ(", strCopy)
                   Assert.Equal("old", File.ReadAllText(strCopy))
               End Sub)
    End Sub

    ''' <summary>W on the file list's open menu runs ファイルとバックアップをWinMergeで比較する: the program set
    ''' as WinMerge is started with the selected file and its backup.</summary>
    <Fact>
    Public Sub MenuKeyWComparesTheFileWithItsBackup()
        FileList.Test(AddressOf CompareByKey, False)
    End Sub

    Private Sub CompareByKey(ByVal f As frm1Files, ByVal strDir As String)
        Dim strWinMerge As String = G_TssStr_WinMerge
        G_TssStr_WinMerge = Path.Combine(OpenWithOutput.StandIns, "notepad.exe")
        Try
            Ui.Drop(f.ListViewFiles, strDir)
            f.ListViewFiles.Items(0).Selected = True
            Dim strFile As String = f.ListViewFiles.Items(0).SubItems(2).Text.Replace(vbCrLf, "")
            Dim strLine As String = OpenWithOutput.FirstLine(Sub()
                                                                 Ui.Raise(f.ConMenu_WinMerge.Owner, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.W))
                                                                 Application.DoEvents()
                                                             End Sub)
            Assert.Equal("notepad.exe """ & strFile & """ """ & strFile & ".bak""", strLine)
        Finally
            G_TssStr_WinMerge = strWinMerge
        End Try
    End Sub
End Class
