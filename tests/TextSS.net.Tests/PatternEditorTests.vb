''' <summary>The pattern editor (frm2StringSet): its lists, rows, tests, 開く, 入力補助, 戻る and swap.</summary>
Public Class PatternEditorTests
    <Fact>
    Public Sub ListsAreCreatedDuplicatedRenamedAndSwitched()
        StringSetEditor.Use(
            Sub(f)
                ' The list in use is kept so the test can switch back to it at the end, leaving
                ' later tests on the same list.
                Dim strOld As String = f.ComboBoxTextList.Text
                ' Six hex digits of a new GUID make the names a…, b… and c… unlikely to clash with
                ' lists left by earlier runs.
                Dim strId As String = Guid.NewGuid().ToString("N").Substring(0, 6)
                ' Answer types the name into the prompt and confirms it; the new list becomes the
                ' current one.
                Ui.Answer(DialogResult.OK, "a" & strId, Sub() f.ButtonTextListMake.PerformClick())
                Assert.Equal("a" & strId, f.ComboBoxTextList.Text)
                f.TextBoxSearch.Text = "abc"
                ' The copy of list a, holding the abc row, is named b and becomes current.
                Ui.Answer(DialogResult.OK, "b" & strId, Sub() f.ButtonTextListCopy.PerformClick())
                Assert.Equal("b" & strId, f.ComboBoxTextList.Text)
                Ui.Answer(DialogResult.OK, "c" & strId, Sub() f.ButtonTextListRename.PerformClick())
                ' Renaming b to c leaves no b file in the user list folder.
                Assert.False(File.Exists(mdlFileIO_GetAppPath_UserList() & "\b" & strId & ".tss"))
                f.TextBoxSearch.Text = "xyz"
                ' Switching saves the list left and loads the one chosen.
                f.ComboBoxTextList.SelectedIndex = f.ComboBoxTextList.Items.IndexOf("a" & strId)
                ' List a shows abc, so a had kept the text typed before the copy.
                Assert.Equal("abc", f.TextBoxSearch.Text)
                ' Column 4 of a saved row is the search text, so c was saved with the xyz typed
                ' just before the switch.
                Assert.Equal({"xyz"}, StringSetEditor.SavedRows("c" & strId).Select(Function(r) r(4)))
                f.ComboBoxTextList.SelectedIndex = f.ComboBoxTextList.Items.IndexOf(strOld)
            End Sub)
    End Sub

    <Fact>
    Public Sub RowsAreAddedDuplicatedMovedDeletedAndKeptInTheListFile()
        Dim strList As String = ""
        StringSetEditor.Use(
            Sub(f)
                strList = f.ComboBoxTextList.Text
                ' TwoRows leaves row 2 selected, so the F key duplicates it.
                StringSetEditor.TwoRows(f)
                Ui.Raise(f.ContextMenuStripPattern, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.F)) ' F on the open row menu: 行の複写
                ' Lets the duplicate appear before the selected row is edited.
                Application.DoEvents()
                ' The copy is edited to x and moved up above its original; deleting row 1 then
                ' leaves x followed by D(E)F.
                f.TextBoxSearch.Text = "x"
                f.ButtonPatternUp.PerformClick()
                f.ListViewPattern.Items(0).Selected = True
                f.ButtonPatternDelete.PerformClick()
            End Sub)
        ' By now Use has clicked 戻る, which saved the list, so the file holds the final rows.
        Ui.Run(Sub()
                   Dim rows As List(Of String()) = StringSetEditor.SavedRows(strList)
                   Assert.Equal({"x", "D(E)F"}, rows.Select(Function(r) r(4)))
                   ' The original row 2 is saved with the number 2 its place now has, its type,
                   ' comment c, pattern, replacement and the ignore-case flag.
                   Assert.Equal({"True", "2", "正規表現", "c", "D(E)F", "[$1]", "[英字大小区別無]", ""}, rows(1))
               End Sub)
    End Sub

    <Fact>
    Public Sub TestsRunTheEditedPatternOrTheWholeListOnTheTestText()
        StringSetEditor.Use(
            Sub(f)
                StringSetEditor.TwoRows(f)
                f.TextBoxTest.Text = "abc def"
                ' Only the selected regex row runs: D(E)F ignoring case matches def and $1 gives
                ' [e], so abc is left alone.
                f.ButtonTestRun_EditPattern.PerformClick()
                Assert.Equal("abc [e]", f.TextBoxTestAns.Text)
                ' Every row runs, so abc becomes xyz as well.
                f.ButtonTestRun_AllPattern.PerformClick()
                Assert.Equal("xyz [e]", f.TextBoxTestAns.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub TextsAreLoadedReloadedAndClearedFromFiles()
        Dim strFile As String = Path.Combine(Ui.NewFolder(), "t.html")
        Dim strText As String = "<meta charset=""utf-8"">漢字" & vbCrLf
        ' File.WriteAllText writes UTF-8 without a BOM, so the meta tag is what declares the
        ' encoding.
        File.WriteAllText(strFile, strText)
        StringSetEditor.Use(
            Sub(f)
                ' A drop loads the file into the search box; the reload after the clear reads the
                ' same file again, so the box keeps the dropped path.
                Ui.Drop(f.TextBoxSearch, strFile)
                Assert.Equal(strText, f.TextBoxSearch.Text)
                f.ButtonSearchClear.PerformClick()
                Assert.Equal("", f.TextBoxSearch.Text)
                f.ButtonSearchReload.PerformClick()
                Assert.Equal(strText, f.TextBoxSearch.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub OpenWritesAShiftJisTestTextBackInShiftJis()
        ' Code page 932 is Shift_JIS; the file is written as its bytes, with a meta tag naming it.
        Dim sjis As Text.Encoding = Text.Encoding.GetEncoding(932)
        Dim strFile As String = Path.Combine(Ui.NewFolder(), "s.html")
        Dim strText As String = "<meta charset=""Shift_JIS"">あいう "
        File.WriteAllBytes(strFile, sjis.GetBytes(strText & "abc" & vbCrLf))
        StringSetEditor.Use(
            Sub(f)
                f.TextBoxSearch.Text = "abc"
                f.TextBoxSubst.Text = "漢字"
                Ui.Drop(f.TextBoxTest, strFile)
                ' The Tag holds code page strings; the dropped Shift_JIS file sets the answer code
                ' page to 932.
                Assert.Equal("932", f.ComboBoxTestAnsCP.Tag(f.ComboBoxTestAnsCP.SelectedIndex))
                ' The edited row turns abc into 漢字 in the answer text.
                f.ButtonTestRun_EditPattern.PerformClick()
                f.ComboBoxOpen.SelectedIndex = 0
                ' Open with choice 0 writes the answer to G_TssTssOpen_FileName; comparing bytes
                ' proves it was written back in Shift_JIS, and frmText shows the same text.
                f.ButtonOpen.PerformClick()
                Assert.Equal(sjis.GetBytes(strText & "漢字" & vbCrLf), File.ReadAllBytes(G_TssTssOpen_FileName))
                Dim t As frmText = Global.TextSS.net.My.MyProject.Forms.frmText
                Assert.Equal(strText & "漢字" & vbCrLf, t.TextBox.Text)
                t.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub AssistShowsHelpAndPastesHexAsTextIntoTheReplaceSide()
        StringSetEditor.Use(
            Sub(f)
                ' Index 1 is the wildcard type, whose search-side help the assist shows.
                f.ComboBoxType.SelectedIndex = 1
                f.ButtonSearchHojyo.PerformClick()
                Dim a As frmAssist = Global.TextSS.net.My.MyProject.Forms.frmAssist
                Assert.StartsWith("検索側ワイルドカードの説明", a.TextBoxHelp.Text)
                ' A new row, so the binary settings below start from a blank row.
                f.ButtonPatternNew.PerformClick()
                f.ComboBoxType.SelectedIndex = 4
                f.ButtonSubstHojyo.PerformClick()
                a = Global.TextSS.net.My.MyProject.Forms.frmAssist
                ' The Tag lists the code pages; 65001 is UTF-8, so あ converts to E3,81,82.
                a.ComboBoxBinCodeType.SelectedIndex = a.ComboBoxBinCodeType.Tag.IndexOf("65001")
                a.TextBoxBefore.Text = "あ"
                a.ButtonBinCnv.PerformClick()
                a.ButtonBinPaste.PerformClick()
                Assert.Equal("E3,81,82", f.TextBoxSubst.Text)
                ' Conversion type 1 goes back from hex to text, pasting あ over the hex.
                a.ComboBoxBinType.SelectedIndex = 1
                a.TextBoxBefore.Text = "E3,81,82"
                a.ButtonBinCnv.PerformClick()
                a.ButtonBinPaste.PerformClick()
                Assert.Equal("あ", f.TextBoxSubst.Text)
                ' Another flag toggled on the replace side keeps its code page.
                f.CheckedListBoxSubst.SetItemChecked(0, True)
                f.CheckedListBoxSubst.SelectedIndex = 0
                Assert.Equal("[横ｽｸﾛｰﾙ][CP_65001]", f.ListViewPattern.SelectedItems(0).SubItems(7).Text)
                ' The replace side is now read as UTF-8 text, no longer as hex.
                f.TextBoxSearch.Text = "b"
                f.ComboBoxBinCp.SelectedIndex = f.ComboBoxBinCp.Tag.IndexOf("65001")
                f.TextBoxTest.Text = "abc"
                f.ButtonTestRun_EditPattern.PerformClick()
                Assert.Equal("aあc", f.TextBoxTestAns.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub SwapAndBack()
        Dim f As frm2StringSet = Nothing
        StringSetEditor.Use(
            Sub(g)
                f = g
                ' The swap setting is a global, kept and restored so other tests see it unchanged.
                Dim strSwap As String = G_TssStr_StringSetScreenSwap
                G_TssStr_StringSetScreenSwap = G_TssStr_True
                f.StringSetScreenSwap()
                ' With the setting on, the list group moves into Panel1; with it off, back into
                ' Panel2.
                Assert.Same(f.SplitContainerMain.Panel1, f.GroupBoxList.Parent)
                G_TssStr_StringSetScreenSwap = G_TssStr_False
                f.StringSetScreenSwap()
                Assert.Same(f.SplitContainerMain.Panel2, f.GroupBoxList.Parent)
                G_TssStr_StringSetScreenSwap = strSwap
            End Sub)
        Ui.Run(Sub()
                   ' After 戻る the editor is hidden and the main file window shown again.
                   Assert.False(f.Visible)
                   Assert.True(Ui.Files().Visible)
               End Sub)
    End Sub
End Class

''' <summary>Opens the pattern editor as a user does and answers the name prompt that no setting avoids.</summary>
Friend Module StringSetEditor
    ''' <summary>On the UI thread, opens the editor from the main window's 次へ on one fresh row,
    ''' runs the body with deletes and clears unconfirmed (a setting), then goes back with 戻る,
    ''' which saves the list.</summary>
    Public Sub Use(body As Action(Of frm2StringSet))
        Ui.Run(Sub()
                   ' Deletes and clears would otherwise ask for confirmation and hold the UI
                   ' thread with a dialog; the setting is put back in Finally.
                   Dim strConfirm As String = G_TssStr_DelCleConfirmation
                   G_TssStr_DelCleConfirmation = G_TssStr_False
                   ' 次へ opens the editor as its default instance, read on the next line.
                   Ui.Files().TssBar_ButtonNext.PerformClick()
                   Dim f As frm2StringSet = Global.TextSS.net.My.MyProject.Forms.frm2StringSet
                   Try
                       ' One fresh dummy row, selected, gives each body a row to edit whatever
                       ' list was open.
                       f.ListViewPattern.Items.Clear()
                       mdlListView_TextList_DummyLineAddIns(f.ListViewPattern, True, 0)
                       f.ListViewPattern.Items(0).Selected = True
                       f.TextBoxTest.Text = ""
                       body(f)
                   Finally
                       ' 戻る runs in Finally, so a failing body still leaves the editor, saves the
                       ' list and restores the setting.
                       f.TssBar_ButtonBack.PerformClick()
                       G_TssStr_DelCleConfirmation = strConfirm
                   End Try
               End Sub)
    End Sub

    ''' <summary>Row 1 replaces abc with xyz; row 2, added and selected, is a regular expression
    ''' D(E)F ⇒ [$1] that ignores case, with the comment c.</summary>
    Public Sub TwoRows(f As frm2StringSet)
        f.TextBoxSearch.Text = "abc"
        f.TextBoxSubst.Text = "xyz"
        f.ButtonPatternNew.PerformClick()
        ' Type index 2 is the regular expression type.
        f.ComboBoxType.SelectedIndex = 2
        f.TextBoxComment.Text = "c"
        f.TextBoxSearch.Text = "D(E)F"
        f.TextBoxSubst.Text = "[$1]"
        ' Search flag 1 is the ignore-case flag saved as [英字大小区別無]; the item is selected as well
        ' as checked, as a click does.
        f.CheckedListBoxSearch.SetItemChecked(1, True)
        f.CheckedListBoxSearch.SelectedIndex = 1
    End Sub

    ''' <summary>The rows of a saved list, read back by the program's own loader.</summary>
    Public Function SavedRows(strName As String) As List(Of String())
        ' The loader fills a throwaway ListView; the other values it returns are not used.
        Dim lv As New ListView()
        Dim s1 As String = "", s2 As String = "", s3 As String = "", s4 As String = "", s5 As String = ""
        Dim i1 As Integer, i2 As Integer, i3 As Integer
        mdlFileIO_UserStringList_Load(strName, lv, s1, s2, s3, s4, Nothing, i1, i2, i3, s5)
        ' Each row becomes the texts of its cells, the check column first, as in the row
        ' assertions.
        Return lv.Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(c) c.Text).ToArray()).ToList()
    End Function
End Module
