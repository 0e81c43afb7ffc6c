' Loads a pattern row of ListViewPattern into the left-hand editing controls and writes edits back
' into that row's subitems: 2 type, 3 comment, 4 search text, 5 replacement text, 6 and 7 search
' and replacement option strings. For the type at combo index 3, column 4 holds enhancement flags
' and column 6 an encoding value instead. Option flags are stored as concatenated bracketed Tag
' values: ListViewTextList_Load reads them by substring search and CheckedListBoxSubst_Save
' rebuilds them. PbleUser_CheckedListBox is the shared guard that stops that rebuild while checks
' are being set by code. Option Compare Text makes the = and Select Case comparisons of tags
' case-insensitive, but String.IndexOf calls are not governed by it.
Option Compare Text

Imports System.Text

Partial Public Class frm2StringSet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the type combo, comment, texts, check lists and code page or encoding combos from the
    ''' first selected row. Setting TextBoxSearch or TextBoxSubst raises their TextChanged handlers,
    ''' which write the same values back to columns 4 and 5 and refresh the counts.
    ''' </summary>
    Private Sub ListViewTextList_Load()
        '-------------------------------------------------------------------------------
        ' 機能      : 一覧画面のデータを左の画面を展開する
        '-------------------------------------------------------------------------------

        PfrmProcesName = "検索と置換の条件読込"
        Try

            Dim strType As String
            Dim i As Integer
            Dim strCheckers As String
            Dim strChecker As String
            Dim strWork As String
            Dim intWork As Integer

            ' With no selected row strType stays "", so the type combo changes only if some Tag
            ' entry is "".
            strType = ""

            If ListViewPattern.SelectedItems.Count > 0 Then
                If ListViewPattern.SelectedItems(0).Selected Then
                    strType = ListViewPattern.SelectedItems(0).SubItems(2).Text
                End If

            End If

            ' Linear scan of ComboBoxType.Tag. The first Tag equal to column 2 wins, and no match
            ' leaves the current selection as it was.
            For i = 0 To ComboBoxType.Items.Count - 1
                '選択したコンボボックスを表示
                If ComboBoxType.Tag(i).ToString = strType Then
                    ComboBoxType.SelectedIndex = i
                    Exit For
                End If
            Next i

            ' Everything below reads the selected row, and the type index chosen above decides
            ' what columns 4 to 7 mean.
            If ListViewPattern.SelectedItems.Count > 0 Then

                '変動するチェックリスト（置換する）
                TextBoxComment.Text = ListViewPattern.SelectedItems(0).SubItems(3).Text

                '置換するコンボボックスは処理区分によって、使用の有無を決める。
                If ComboBoxType.SelectedIndex <> 3 Then

                    TextBoxSearch.Text = ListViewPattern.SelectedItems(0).SubItems(4).Text
                    TextBoxSubst.Text = ListViewPattern.SelectedItems(0).SubItems(5).Text

                    ' While this is set, CheckedListBoxSubst_Save returns at once, so columns 6
                    ' and 7 are not rebuilt from half-loaded controls.
                    PbleUser_CheckedListBox = True

                    For i = 0 To CheckedListBoxSearch.Items.Count - 1

                        ' A box is checked when its Tag occurs anywhere in the flag string, so
                        ' order does not matter. For example, Tag "[横ｽｸﾛｰﾙ]" is found at position
                        ' 0 in "[横ｽｸﾛｰﾙ][CP_65001]", so that item is checked.
                        strCheckers = ListViewPattern.SelectedItems(0).SubItems(6).Text
                        strChecker = CheckedListBoxSearch.Tag(i)

                        CheckedListBoxSearch.SetItemChecked(i, IIf(strCheckers.IndexOf(strChecker) <> -1, True, False))

                        ' When the horizontal scroll flag is present the box gets both scroll bars
                        ' and no wrap; when it is absent the box gets a vertical bar and wrap, the
                        ' same rule CheckedListBoxSubst_Save applies.
                        If strChecker = "[横ｽｸﾛｰﾙ]" Then
                            If strCheckers.IndexOf(strChecker) <> -1 Then
                                '横スクロールあり
                                TextBoxSearch.ScrollBars = ScrollBars.Both
                                TextBoxSearch.WordWrap = False
                            Else
                                '横スクロールなし
                                TextBoxSearch.ScrollBars = ScrollBars.Vertical
                                TextBoxSearch.WordWrap = True
                            End If
                        End If

                        ' When the hex flag is present the code page combo is hidden; when it is
                        ' absent the combo is shown and its code page is restored from the string.
                        If strChecker = "[16進数入力]" Then
                            If strCheckers.IndexOf(strChecker) <> -1 Then
                                ComboBoxBinSearch.Visible = False
                            Else
                                ComboBoxBinSearch.Visible = True
                                If strCheckers.IndexOf("[CP_") >= 0 Then
                                    ' Takes the text from "[CP_" up to the next "]" and strips the
                                    ' prefix, so "[横ｽｸﾛｰﾙ][CP_65001]" gives "65001". Its position
                                    ' in the combo's Tag list becomes the selection, and an
                                    ' unknown code page falls back to index 0.
                                    strWork = strCheckers.Substring(strCheckers.IndexOf("[CP_"))
                                    strWork = strWork.Substring(0, strWork.IndexOf("]")).Replace("[CP_", "")
                                    intWork = ComboBoxBinSearch.Tag.indexof(strWork)
                                    If intWork < 0 Then intWork = 0
                                    ComboBoxBinSearch.SelectedIndex = intWork
                                Else
                                    ComboBoxBinSearch.SelectedIndex = 0
                                End If
                            End If
                        End If

                    Next i

                    ' Same procedure for the replacement side, reading column 7 into
                    ' CheckedListBoxSubst and ComboBoxBinSubst.
                    For i = 0 To CheckedListBoxSubst.Items.Count - 1

                        strCheckers = ListViewPattern.SelectedItems(0).SubItems(7).Text
                        strChecker = CheckedListBoxSubst.Tag(i)

                        CheckedListBoxSubst.SetItemChecked(i, IIf(strCheckers.IndexOf(strChecker) <> -1, True, False))

                        If strChecker = "[横ｽｸﾛｰﾙ]" Then
                            If strCheckers.IndexOf(strChecker) <> -1 Then
                                '横スクロールあり
                                TextBoxSubst.ScrollBars = ScrollBars.Both
                                TextBoxSubst.WordWrap = False
                            Else
                                '横スクロールなし
                                TextBoxSubst.ScrollBars = ScrollBars.Vertical
                                TextBoxSubst.WordWrap = True
                            End If
                        End If

                        If strChecker = "[16進数入力]" Then
                            If strCheckers.IndexOf(strChecker) <> -1 Then
                                ComboBoxBinSubst.Visible = False
                            Else
                                ComboBoxBinSubst.Visible = True
                                If strCheckers.IndexOf("[CP_") >= 0 Then
                                    strWork = strCheckers.Substring(strCheckers.IndexOf("[CP_"))
                                    strWork = strWork.Substring(0, strWork.IndexOf("]")).Replace("[CP_", "")
                                    intWork = ComboBoxBinSubst.Tag.indexof(strWork)
                                    If intWork < 0 Then intWork = 0
                                    ComboBoxBinSubst.SelectedIndex = intWork
                                Else
                                    ComboBoxBinSubst.SelectedIndex = 0
                                End If
                            End If
                        End If

                    Next i

                Else

                    ' For this type, column 4 holds enhancement flags, and they are matched
                    ' against CheckedListBoxEnhanc tags by the same substring test.
                    PbleUser_CheckedListBox = True

                    For i = 0 To CheckedListBoxEnhanc.Items.Count - 1

                        strCheckers = ListViewPattern.SelectedItems(0).SubItems(4).Text        '検索文字の内容でエンハンス部分の状態
                        strChecker = CheckedListBoxEnhanc.Tag(i)

                        CheckedListBoxEnhanc.SetItemChecked(i, IIf(strCheckers.IndexOf(strChecker) <> -1, True, False))

                    Next i

                    ' Clearing the replacement text also blanks column 5 through
                    ' TextBoxSubst_TextChanged.
                    TextBoxSubst.Text = ""
                    strCheckers = ListViewPattern.SelectedItems(0).SubItems(6).Text        '置換文字の内容でコンボボックスの値
                    ' An empty value or "0" selects index 0. A " BOM有" value selects the Tag
                    ' position of its base number and a " BOM無" value selects the position after
                    ' it; if "65001" sat at 4, "65001 BOM有" would select 4 and "65001 BOM無" would
                    ' select 5.
                    If strCheckers <> "" And strCheckers <> "0" Then
                        If strCheckers.IndexOf(" BOM有") <> -1 Or strCheckers.IndexOf(" BOM無") <> -1 Then
                            'BOM有りの場合
                            If strCheckers.IndexOf(" BOM有") <> -1 Then
                                ComboBoxEnhanc.SelectedIndex = ComboBoxEnhanc.Tag.IndexOf(strCheckers.Replace(" BOM有", ""))
                            End If
                            'BOM無しの場合
                            If strCheckers.IndexOf(" BOM無") <> -1 Then
                                ComboBoxEnhanc.SelectedIndex = ComboBoxEnhanc.Tag.IndexOf(strCheckers.Replace(" BOM無", "")) + 1
                            End If
                        Else
                            Select Case strCheckers
                                ' A bare "65001" is treated like the BOM無 form (position + 1). The
                                ' UTF-16 and UTF-32 numbers, and any other value, select their own
                                ' position.
                                Case "65001"
                                    'UTF-8の場合
                                    ComboBoxEnhanc.SelectedIndex = ComboBoxEnhanc.Tag.IndexOf(strCheckers) + 1
                                Case "1200", "1201", "12000", "12001"
                                    'UTF-16とUTF-32の場合
                                    ComboBoxEnhanc.SelectedIndex = ComboBoxEnhanc.Tag.IndexOf(strCheckers)
                                Case Else
                                    'UTF-8-、UTF-16-、UTF-32-の場合
                                    ComboBoxEnhanc.SelectedIndex = ComboBoxEnhanc.Tag.IndexOf(strCheckers)
                            End Select
                        End If

                        ' A value missing from the Tag list leaves -1 after the BOM有 or plain
                        ' lookups, and this resets it to the first entry. A missing BOM無 value
                        ' already yields -1 + 1 = 0.
                        If ComboBoxEnhanc.SelectedIndex = -1 Then   'BOM有無追加前のデータを考慮
                            ComboBoxEnhanc.SelectedIndex = 0
                        End If
                    Else
                        ComboBoxEnhanc.SelectedIndex = 0
                    End If
                End If

            End If

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)

        Finally

            ' Cleared even when loading fails, so later user checks are saved again.
            PbleUser_CheckedListBox = False

        End Try

    End Sub

    ''' <summary>
    ''' Returns the left side to its start state and blanks columns 4 to 7 of the selected row.
    ''' Clearing the two text boxes already stores "" in columns 4 and 5 through TextChanged.
    ''' SetItemChecked does not raise the SelectedIndexChanged, DoubleClick or KeyPress events that
    ''' rebuild columns 6 and 7, so those columns are blanked directly.
    ''' </summary>
    Private Sub LeftScreenClear(ByVal bleTestText As Boolean)

        '起動時の画面に戻す
        '引数：文字列テストを消去するか？

        TextBoxComment.Text = ""
        TextBoxSearch.Text = ""
        TextBoxSubst.Text = ""

        ' The test boxes are not stored in the row, so clearing them is left to the caller's
        ' choice.
        If bleTestText Then
            TextBoxTest.Text = ""
            TextBoxTestAns.Text = ""
        End If

        For i As Integer = 0 To CheckedListBoxSearch.Items.Count - 1
            CheckedListBoxSearch.SetItemChecked(i, False)
        Next i

        For i As Integer = 0 To CheckedListBoxSubst.Items.Count - 1
            CheckedListBoxSubst.SetItemChecked(i, False)
        Next i

        For i As Integer = 0 To CheckedListBoxEnhanc.Items.Count - 1
            CheckedListBoxEnhanc.SetItemChecked(i, False)
        Next i

        ' Same default that ListViewTextList_Load uses for an empty or unknown encoding.
        ComboBoxEnhanc.SelectedIndex = 0

        If ListViewPattern.SelectedItems.Count > 0 Then
            ListViewPattern.SelectedItems(0).SubItems(4).Text = ""
            ListViewPattern.SelectedItems(0).SubItems(6).Text = ""
            ListViewPattern.SelectedItems(0).SubItems(5).Text = ""
            ListViewPattern.SelectedItems(0).SubItems(7).Text = ""
        End If

    End Sub

    ''' <summary>
    ''' The focus handlers of all five text boxes only call TssBar_PutMessageDef.
    ''' </summary>
    Private Sub TextBoxComment_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxComment.GotFocus
        TssBar_PutMessageDef()

    End Sub

    Private Sub TextBoxSearch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSearch.GotFocus
        TssBar_PutMessageDef()

    End Sub

    Private Sub TextBoxSubst_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSubst.GotFocus
        TssBar_PutMessageDef()

    End Sub

    Private Sub TextBoxTest_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTest.GotFocus
        TssBar_PutMessageDef()

    End Sub

    Private Sub TextBoxTestAns_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTestAns.GotFocus
        TssBar_PutMessageDef()

    End Sub

    ''' <summary>
    ''' Stores the comment in column 3 on every change. With no selected row, SelectedItems(0)
    ''' throws and the error goes to mdlMain_Error.
    ''' </summary>
    Private Sub TextBoxComment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxComment.TextChanged

        PfrmProcesName = "コメントの保存"
        Try

            ListViewPattern.SelectedItems(0).SubItems(3).Text = TextBoxComment.Text

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)

        End Try

    End Sub

    Private Sub TextBoxSearch_TextChanged(sender As Object, e As EventArgs) Handles TextBoxSearch.TextChanged

        PfrmProcesName = "検索する文字列の保存とカウント"
        Try

            ' Put_3EnterMark gets the box number: 1 search, 2 replacement, 3 test, 4 test result,
            ' as in the other handlers. The text is then stored in column 4, and
            ' mdlMain_TextBoxCount gets the text, the count label's text and the box width.
            Put_3EnterMark(1)

            ListViewPattern.SelectedItems(0).SubItems(4).Text = TextBoxSearch.Text
            mdlMain_TextBoxCount(TextBoxSearch.Text, LabelSearchCount.Text, TextBoxSearch.Width)

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)

        End Try

    End Sub

    Private Sub TextBoxSubst_TextChanged(sender As Object, e As EventArgs) Handles TextBoxSubst.TextChanged

        PfrmProcesName = "置換する文字列の保存とカウント"
        Try

            Put_3EnterMark(2)

            ListViewPattern.SelectedItems(0).SubItems(5).Text = TextBoxSubst.Text
            mdlMain_TextBoxCount(TextBoxSubst.Text, LabelSubstCount.Text, TextBoxSubst.Width)

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)

        End Try

    End Sub

    ''' <summary>
    ''' The test boxes are only counted and never written into the row.
    ''' </summary>
    Private Sub TextBoxTest_TextChanged(sender As Object, e As EventArgs) Handles TextBoxTest.TextChanged

        PfrmProcesName = "テストする文字列のカウント"
        Try

            Put_3EnterMark(3)

            mdlMain_TextBoxCount(TextBoxTest.Text, LabelTestCount.Text, TextBoxTest.Width)

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)

        End Try

    End Sub

    Private Sub TextBoxTestAns_TextChanged(sender As Object, e As EventArgs) Handles TextBoxTestAns.TextChanged

        PfrmProcesName = "テスト結果のカウント"
        Try

            Put_3EnterMark(4)

            mdlMain_TextBoxCount(TextBoxTestAns.Text, LabelTestAnsCount.Text, TextBoxTestAns.Width)

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds column 6 from the search check list and its code page combo.
    ''' </summary>
    Public Sub CheckedListBoxSearch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBoxSearch.SelectedIndexChanged

        PfrmProcesName = "検索する文字列のオプション変更"
        TssBar_PutMessageDef()
        Try

            CheckedListBoxSubst_Save(CheckedListBoxSearch, TextBoxSearch, ComboBoxBinSearch, 6)

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)

        End Try

    End Sub

    ''' <summary>
    ''' Double-click and key press run the same save, so a check toggled without a change of
    ''' selected index still reaches column 6.
    ''' </summary>
    Private Sub CheckedListBoxSearch_DoubleClick(sender As Object, e As EventArgs) Handles CheckedListBoxSearch.DoubleClick
        CheckedListBoxSearch_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub CheckedListBoxSearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CheckedListBoxSearch.KeyPress
        CheckedListBoxSearch_SelectedIndexChanged(sender, e)

    End Sub

    Public Sub CheckedListBoxSubst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBoxSubst.SelectedIndexChanged

        PfrmProcesName = "置換する文字列のオプション変更"
        TssBar_PutMessageDef()
        Try

            CheckedListBoxSubst_Save(CheckedListBoxSubst, TextBoxSubst, ComboBoxBinSubst, 7)

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)

        End Try

    End Sub

    ''' <summary>
    ''' Same for the replacement list and column 7.
    ''' </summary>
    Private Sub CheckedListBoxSubst_DoubleClick(sender As Object, e As EventArgs) Handles CheckedListBoxSubst.DoubleClick
        CheckedListBoxSubst_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub CheckedListBoxSubst_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CheckedListBoxSubst.KeyPress
        CheckedListBoxSubst_SelectedIndexChanged(sender, e)

    End Sub

    ''' <summary>
    ''' Applies the side effects of the item at SelectedIndex, then rebuilds the option string in
    ''' column intColTextList from every checked item. objBinCP is typed Object, so its Visible, Tag
    ''' and SelectedIndex are resolved late-bound.
    ''' </summary>
    Private Sub CheckedListBoxSubst_Save _
        (ByRef objCheckedList As CheckedListBox,
         ByRef objTextBox As TextBox,
         ByRef objBinCP As Object,
         ByVal intColTextList As Integer)

        ' Returns while the guard is set, which happens during ListViewTextList_Load or while this
        ' routine's own SetItemChecked calls run. The exit comes before the Try, so it leaves the
        ' flag unchanged.
        If PbleUser_CheckedListBox Then Exit Sub

        PbleUser_CheckedListBox = True

        Try

        ' Only the item at the selected index gets the scroll and hex side effects; the other
        ' items are only read when the string is built.
        Dim intSelected As Integer = objCheckedList.SelectedIndex

        If objCheckedList.Tag(intSelected) = "[横ｽｸﾛｰﾙ]" Then
            If objCheckedList.GetItemChecked(intSelected) Then
                '横スクロールあり
                objTextBox.ScrollBars = ScrollBars.Both
                objTextBox.WordWrap = False
            Else
                '横スクロールなし
                objTextBox.ScrollBars = ScrollBars.Vertical
                objTextBox.WordWrap = True
            End If
        End If

        If objCheckedList.Tag(intSelected) = "[16進数入力]" Then
            If objCheckedList.GetItemChecked(intSelected) Then
                objBinCP.Visible = False
            Else
                objBinCP.Visible = True
            End If
        End If

        ' [ﾋﾟﾘｵﾄﾞ変更] and [ECMAScript] exclude each other: checking one of them unchecks the other.
        If objCheckedList.Tag(objCheckedList.SelectedIndex) = "[ﾋﾟﾘｵﾄﾞ変更]" And objCheckedList.GetItemChecked(objCheckedList.SelectedIndex) = True Then
            For i As Integer = 0 To objCheckedList.Items.Count - 1
                If objCheckedList.GetItemChecked(i) = True Then
                    If objCheckedList.Tag(i) = "[ECMAScript]" Then objCheckedList.SetItemChecked(i, False)
                End If
            Next i
        End If

        If objCheckedList.Tag(objCheckedList.SelectedIndex) = "[ECMAScript]" And objCheckedList.GetItemChecked(objCheckedList.SelectedIndex) = True Then
            For i As Integer = 0 To objCheckedList.Items.Count - 1
                If objCheckedList.GetItemChecked(i) = True Then
                    If objCheckedList.Tag(i) = "[ﾋﾟﾘｵﾄﾞ変更]" Then objCheckedList.SetItemChecked(i, False)
                End If
            Next i
        End If

        Dim strPattern As New StringBuilder
        strPattern.Length = 0

        ' The column is blanked before the rebuild and written once at the end.
        ListViewPattern.SelectedItems(0).SubItems(intColTextList).Text = ""

        Dim blnCodePage As Boolean = False

        With objCheckedList

            ' Tags are appended in list order. The "[*]" item is unchecked on every save, so it
            ' never appears. For example, checked "[横ｽｸﾛｰﾙ]" with the hex item unchecked and combo
            ' Tag "65001" gives "[横ｽｸﾛｰﾙ][CP_65001]", the form ListViewTextList_Load parses.
            For i As Integer = 0 To .Items.Count - 1
                If .Tag(i) = "[*]" And .GetItemChecked(i) Then .SetItemChecked(i, False)
                If .GetItemChecked(i) Then strPattern.Append(.Tag(i))
                If .Tag(i) = "[16進数入力]" And Not .GetItemChecked(i) Then blnCodePage = True
            Next

            ' The code page tag is appended whenever the [16進数入力] item is unchecked. The
            ' combo's Tag value goes inside the brackets, for example
            ' "[CP_65001]".
            If blnCodePage Then
                strPattern.Append("[CP_")
                strPattern.Append(objBinCP.Tag(objBinCP.SelectedIndex))
                strPattern.Append("]")
            End If

        End With

        ListViewPattern.SelectedItems(0).SubItems(intColTextList).Text = strPattern.ToString

        Finally
            ' The guard is released even when building fails.
            PbleUser_CheckedListBox = False
        End Try

    End Sub

    ''' <summary>
    ''' Puts Put_3EnterMark(1) first, then handles keyboard shortcuts for the search box. Ctrl+A
    ''' selects the whole text.
    ''' </summary>
    Private Sub TextBoxSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxSearch.KeyDown

        Try

            Put_3EnterMark(1)

            If e.KeyCode = Keys.A AndAlso e.Control Then
                DirectCast(sender, TextBox).SelectAll()
            End If

            ' Ctrl+R inserts a CR and Ctrl+N an LF at the caret, without replacing any selection.
            ' For example, "ab" with the caret at 1 becomes "a", CR, "b" with the caret at 2.
            ' Assigning Text raises TextChanged, which stores the new text in column 4.
            If (e.KeyCode = Keys.R Or e.KeyCode = Keys.N) AndAlso e.Control Then
                With DirectCast(sender, TextBox)
                    ' Assigning Text moves the caret, so its position is saved first and restored
                    ' one character later.
                    Dim j As Integer = .SelectionStart
                    .Text = .Text.Insert(.SelectionStart, CStr(IIf(e.KeyCode = Keys.R, vbCr, vbLf)))
                    .SelectionStart = j + 1
                End With
            End If

        Catch ex As Exception

        End Try

    End Sub

End Class
