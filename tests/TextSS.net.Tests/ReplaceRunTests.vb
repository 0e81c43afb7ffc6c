''' <summary>The search and replace run: rule lists, one file through the run, the engine's results.</summary>
Public Class ReplaceRunTests
    <Fact>
    Public Sub SaveRunRewritesShiftJisInShiftJis()
        Ui.Run(Sub()
                   Dim sjis As Text.Encoding = Text.Encoding.GetEncoding(932)
                   Dim strFile As String = Path.Combine(Ui.NewFolder(), "a.txt")
                   ' Shift_JIS bytes with CrLf line ends; the save must write the same encoding
                   ' back.
                   File.WriteAllBytes(strFile, sjis.GetBytes("りんご apple" & vbCrLf & "東京" & vbCrLf))
                   ReplaceRun.SetRules({"通常置換", "りんご", "みかん", "", ""})
                   Dim row As ListViewItem = ReplaceRun.RunFile(strFile, True)
                   Assert.Equal(sjis.GetBytes("みかん apple" & vbCrLf & "東京" & vbCrLf), File.ReadAllBytes(strFile))
                   ' Column 3 holds the result, blue for a save run and green for a dry run, the
                   ' colours RunFile passes.
                   Assert.Equal("置換完全成功", row.SubItems(3).Text)
                   Assert.Equal(Drawing.Color.Blue, row.SubItems(3).ForeColor)
                   ' Column 7 holds the count of replacements.
                   Assert.Equal("1箇所", row.SubItems(7).Text)
                   ' Column 5 names the detected code page.
                   Assert.Contains("932", row.SubItems(5).Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveRunThatSendsTheOriginalToTheRecycleBinRewritesTheFile()
        Ui.Run(Sub()
                   Dim strFile As String = Path.Combine(Ui.NewFolder(), "r.txt")
                   File.WriteAllText(strFile, "apple" & vbLf)
                   ReplaceRun.SetRules({"通常置換", "apple", "pear", "", ""})
                   G_TssStr_SaveSendToRecycleBin = G_TssStr_True
                   Try
                       Assert.Equal("置換完全成功", ReplaceRun.RunFile(strFile, True).SubItems(3).Text)
                   Finally
                       ' Set back to False whatever the outcome, so later runs do not use the
                       ' recycle bin.
                       G_TssStr_SaveSendToRecycleBin = G_TssStr_False
                   End Try
                   Assert.Equal("pear" & vbLf, File.ReadAllText(strFile))
               End Sub)
    End Sub

    <Fact>
    Public Sub DryRunShowsTheResultAndChangesNothing()
        Ui.Run(Sub()
                   Dim strFile As String = Path.Combine(Ui.NewFolder(), "b.txt")
                   ' UTF-8 with its BOM, so the unchanged file must still start with the BOM.
                   Dim bytText As Byte() = Text.Encoding.UTF8.GetPreamble().Concat(Text.Encoding.UTF8.GetBytes("りんご apple" & vbLf)).ToArray()
                   File.WriteAllBytes(strFile, bytText)
                   ReplaceRun.SetRules({"通常置換", "apple", "pear", "", ""})
                   Dim row As ListViewItem = ReplaceRun.RunFile(strFile, False)
                   Assert.Equal(bytText, File.ReadAllBytes(strFile))
                   Assert.Equal("置換完全成功", row.SubItems(3).Text)
                   Assert.Equal(Drawing.Color.Green, row.SubItems(3).ForeColor)
                   Assert.Equal("1箇所", row.SubItems(7).Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub TextRuleKeepsItsRegexOptionsWithABinaryRowAbove()
        Ui.Run(Sub()
                   ' The binary row has no place in the text results: row 2 ignores case and
                   ' replaces both apples, row 3 keeps case and replaces only Pear, giving 2箇所 and
                   ' 1箇所.
                   ReplaceRun.SetRules({"ﾊﾞｲﾅﾘｰ", "41", "42", "[16進数入力]", "[16進数入力]"},
                                       {"通常置換", "apple", "x", "[英字大小区別無]", ""},
                                       {"通常置換", "Pear", "y", "", ""})
                   Dim sbl As New Text.StringBuilder("Apple apple pear Pear")
                   ' One slot per text rule: strResult(1) has two.
                   Dim strResult(1) As String
                   Dim strFinally(1) As String
                   Assert.True(ReplaceRun.ReplaceText(sbl, "", strResult, strFinally))
                   Assert.Equal("x x pear y", sbl.ToString)
                   Assert.Equal({"2箇所", "1箇所"}, strResult)
               End Sub)
    End Sub

    <Fact>
    Public Sub RuleErrorNamesItsListRow()
        Ui.Run(Sub()
                   ' Row 1 is unchecked and left out, so the bad rule on row 2 is the first text rule.
                   ReplaceRun.SetRules({"通常置換", "a", "b", "", "", "off"}, {"正規表現", "(", "x", "", ""})
                   Dim sbl As New Text.StringBuilder("abc")
                   Dim strError As String = ""
                   Dim strResult(0) As String
                   Dim strFinally(0) As String
                   ' The unclosed ( fails the run with an error naming the rule's row in the list.
                   Assert.False(ReplaceRun.ReplaceText(sbl, strError, strResult, strFinally))
                   Assert.StartsWith("パターンリストの行：2　", strError)
                   Assert.Equal("3", strFinally(0))
               End Sub)
    End Sub

    ''' <summary>A save run with an end-of-run music file set: the music is played through winmm.dll
    ''' (its stand-in prints the commands), the run ends with its closing message alone and the run
    ''' screen is back at rest.</summary>
    <Fact>
    Public Sub RunWithEndMusicPlaysItAndEndsAtRest()
        FileList.Test(AddressOf RunWithEndMusic, False)
    End Sub

    Private Sub RunWithEndMusic(ByVal f As frm1Files, ByVal strDir As String)
        Dim frm3 As frm3Beginning = Global.TextSS.net.My.MyProject.Forms.frm3Beginning
        Dim strFile As String = Path.Combine(strDir, "m.html")
        File.WriteAllText(strFile, "<meta charset=""utf-8"">りんご apple" & vbLf)
        Dim strMusic As String = Path.Combine(strDir, "end.wav")
        ' The music file can be empty; the first command the run sends names its path.
        File.WriteAllText(strMusic, "")
        ReplaceRun.SetRules({"通常置換", "apple", "pear", "", ""})
        Dim strSaved As String = G_TssStr_FinalBGM
        G_TssStr_FinalBGM = strMusic
        frm3.RadioButtonSave1.Checked = True : G_TssRep_Save = True ' as SubstRun sets it
        frm3.RadioButtonConfirm2.Checked = True ' no confirmation of each replacement
        Ui.Drop(f.ListViewFiles, strFile)
        Try
            Dim titles As List(Of String) = Nothing
            ' FirstLine returns the first line written while the run goes on; Answer confirms the
            ' run's dialogs and collects their titles.
            Dim strLine As String = OpenWithOutput.FirstLine(Sub() titles = Ui.Answer(DialogResult.OK, "", AddressOf f.TssEngine_ReplaceStart))
            Assert.Equal("open """ & strMusic & """", strLine)
            ' Exactly one dialog: the run's closing message.
            Assert.Equal(1, titles.Count)
            ' The run screen is enabled again once the run ends.
            Assert.True(frm3.Enabled)
            Assert.Equal("<meta charset=""utf-8"">りんご pear" & vbLf, File.ReadAllText(strFile))
        Finally
            ' Both globals are put back even when an assertion fails.
            G_TssStr_FinalBGM = strSaved : G_TssRep_Save = False
        End Try
    End Sub
End Class

''' <summary>Sets the run up as frm3Beginning's SubstRun and frm1Files.TssEngine_ReplaceStart do.</summary>
Friend Module ReplaceRun
    ''' <summary>Builds the pattern list rows (type, search, replacement, options; a sixth "off"
    ''' leaves the row unchecked) and hands them to the engine as PatternTestAndSet does.</summary>
    Public Sub SetRules(ParamArray rows As String()())
        ' The cells follow the saved row layout: blank check cell, row number, type, blank
        ' comment, search, replacement and the two option sets.
        Dim lv As New ListView()
        For Each r As String() In rows
            Dim item As New ListViewItem({"", (lv.Items.Count + 1).ToString, r(0), "", r(1), r(2), r(3), r(4)})
            ' Five fields leave the row checked; a sixth, of any value, unchecks it.
            item.Checked = r.Length < 6
            lv.Items.Add(item)
        Next
        Dim strResult() As String = Nothing
        Dim strFinally() As String = Nothing
        ' All rows, 0 to Count - 1, are handed to the engine.
        mdlTssEngine_SetStringPatternList(lv, 0, lv.Items.Count - 1, strResult, strFinally)
        G_TssRep_SubstFlag = 1
        G_TssRep_Screen = False
    End Sub

    Public Function ReplaceText(sbl As Text.StringBuilder, ByRef strError As String, strResult As String(), strFinally As String()) As Boolean
        ' The text is read and written as code page 65001, UTF-8; strResult and strFinally receive
        ' the per-rule results.
        Return mdlTssEngine_ReplaceFile1(sbl, strError, False, 65001, 65001, strResult, strFinally, True, "", "")
    End Function

    ''' <summary>Lists strFile as 追加 does, runs it with the 置換結果の保存 choice and returns a copy
    ''' of its row; the list, its columns and the encoding settings are left as they were.</summary>
    Public Function RunFile(strFile As String, bleSave As Boolean) As ListViewItem
        Dim f As frm1Files = Ui.Files()
        ' The run adds a result column; the count is kept so Finally can remove what it adds.
        Dim intCols As Integer = f.ListViewFiles.Columns.Count
        ' Saved before being changed so Finally can put them back.
        Dim intMode() As Integer = {G_TssInt_EncodingMode, G_TssInt_EncodingMode1_MetaOption, G_TssInt_EncodingMode1_MetaMode}
        ' The encoding settings the かんたん設定 OK gives for text files.
        G_TssInt_EncodingMode = 0
        G_TssInt_EncodingMode1_MetaOption = 0
        G_TssInt_EncodingMode1_MetaMode = 0
        G_TssRep_Save = bleSave
        f.PbleSpecialOperation = False   ' as TssEngine_ReplaceStart starts a replace run
        ' The path ends in CrLf, as the rows that 追加 lists hold it.
        Dim item As New ListViewItem({"", "", strFile & vbCrLf, "", "", "", ""})
        item.Checked = True
        f.ListViewFiles.Items.Add(item)
        Try
            Dim strFiles(f.ListViewFiles.Items.Count - 1) As String
            Dim bleFiles(f.ListViewFiles.Items.Count - 1) As Boolean
            f.TssEngine_FileList_ResultInit(strFiles, bleFiles, Nothing)
            ' The combined count of the two pattern index lists, less one, is the last rule index.
            Dim intMax As Integer = TRstr_StringPatternList1_Index.Count + TRstr_StringPatternList2_Index.Count - 1
            f.TssEngine_ReplaceProcessing(item.Index, IIf(bleSave, Drawing.Color.Blue, Drawing.Color.Green), False, False, intMax, strFiles, bleFiles)
            ' A copy is returned because the row itself is removed in Finally.
            Return DirectCast(item.Clone(), ListViewItem)
        Finally
            item.Remove()
            Do While f.ListViewFiles.Columns.Count > intCols
                f.ListViewFiles.Columns.RemoveAt(intCols)
            Loop
            f.ListViewFiles.EndUpdate()
            G_TssInt_EncodingMode = intMode(0)
            G_TssInt_EncodingMode1_MetaOption = intMode(1)
            G_TssInt_EncodingMode1_MetaMode = intMode(2)
            G_TssRep_Save = False
        End Try
    End Function
End Module
