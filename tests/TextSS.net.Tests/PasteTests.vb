''' <summary>The pattern editor (frm2StringSet) shown once, with rows put in as the program puts them.</summary>
Friend Module PatternEditor
    ''' <summary>
    ''' The main window is created first. The editor is the project's default instance and is shown
    ''' only once, so every test shares it.
    ''' </summary>
    Public Function Editor() As frm2StringSet
        Ui.Files()
        Dim f As frm2StringSet = Global.TextSS.net.My.MyProject.Forms.frm2StringSet
        If Not f.Visible Then f.Show()
        Return f
    End Function

    ''' <summary>Each row: check ("True"/"False"), then type, comment, search, replace, options.</summary>
    Public Sub SetRows(ByVal f As frm2StringSet, ByVal ParamArray rows()() As String)
        f.ListViewPattern.Items.Clear()
        For Each r As String() In rows
            ' Column 0 text is always "True" and column 1 is the row number (Count + 1). r(1) to
            ' r(6) fill columns 2 to 7, and r(0) only sets the check box, after the item is added.
            Dim it As New ListViewItem({"True", (f.ListViewPattern.Items.Count + 1).ToString, r(1), r(2), r(3), r(4), r(5), r(6)})
            f.ListViewPattern.Items.Add(it)
            it.Checked = (r(0) = "True")
        Next
        ' At least one row must be given, or Items(0) throws.
        f.ListViewPattern.Items(0).Selected = True
    End Sub

    ''' <summary>Each row as its check state and cells 2 to 7.</summary>
    Public Function Rows(ByVal f As frm2StringSet) As String()
        ' Range(2, 6) yields columns 2 to 7, e.g. "True|通常置換|plain|abc|x||".
        Return f.ListViewPattern.Items.Cast(Of ListViewItem).Select(
            Function(i) i.Checked & "|" & String.Join("|", Enumerable.Range(2, 6).Select(Function(c) i.SubItems(c).Text))).ToArray()
    End Function
End Module

Public Class PasteTests
    ''' <summary>
    ''' Multi's cells hold quotes, CrLf, a tab and a bare Lf, to exercise the copy text's escaping.
    ''' </summary>
    Private Shared ReadOnly Multi As String() = {"True", "通常置換", "c""1""", "a" & vbCrLf & "b" & vbTab & """q""", "x" & vbLf & "y", "[英字大小区別無]", "[改行合せ]"}
    Private Shared ReadOnly Special As String() = {"True", "特殊変換", "", "[abc⇒ABC][CrLf]", "", "0", ""}
    ''' <summary>
    ''' Binary is the only fixed row that starts unchecked.
    ''' </summary>
    Private Shared ReadOnly Binary As String() = {"False", "ﾊﾞｲﾅﾘｰ", "bin", "E3 81 82", "41", "[16進数入力][CP_932]", "[CP_932]"}

    <Fact>
    Public Sub DuplicateUndoAndRedoKeepTheCheckTheUserChanged()
        Ui.Run(Sub()
                   Dim f As frm2StringSet = Editor()
                   SetRows(f, {"True", "通常置換", "plain", "abc", "x", "", ""}, Multi, Special)
                   f.ListViewPattern.Items(1).Checked = False   ' the user's click on the row's box
                   f.ListViewPattern.Items(1).Selected = True
                   Dim before As String() = Rows(f)
                   mdlClipBoard_PatternLIst_UNDO_CLEAR()
                   f.ToolStrip_RowCopy.PerformClick()   ' 行の複写 of the unchecked row
                   Dim added As String() = Rows(f)
                   ' The copy is inserted right below the selected row and keeps its False check.
                   Assert.Equal({before(0), before(1), before(1), before(2)}, added)
                   f.ToolStrip_UNDO.PerformClick()
                   Assert.Equal(before, Rows(f))
                   ' After the undo, column 0 holds the restored check state as the text "False".
                   Assert.Equal("False", f.ListViewPattern.Items(1).SubItems(0).Text)
                   f.ToolStrip_REDO.PerformClick()
                   Assert.Equal(added, Rows(f))
                   ' The form is shared, so it is left with one blank row for the other tests.
                   SetRows(f, {"True", "通常置換", "", "", "", "", ""})
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportTextImportsBackBelowTheSelectedRow()
        Ui.Run(Sub()
                   Dim f As frm2StringSet = Editor()
                   SetRows(f, Multi, Special, Binary)
                   Dim before As String() = Rows(f)
                   ' The export's and the import's own calls: header line, every column, insert.
                   Dim strText As String = mdlClipBoard_Copy(False, True, "エクスポート", 0, 2)
                   ' Selecting row 0 makes the three imported rows go in right below it.
                   f.PintUser_PatternSelectIndex = 0
                   Assert.True(mdlClipBoard_Paste(False, False, strText, "インポート"))
                   Assert.Equal({before(0), before(0), before(1), before(2), before(1), before(2)}, Rows(f))
                   SetRows(f, {"True", "通常置換", "", "", "", "", ""})
               End Sub)
    End Sub

    <Fact>
    Public Sub ClipboardPasteOverwritesOnlyTheCheckedColumns()
        Ui.Run(Sub()
                   Dim f As frm2StringSet = Editor()
                   SetRows(f, {"True", "正規表現", "from", "(a)", "b", "", ""}, Binary)
                   Dim c As CheckedListBox = f.CheckedListBoxPattern
                   ' The column choices are saved and put back below, because the form outlives
                   ' this test.
                   Dim was As Boolean() = Enumerable.Range(0, c.Items.Count).Select(Function(i) c.GetItemChecked(i)).ToArray()
                   For i As Integer = 0 To c.Items.Count - 1
                       ' Only comment and replace stay checked, so the paste onto Binary takes
                       ' "from" and "b" from row 0 and keeps its other cells and its False check.
                       c.SetItemChecked(i, i = 2 Or i = 4)   ' コメント and 置換文字列
                   Next
                   Dim strText As String = mdlClipBoard_Copy(True, False, "", 0, 0)
                   ' The paste targets row 1, the Binary row.
                   f.PintUser_PatternSelectIndex = 1
                   Assert.True(mdlClipBoard_Paste(True, True, strText, ""))
                   Assert.Equal({"False|ﾊﾞｲﾅﾘｰ|from|E3 81 82|b|[16進数入力][CP_932]|[CP_932]"}, Rows(f).Skip(1).ToArray())
                   For i As Integer = 0 To c.Items.Count - 1
                       c.SetItemChecked(i, was(i))
                   Next
                   SetRows(f, {"True", "通常置換", "", "", "", "", ""})
               End Sub)
    End Sub

    ''' <summary>
    ''' A faulty row stops the paste with a message box, which a test may not wait on; these are the
    ''' rules that find the fault (the helpers return "" for a valid cell).
    ''' </summary>
    <Fact>
    Public Sub PasteRowChecksFindUnknownOptionsAndCodePages()
        Ui.Run(Sub()
                   Editor()
                   ' OptionDelete returns the options that are not allowed for the given type, and
                   ' "" when all are allowed.
                   Assert.Equal("", mdlClipBoard_Paste_OptionDelete("[英字大小区別無][改行合せ]", "通常置換"))
                   Assert.Equal("[謎]", mdlClipBoard_Paste_OptionDelete("[WC単一行][謎]", "ﾜｲﾙﾄﾞｶｰﾄﾞ"))
                   Assert.Equal("[改行合せ]", mdlClipBoard_Paste_OptionDelete("[abc⇒ABC][改行合せ]", "特殊変換"))
                   Dim strCp As String = "65001"
                   ' CodePageDelete also rewrites its argument, e.g. a bare "65001" becomes "65001
                   ' BOM無".
                   Assert.Equal("", mdlClipBoard_Paste_CodePageDelete(strCp))
                   Assert.Equal("65001 BOM無", strCp)
                   Assert.NotEqual("", mdlClipBoard_Paste_CodePageDelete("932 BOM有"))
                   ' A value that is not a code page is reported.
                   Assert.NotEqual("", mdlClipBoard_Paste_CodePageDelete("x"))
               End Sub)
    End Sub
End Class
