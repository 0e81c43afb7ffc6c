Option Compare Text

Partial Public Class frm2StringSet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the selected list file only after three gates in order: Shift held when clicking,
    ''' Yes in the confirmation box, and Ctrl still held when Yes is clicked. Failing any gate shows
    ''' a message and returns without touching the file or the combo.
    ''' </summary>
    Private Sub ButtonTextListDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonTextListDelete.Click

        Dim strProcesName As String = "検索と置換のパターンリストの削除"
        TssBar_PutMessageDef()

        Try

            ' At least one list must remain, so a combo holding a single entry can never be
            ' emptied.
            If (ComboBoxTextList.Items.Count = 1) Then
                MsgBox("検索と置換のパターンリストをすべて削除することはできません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, G_Title & strProcesName)
                Return
            End If

            ' The keyboard state is read at the moment the click handler runs, so Shift must be
            ' down while the button is clicked, not before.
            If (My.Computer.Keyboard.ShiftKeyDown = False) Then
                MsgBox("検索と置換のパターンリスト「" & ComboBoxTextList.SelectedItem.ToString & "」を間違えて削除するのを防止するため、本当に削除する場合は Shift キーを押しながら「削除」をクリックしてください。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, G_Title & strProcesName)
                Return
            End If

            If (MsgBox("検索と置換のパターンリスト「" & ComboBoxTextList.SelectedItem.ToString & "」を削除(ゴミ箱に移動)してよろしいですか？" & vbCrLf & "本当に削除する場合は Ctrl キーを押しながら「はい」をクリックしてください。", MsgBoxStyle.OkOnly + MsgBoxStyle.Question + MsgBoxStyle.YesNo, G_Title & strProcesName) = MsgBoxResult.No) Then Return

            ' Ctrl is read after MsgBox returns, so it must still be held as Yes is clicked;
            ' releasing it first cancels the delete.
            If (My.Computer.Keyboard.CtrlKeyDown = False) Then
                MsgBox("Ctrl キーが押されていなかったので、検索と置換のパターンリスト「" & ComboBoxTextList.SelectedItem.ToString & "」の削除は中止しました。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, G_Title & strProcesName)
                Return
            End If

            PbleUser_ComboBoxTextListSave = True

            Dim strNewName As String = ComboBoxTextList.Text

            ' The on-screen list is written under its current name before the file is removed. The
            ' last argument indexes ComboBoxTestAnsCP.Tag late-bound by the selected position, so
            ' Tag must hold an indexable collection aligned with that combo's items.
            Call mdlFileIO.mdlFileIO_UserStringList_Save(strNewName, ListViewPattern, TextBoxTest.Text,
                                                         PstrUser_SrcFolder,
                                                         PstrUser_SubFolder,
                                                         PstrUser_TesFolder,
                                                         Me, PbleUser_BeginningOption1, PbleUser_BeginningOption2, PbleUser_BeginningOption3,
                                                         ComboBoxTestAnsCP.Tag(ComboBoxTestAnsCP.SelectedIndex))

            Dim oldSelName As String = ComboBoxTextList.Text
            ' The file is user list folder & "\" & combo text & ".tss". It goes to the Recycle
            ' Bin, and the shell shows dialogs only on errors.
            FileIO.FileSystem.DeleteFile(mdlFileIO_GetAppPath_UserList() & "\" & ComboBoxTextList.Text & ".tss",
                                              FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)

            '削除
            Dim oldSelIndex As Integer = ComboBoxTextList.SelectedIndex
            ' Both flags are cleared so that removing the item, which moves the selection, runs no
            ' flag-gated save or load. Load is switched back on before the new SelectedIndex is
            ' set, while Save stays off until after it.
            PbleUser_ComboBoxTextListSave = False : PbleUser_ComboBoxTextListLoad = False
            Call ComboBoxTextList.Items.RemoveAt(oldSelIndex)
            PbleUser_ComboBoxTextListLoad = True

            '前回の位置
            If (oldSelIndex) < ComboBoxTextList.Items.Count Then
                ComboBoxTextList.SelectedIndex = oldSelIndex
            Else
                ComboBoxTextList.SelectedIndex = ComboBoxTextList.Items.Count - 1
            End If
            PbleUser_ComboBoxTextListSave = True

            Call TssBar_PutMessage("検索と置換のパターンリストの " & oldSelName & " を削除しました。", Nothing)

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, strProcesName)
        Finally
            ' Runs on every exit, including the early Returns and exceptions, so both flags always
            ' end True.
            PbleUser_ComboBoxTextListSave = True : PbleUser_ComboBoxTextListLoad = True
        End Try

    End Sub

    ''' <summary>
    ''' Renames the selected list file after first saving the current edits under the old name, then
    ''' renames the combo entry in place at the same index.
    ''' </summary>
    Private Sub ButtonTextListRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonTextListRename.Click

        Dim strProcesName As String = "検索と置換のパターンリストの名前変更"
        Dim oldSelName As String = ComboBoxTextList.Text

        TssBar_PutMessageDef()

        Try
            PbleUser_ComboBoxTextListSave = True
            Dim strNewName As String = ComboBoxTextList.Text

            Call mdlFileIO.mdlFileIO_UserStringList_Save(strNewName, ListViewPattern, TextBoxTest.Text,
                                                         PstrUser_SrcFolder,
                                                         PstrUser_SubFolder,
                                                         PstrUser_TesFolder,
                                                         Me, PbleUser_BeginningOption1, PbleUser_BeginningOption2, PbleUser_BeginningOption3,
                                                         ComboBoxTestAnsCP.Tag(ComboBoxTestAnsCP.SelectedIndex))

            Dim strInputValue As String = ""
            ' Loops until a usable name is given or the input box reports an empty entry.
            Do While True
                Dim strCancel As Boolean
                ' Only a True return from the input box is acted on. Then an empty value ends the
                ' handler, and a non-blank value is applied. A False return or an entry of only
                ' spaces (Trim gives "" but the value itself is not "") shows the warning and asks
                ' again.
                strCancel = mdlFileIO.mdlFileIO_InputBox(strInputValue, "新しい名前を入力してください。", strProcesName)
                If strInputValue = "" And strCancel Then Return
                '名前を入力した場合

                If Trim(strInputValue) <> "" And strCancel Then
                    ' File.Move throws if the target name already exists or contains characters
                    ' invalid in a path. The exception goes to mdlMain_Error, leaving the file and
                    ' combo unchanged.
                    System.IO.File.Move(mdlFileIO_GetAppPath_UserList() & "\" & ComboBoxTextList.Text & ".tss",
                                        mdlFileIO_GetAppPath_UserList() & "\" & strInputValue & ".tss")
                    ' Assigning through Items(index) replaces the text at the selected position,
                    ' so list order is kept.
                    ComboBoxTextList.Items(ComboBoxTextList.SelectedIndex) = strInputValue
                    Call TssBar_PutMessage("検索と置換のパターンリストの名前を " & oldSelName & " から " & strInputValue & " に変更しました。", Nothing)
                    Exit Do
                Else
                    MsgBox("使用できない文字、または既存の名前が入力されています。もう一度入力してください。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, G_Title & strProcesName)
                End If
            Loop

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, strProcesName)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the selected list file to a new name after saving current edits, appends the new name
    ''' to the combo and selects it.
    ''' </summary>
    Private Sub ButtonTextListCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonTextListCopy.Click

        Dim strProcesName As String = "検索と置換のパターンリストの複写"
        Dim oldSelName As String = ComboBoxTextList.Text
        TssBar_PutMessageDef()

        Try
            PbleUser_ComboBoxTextListSave = True
            Dim strNewName As String = ComboBoxTextList.Text

            Call mdlFileIO.mdlFileIO_UserStringList_Save(strNewName, ListViewPattern, TextBoxTest.Text,
                                                         PstrUser_SrcFolder,
                                                         PstrUser_SubFolder,
                                                         PstrUser_TesFolder,
                                                         Me, PbleUser_BeginningOption1, PbleUser_BeginningOption2, PbleUser_BeginningOption3,
                                                         ComboBoxTestAnsCP.Tag(ComboBoxTestAnsCP.SelectedIndex))

            Dim strInputValue As String = ""
            Do While True
                Dim strCancel As Boolean
                strCancel = mdlFileIO.mdlFileIO_InputBox(strInputValue, "複写先の名前を入力してください。", strProcesName)
                If strInputValue = "" And strCancel Then Return
                '名前を入力した場合

                If Trim(strInputValue) <> "" And strCancel Then
                    ' File.Copy is called without overwrite, so an existing target name throws and
                    ' is reported by mdlMain_Error; no combo entry is added in that case.
                    System.IO.File.Copy(mdlFileIO_GetAppPath_UserList() & "\" & ComboBoxTextList.Text & ".tss",
                                        mdlFileIO_GetAppPath_UserList() & "\" & strInputValue & ".tss")

                    Call ComboBoxTextList.Items.Add(strInputValue)
                    ' Save is off while the new last entry is selected, so the selection change
                    ' runs no flag-gated save. Finally turns Save back on even after the early
                    ' Return.
                    PbleUser_ComboBoxTextListSave = False
                    ComboBoxTextList.SelectedIndex = ComboBoxTextList.Items.Count - 1
                    PbleUser_ComboBoxTextListSave = True

                    Call TssBar_PutMessage("検索と置換のパターンリストの " & oldSelName & " を " & strInputValue & " として複写しました。", Nothing)
                    Return
                Else
                    MsgBox("使用できない文字、または既存の名前が入力されています。もう一度入力してください。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, G_Title & strProcesName)
                End If
            Loop

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, strProcesName)
        Finally
            PbleUser_ComboBoxTextListSave = True
        End Try

    End Sub

    ''' <summary>
    '''  パターンリストの検索・置換文字の評価と設定
    ''' </summary>
    Public Function PatternTestAndSet(ByVal intStar As Integer, ByVal intEnd As Integer, ByVal blePutErrorMsg As Boolean, ByRef strErrorMsg As String) As Boolean

        ' Writes the list, loads rows intStar..intEnd into the engine's pattern arrays, applies
        ' the two conversion tables and verifies. Returns True on success; strErrorMsg is assigned
        ' only on failure. When blePutErrorMsg is False, nothing is shown and the caller gets only
        ' strErrorMsg.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '-------------------------------------------------------------------------
        ' パターンリストの検索と置換の設定
        Call mdlFileIO_UserStringList_Save(ComboBoxTextList.Text, ListViewPattern, TextBoxTest.Text,
                                                PstrUser_SrcFolder,
                                                PstrUser_SubFolder,
                                                PstrUser_TesFolder,
                                                Me, PbleUser_BeginningOption1, PbleUser_BeginningOption2, PbleUser_BeginningOption3,
                                                ComboBoxTestAnsCP.Tag(ComboBoxTestAnsCP.SelectedIndex))

        '初期化
        Dim strBefore() As String = New String(mdlTssEngine.TRstr_StringPatternList2_Type.Count) {}
        ' New String(n) {} sets n as the upper bound, so each array has
        ' TRstr_StringPatternList2_Type.Count + 1 slots, filled by
        ' mdlTssEngine_SetStringPatternList from the ListView rows in the given range.
        Dim strAfter() As String = New String(mdlTssEngine.TRstr_StringPatternList2_Type.Count) {}

        'パターンリスト (mdlTssEngine.TRstr_StringPatternList2)
        Call mdlTssEngine_SetStringPatternList(ListViewPattern, intStar, intEnd, strBefore, strAfter)

        '2005/01/26 検索文字置換文字の個別一括変換部分の設定処理
        Call ComboBoxBinSearch_SelectedIndexChanged(Nothing, Nothing)    '検索文字置換文字の変換表（文字列）
        ' Both conversion-table handlers are called directly with Nothing for sender and e. This
        ' applies the current combo selections to the engine exactly as a user selection would, so
        ' those handlers must not use their arguments.
        Call ComboBoxBinSubst_SelectedIndexChanged(Nothing, Nothing)    '検索文字置換文字の変換表（文字列）

        G_TssRep_SubstFlag = 1

        G_TssRep_Screen = False

        ' strMessage starts as the form's comment text. The verification call replaces it, along
        ' with objFocus and intRow, when a row fails.
        Dim strMessage As String = PfrmTssBarComment
        Dim objFocus As Object = Nothing
        Dim intRow As Integer = 0

        ' The check fills in the message, the control to focus and the 1-based row number.
        If mdlTssEngine_VerificationStringPatternList12(strMessage, objFocus, intRow, strBefore) = False Then

            ' The wait cursor is reset and pending messages are processed so the normal cursor
            ' shows before the message box opens. The success path leaves the cursor unchanged
            ' here.
            Cursor.Current = System.Windows.Forms.Cursors.Default
            My.Application.DoEvents()

            ' Row number, then the verifier's message. Example: intRow 3 with message M gives the
            ' row prefix, "3", a full-width space and M.
            strErrorMsg = "パターンリストの行：" & intRow.ToString() & "　" & strMessage

            If blePutErrorMsg Then
                ' The red status text shows the bare message. The ListView row is selected at
                ' intRow - 1 because intRow is 1-based; row 3 selects item index 2.
                TssBar_PutMessage(strMessage, Color.Red)
                'パターンリスト行
                ListViewPattern.Items(intRow - 1).Selected = True

                MsgBox(strErrorMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, G_Title & PfrmProcesName)

                ' objFocus is an Object, so Focus is called late-bound.
                If Not objFocus Is Nothing Then
                    objFocus.Focus()
                End If
            End If

            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' All four splitters route to AllSplitterResize, so dragging any of them relays out every
    ''' group box from the current splitter positions.
    ''' </summary>
    Private Sub SplitContainerRightUpDown_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainerRightUpDown.SplitterMoved
        AllSplitterResize()
    End Sub

    Private Sub SplitContainerRight_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainerRight.SplitterMoved
        AllSplitterResize()
    End Sub

    Private Sub SplitContainer1_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        AllSplitterResize()
    End Sub

    Private Sub SplitContainerMain_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainerMain.SplitterMoved
        AllSplitterResize()
    End Sub

    Public Sub AllSplitterResize()
        ' Any failing assignment is skipped and layout continues with the next line, so a bad size
        ' leaves that one control unchanged instead of raising.
        On Error Resume Next
        Dim LX As Integer = 0

        ' LX is the width of the pane holding the group boxes. Unswapped, it is the left panel
        ' width. Swapped, it is the right panel: total width - SplitterDistance - 8. Example:
        ' width 1000, distance 600 → LX = 392.
        If G_TssStr_StringSetScreenSwap = G_TssStr_False Then
            LX = SplitContainerMain.SplitterDistance
        Else
            LX = Me.SplitContainerMain.Size.Width - Me.SplitContainerMain.SplitterDistance - 8
        End If

        ' Keeps the comment box 10 pixels short of the pane's right edge.
        TextBoxComment.Width = LX - TextBoxComment.Left - 10

        With GroupBoxSearc
            ' The location is set first because the size on the next line reads .Left and .Top:
            ' width = LX - 6, height = upper splitter distance - 31 - 5.
            .Location = New Point(3, 31)
            .Size = New Point(LX - (.Left * 2), SplitContainerRightUpDown.SplitterDistance - .Top - 5)
            TextBoxSearch.Location = New Point(7, 15)
            ' The text box takes all group height left after the checked list and 22 pixels of
            ' margins; the checked list then sits 3 pixels below it.
            TextBoxSearch.Size = New Size(.Width - (.Left * 2) - 5, .Height - CheckedListBoxSearch.Height - (6 + 16))
            CheckedListBoxSearch.Location = New Point(7, TextBoxSearch.Top + TextBoxSearch.Height + 3)
            ' The buttons are chained left to right, each placed 5 pixels after the previous one's
            ' right edge, so they must be positioned in this order.
            ButtonSearchHojyo.Location = New Point(CheckedListBoxSearch.Width + 10, CheckedListBoxSearch.Top + 25)
            ButtonSearchLoad.Location = New Point(ButtonSearchHojyo.Left + ButtonSearchHojyo.Width + 5, ButtonSearchHojyo.Top)
            ButtonSearchReload.Location = New Point(ButtonSearchLoad.Left + ButtonSearchLoad.Width + 5, ButtonSearchLoad.Top)
            ButtonSearchClear.Location = New Point(ButtonSearchReload.Left + ButtonSearchReload.Width + 5, ButtonSearchReload.Top)
            ' Right-aligned 10 pixels inside the group's right edge, level with the checked list.
            LabelSearchCount.Location = New Point(.Width - LabelSearchCount.Width - 10, CheckedListBoxSearch.Top)
            ComboBoxBinSearch.Location = New Point(ButtonSearchHojyo.Left, CheckedListBoxSearch.Top)

            ' Stretches this list from its own top to the bottom of GroupBoxSearc's height.
            CheckedListBoxEnhanc.Height = GroupBoxSearc.Height - (CheckedListBoxEnhanc.Top)

            LabelEnhanc.Location = New Point(CheckedListBoxEnhanc.Left + CheckedListBoxEnhanc.Width + 10, 15)
            ComboBoxEnhanc.Location = New Point(LabelEnhanc.Left, LabelEnhanc.Top + LabelEnhanc.Height + 5)
        End With

        With GroupBoxSubst
            .Location = New Point(3, 3)
            ' Fills the lower panel: total height - splitter distance - 3 - 9.
            .Size = New Point(LX - (.Left * 2), SplitContainerRightUpDown.Height - SplitContainerRightUpDown.SplitterDistance - .Top - 9)
            TextBoxSubst.Location = New Point(7, 15)
            TextBoxSubst.Size = New Size(.Width - (.Left * 2) - 5, .Height - CheckedListBoxSubst.Height - (6 + 16))
            CheckedListBoxSubst.Location = New Point(7, TextBoxSubst.Top + TextBoxSubst.Height + 3)
            ButtonSubstHojyo.Location = New Point(CheckedListBoxSubst.Width + 10, CheckedListBoxSubst.Top + 25)
            ButtonSubstLoad.Location = New Point(ButtonSubstHojyo.Left + ButtonSubstHojyo.Width + 5, ButtonSubstHojyo.Top)
            ButtonSubstReload.Location = New Point(ButtonSubstLoad.Left + ButtonSubstLoad.Width + 5, ButtonSubstLoad.Top)
            ButtonSubstClear.Location = New Point(ButtonSubstReload.Left + ButtonSubstReload.Width + 5, ButtonSubstReload.Top)
            LabelSubstCount.Location = New Point(.Width - LabelSubstCount.Width - 10, CheckedListBoxSubst.Top)
            ComboBoxBinSubst.Location = New Point(ButtonSubstHojyo.Left, CheckedListBoxSubst.Top)

        End With

        With GroupBoxTest
            .Location = New Point(3, 3)
            ' Upper panel of SplitContainer1, sized by its SplitterDistance like the search group.
            .Size = New Point(LX - (.Left * 2), SplitContainer1.SplitterDistance - .Top - 5)
            TextBoxTest.Location = New Point(7, 15)
            ' Leaves room below the text box for the two stacked run buttons plus 24 pixels.
            TextBoxTest.Size = New Size(.Width - (.Left * 2) - 5, .Height - ButtonTestRun_EditPattern.Height - ButtonTestRun_AllPattern.Height - (3 + 21))
            ButtonTestRun_EditPattern.Location = New Point(7, TextBoxTest.Top + TextBoxTest.Height + 1)
            ButtonTestRun_AllPattern.Location = New Point(7, TextBoxTest.Top + TextBoxTest.Height + ButtonTestRun_EditPattern.Height + 1)
            ComboBoxBinCp.Location = New Point(ButtonTestRun_EditPattern.Left + ButtonTestRun_EditPattern.Width + 10, ButtonTestRun_AllPattern.Top)
            ' The test buttons reuse the Left of the substitute group's buttons so the columns
            ' line up; GroupBoxSubst must be laid out before this block.
            ButtonTestLoad.Location = New Point(ButtonSubstLoad.Left, ButtonTestRun_AllPattern.Top)
            ButtonTestReload.Location = New Point(ButtonSubstReload.Left, ButtonTestRun_AllPattern.Top)
            ButtonTestClear.Location = New Point(ButtonSubstClear.Left, ButtonTestRun_AllPattern.Top)
            LabelTestCount.Location = New Point(.Width - LabelTestCount.Width - 10, ButtonTestRun_EditPattern.Top)
        End With

        With GroupBoxTestAns
            .Location = New Point(3, 3)
            ' Lower panel of SplitContainer1: total height - splitter distance - 3 - 9.
            .Size = New Point(LX - (.Left * 2), SplitContainer1.Height - SplitContainer1.SplitterDistance - .Top - 9)
            TextBoxTestAns.Location = New Point(7, 15)
            TextBoxTestAns.Size = New Size(.Width - (.Left * 2) - 5, .Height - ComboBoxOpen.Height - (5 + 20))
            ComboBoxOpen.Location = New Point(7, TextBoxTestAns.Top + TextBoxTestAns.Height + 5)
            ButtonOpen.Location = New Point(ComboBoxOpen.Left + ComboBoxOpen.Width + 10, ComboBoxOpen.Top)
            ' Placed 10 pixels right of the open button, on the same row as ComboBoxOpen.
            ComboBoxTestAnsCP.Location = New Point(ButtonOpen.Left + ButtonOpen.Width + 10, ComboBoxOpen.Top)
            LabelTestAnsCount.Location = New Point(.Width - LabelTestAnsCount.Width - 10, ComboBoxTestAnsCP.Top)
        End With
    End Sub

    ''' <summary>
    ''' パターンリストのオプション変更
    ''' </summary>
    Private Sub CheckedListBoxPattern_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CheckedListBoxPattern.SelectedIndexChanged
        ' The flag lets code change the checks without this handler copying them. When enabled,
        ' every item is re-read on each selection change, not just the one clicked.
        If (PbleUser_CheckedListBoxPattern = False) Then Return

        Dim intNo As Integer

        PfrmProcesName = "パターンリストのオプション変更"

        Try
            ' Item positions 0 to 6 map to fixed global settings stored as the True/False setting
            ' strings; any item past index 6 matches no Case and is ignored.
            For intNo = 0 To CheckedListBoxPattern.Items.Count - 1
                Select Case intNo
                    Case 0
                        G_TssStr_PatternClipBoard_Run = IIf(CheckedListBoxPattern.GetItemChecked(intNo), G_TssStr_True, G_TssStr_False)
                    Case 1
                        G_TssStr_PatternClipBoard_Type = IIf(CheckedListBoxPattern.GetItemChecked(intNo), G_TssStr_True, G_TssStr_False)
                    Case 2 ' コメント
                        G_TssStr_PatternClipBoard_Comment = IIf(CheckedListBoxPattern.GetItemChecked(intNo), G_TssStr_True, G_TssStr_False)
                    Case 3 '検索文字
                        G_TssStr_PatternClipBoard_Search = IIf(CheckedListBoxPattern.GetItemChecked(intNo), G_TssStr_True, G_TssStr_False)
                    Case 4 '置換文字
                        G_TssStr_PatternClipBoard_Subst = IIf(CheckedListBoxPattern.GetItemChecked(intNo), G_TssStr_True, G_TssStr_False)
                    Case 5 '検索文字オプション
                        G_TssStr_PatternClipBoard_SearchOpt = IIf(CheckedListBoxPattern.GetItemChecked(intNo), G_TssStr_True, G_TssStr_False)
                    Case 6 '置換文字オプション
                        G_TssStr_PatternClipBoard_SubstOpt = IIf(CheckedListBoxPattern.GetItemChecked(intNo), G_TssStr_True, G_TssStr_False)
                End Select
            Next
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    ''' <summary>
    ''' パターンリストの右クリックメニュー：表示したキーでその項目を実行する（メニューを閉じてから）
    ''' </summary>
    Private Sub ContextMenuStripPattern_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles ContextMenuStripPattern.PreviewKeyDown
        ' Each unshifted letter triggers one menu item's Click. BeginInvoke queues the
        ' PerformClick until after the current key message is handled, so the menu can close
        ' before the action runs. Shift+letter does nothing here.
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.I Then
            BeginInvoke(New MethodInvoker(AddressOf ToolStrip_RowInsert.PerformClick))
        End If
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.F Then
            BeginInvoke(New MethodInvoker(AddressOf ToolStrip_RowCopy.PerformClick))
        End If
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.D Then
            BeginInvoke(New MethodInvoker(AddressOf ToolStrip_RowDelete.PerformClick))
        End If
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.U Then
            BeginInvoke(New MethodInvoker(AddressOf ToolStrip_UNDO.PerformClick))
        End If
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.R Then
            BeginInvoke(New MethodInvoker(AddressOf ToolStrip_REDO.PerformClick))
        End If
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.C Then
            BeginInvoke(New MethodInvoker(AddressOf ToolStrip_PatternCopyOne.PerformClick))
        End If
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.O Then
            BeginInvoke(New MethodInvoker(AddressOf ToolStrip_PatternCopy.PerformClick))
        End If
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.P Then
            BeginInvoke(New MethodInvoker(AddressOf ToolStrip_PatternInsert.PerformClick))
        End If
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.T Then
            BeginInvoke(New MethodInvoker(AddressOf ToolStrip_PatternUpdate.PerformClick))
        End If
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.E Then
            BeginInvoke(New MethodInvoker(AddressOf ToolStrip_PatternExp.PerformClick))
        End If
        If e.Shift = False And e.KeyCode = System.Windows.Forms.Keys.M Then
            BeginInvoke(New MethodInvoker(AddressOf ToolStrip_PatternImp.PerformClick))
        End If
    End Sub

    ''' <summary>
    ''' Inserts a blank row at the selected position, shared by the New button and the context menu.
    ''' The undo snapshot is taken before the change so undo returns to the pre-insert list.
    ''' </summary>
    Private Sub ToolStrip_RowInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPatternNew.Click, ToolStrip_RowInsert.Click

        Dim strProcesName As String = "検索と置換のパターンリストに行を追加"
        TssBar_PutMessageDef()

        Try
            If ListViewPattern.SelectedItems.Count = 0 Then
                MsgBox("検索と置換のパターンリストの行を選択してください。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, G_Title & strProcesName)
                Return
            End If

            ' The index is kept in PintUser_PatternSelectIndex, which the insert helper is handed
            ' and the ensure-visible call runs after.
            PintUser_PatternSelectIndex = ListViewPattern.SelectedItems(0).Index
            ListViewPattern.BeginUpdate()

            'アンドゥー用保存
            Call mdlClipBoard_PatternList_UNDO_SAVE()

            Call mdlListView_TextList_DummyLineAddIns(ListViewPattern, False, PintUser_PatternSelectIndex)
            ' Row numbers are rewritten after every structural change, since inserting shifts all
            ' later rows.
            Call Set_LineNo()

            Call mdlClipBoard_PatternEnsureVisible()

            Call TssBar_PutMessage(strProcesName & "しました。", Nothing)

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, strProcesName)
        Finally
            ' EndUpdate runs in Finally so redraw resumes even when the insert throws.
            ListViewPattern.EndUpdate()
        End Try

    End Sub


    ''' <summary>
    ''' Duplicates the first selected row next to it, with an undo snapshot first and renumbering
    ''' after.
    ''' </summary>
    Private Sub ToolStrip_RowCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStrip_RowCopy.Click

        Dim strProcesName As String = "検索と置換のパターンリストの行の複写"

        Try
            If ListViewPattern.SelectedItems.Count = 0 Then
                MsgBox("検索と置換のパターンリストの行を選択してください。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, G_Title & strProcesName)
                Return
            End If

            PintUser_PatternSelectIndex = ListViewPattern.SelectedItems(0).Index
            ListViewPattern.BeginUpdate()

            'アンドゥー用保存
            Call mdlClipBoard_PatternList_UNDO_SAVE()

            Call mdlListView_TextList_CopyLineAddIns(ListViewPattern, False, PintUser_PatternSelectIndex)

            Call Set_LineNo()

            Call mdlClipBoard_PatternEnsureVisible()

            Call TssBar_PutMessage(strProcesName & "しました。", Nothing)

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, strProcesName)
        Finally
            ListViewPattern.EndUpdate()
        End Try

    End Sub

    ''' <summary>
    ''' Removes only the first selected row, even when several are selected, and refuses to empty
    ''' the list.
    ''' </summary>
    Private Sub ToolStrip_RowDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPatternDelete.Click, ToolStrip_RowDelete.Click

        Dim strProcesName As String = "検索と置換のパターンリストの行の削除"
        TssBar_PutMessageDef()

        Try
            If ListViewPattern.SelectedItems.Count = 0 Then
                MsgBox("検索と置換のパターンリストの行を選択してください。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, G_Title & strProcesName)
                Return
            End If

            ' At least one row must remain, so a list with one row cannot lose it.
            If ListViewPattern.Items.Count <= 1 Then
                MsgBox("検索と置換のパターンリストからすべての行を削除することはできません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, G_Title & strProcesName)
                Return
            End If

            ' The Yes/No prompt appears only when the delete-confirmation setting is on; otherwise
            ' the row goes at once.
            If G_TssStr_DelCleConfirmation = G_TssStr_True Then
                If (MsgBox("選択している行を削除してよろしいですか？", MsgBoxStyle.OkOnly + MsgBoxStyle.Question + MsgBoxStyle.YesNo, G_Title & strProcesName) = MsgBoxResult.No) Then Return
            End If

            PintUser_PatternSelectIndex = ListViewPattern.SelectedItems(0).Index
            ListViewPattern.BeginUpdate()

            'アンドゥー用保存
            Call mdlClipBoard_PatternList_UNDO_SAVE()

            ListViewPattern.Items(PintUser_PatternSelectIndex).Remove()

            If PintUser_PatternSelectIndex < 0 Then PintUser_PatternSelectIndex = 0
            ' After removal, the same index now points at the next row, or past the end when the
            ' last row went. Example: 3 rows, delete index 2 → 2 rows, 2 > 1, so index 1 is
            ' selected.
            If PintUser_PatternSelectIndex > ListViewPattern.Items.Count - 1 Then PintUser_PatternSelectIndex = ListViewPattern.Items.Count - 1
            ListViewPattern.Items(PintUser_PatternSelectIndex).Selected = True

            Call Set_LineNo()

            Call mdlClipBoard_PatternEnsureVisible()

            Call TssBar_PutMessage(strProcesName & "をしました。", Nothing)

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, strProcesName)
        Finally
            ListViewPattern.EndUpdate()
        End Try

    End Sub

End Class
