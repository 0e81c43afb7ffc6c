' Two selection handlers keep the form's pattern editing in step with its combo boxes. Changing
' the text list first saves the previously current list if the save flag is set, then loads the
' newly chosen one if the load flag is set. After loading, it matches the answer code page against
' ComboBoxTestAnsCP's Tag entries and selects the first pattern row. Changing the type asks for
' confirmation when existing strings may be lost, then writes the new type's tag into the selected
' pattern row. Option Compare Text makes the string comparisons here ignore case.
Option Compare Text

Imports TextSS.net.mdlConst

Partial Public Class frm2StringSet
    Inherits System.Windows.Forms.Form

#Region "フォームスコープ変数宣言"

    'ユーザー操作/プログラム操作判定

    'ファイル関連

    'PlistキーUP/DOWN関連

    'PListの編集可否関連

#End Region

    Private Sub ComboBoxTextList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxTextList.SelectedIndexChanged
        Dim strFileName As String 'ファイル名
        Dim strMsg As String

        ' Set before any work so that mdlMain_Error reports failures under this process name.
        PfrmProcesName = "置換方法変更時の保存処理"
        TssBar_PutMessageDef()

        Try
            mdlClipBoard_PatternLIst_UNDO_CLEAR()

            If PbleUser_ComboBoxTextListSave = True Then
                'PListセーブ
                strFileName = ComboBoxTextList.Items(PintUser_ComboBoxTextListIndex)
                ' The save uses PintUser_ComboBoxTextListIndex, the index remembered from the
                ' previous change, because SelectedIndex already points at the new entry; this way
                ' the edits are stored under the old list's name.
                mdlFileIO_UserStringList_Save(strFileName, ListViewPattern, TextBoxTest.Text, _
                                              PstrUser_SrcFolder, PstrUser_SubFolder, PstrUser_TesFolder, Me, _
                                              PbleUser_BeginningOption1, PbleUser_BeginningOption2, PbleUser_BeginningOption3, ComboBoxTestAnsCP.Tag(ComboBoxTestAnsCP.SelectedIndex))
            End If
            If PbleUser_ComboBoxTextListLoad = True Then
                'PListロード
                Dim strAnsCP As String
                strAnsCP = "" 'mdlFileIO_UserStringList_Loadに関数渡しのため
                mdlFileIO_UserStringList_Load(ComboBoxTextList.Items(ComboBoxTextList.SelectedIndex), ListViewPattern, TextBoxTest.Text,
                                              PstrUser_SrcFolder, PstrUser_SubFolder, PstrUser_TesFolder, Me, _
                                              PbleUser_BeginningOption1, PbleUser_BeginningOption2, PbleUser_BeginningOption3, _
                                              strAnsCP)
                '置換対象回答CP更新
                ComboBoxTestAnsCP.SelectedIndex = 0
                ' Index 0 is selected first, so it stays selected when no Tag entry matches the
                ' loaded value (for example, when it is still ""). ComboBoxTestAnsCP.Tag is
                ' indexed in step with Items.
                For i As Integer = 0 To ComboBoxTestAnsCP.Items.Count - 1
                    If ComboBoxTestAnsCP.Tag(i) = strAnsCP Then
                        ComboBoxTestAnsCP.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If
            'PListカレントインデックス更新
            PintUser_ComboBoxTextListIndex = ComboBoxTextList.SelectedIndex
            'カレントの検索と置換のパターンリストビュー1行目選択
            ListViewPattern.Items(0).Selected = True
            '検索と置換のパターンリストビュー再表示
            mdlClipBoard_PatternEnsureVisible()
            strMsg = "編集している検索と置換のパターンリストを切り替えました。"
            TssBar_PutMessage(strMsg, Nothing)
        Catch ex As Exception
            ' The Catch also covers a list with no rows, since selecting Items(0) then fails.
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    Private Sub ComboBoxType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxType.SelectedIndexChanged
        Dim bleSync As Boolean = False
        Dim strText As String

        PfrmProcesName = "置換方法変更時の文字列互換性チェック"
        TssBar_PutMessageDef()

        Try
            'コンボボックス：タイプ選択変更時（不定期）
            If PbleUser_CanselPListChanged = True Then Exit Sub
            'ユーザー操作の場合
            If PbleUser_ComboBoxType = False Then
                ' PintUser_ComboBoxType still holds the previous type. Moving from types 0 to 2
                ' into 3 or 4 needs confirmation only if the search or replace text is non-empty.
                ' Leaving 3 or 4 always needs it; for example, previous 3 and new 1 sets bleSync.
                Select Case PintUser_ComboBoxType
                    Case 0, 1, 2
                        If TextBoxSearch.Text <> "" Or TextBoxSubst.Text <> "" Then
                            If Me.ComboBoxType.SelectedIndex = 4 Then bleSync = True
                            If Me.ComboBoxType.SelectedIndex = 3 Then bleSync = True
                        End If
                    Case 3
                        If Me.ComboBoxType.SelectedIndex <> 3 Then bleSync = True
                    Case 4
                        If Me.ComboBoxType.SelectedIndex <> 4 Then bleSync = True
                End Select
            End If
            ' On Yes, the left side is cleared and the code falls through to update the selected
            ' row (one must be selected), the stored type and Make_ComboBoxType. On No, none of
            ' that runs.
            If bleSync = True Then
                Select Case (MsgBox("置換方法を変更すると検索と置換する文字列が破棄される場合がありますがよろしいですか？", vbYesNo + vbQuestion, G_Title & PfrmProcesName & ""))
                    Case vbYes
                        '左部分クリア
                        LeftScreenClear(False)
                    Case vbNo
                        '変更完了前の状態に戻す
                        PbleUser_CanselPListChanged = True
                        ' This assignment raises SelectedIndexChanged again. The cancel flag set
                        ' just before makes that nested call exit at once, so the old index is
                        ' restored without another prompt.
                        Me.ComboBoxType.SelectedIndex = PintUser_ComboBoxType
                        PbleUser_CanselPListChanged = False
                        Exit Sub
                End Select
            End If

            '検索と置換のパターンリストビュー再編集
            Me.ListViewPattern.SelectedItems(0).SubItems(2).Text = Me.ComboBoxType.Tag(Me.ComboBoxType.SelectedIndex).ToString
            'カレントタイプ更新
            PintUser_ComboBoxType = Me.ComboBoxType.SelectedIndex
            'この処理は最優先 Jobコンボボックスタイプの変更
            Make_ComboBoxType()
            '最終処理 ステータスメッセージ出力
            strText = "置換方法を " & Me.ComboBoxType.Text & " に変更しました。"
            TssBar_PutMessage(strText, Nothing)
        Catch ex As Exception
            ' Errors are reported with this handler's process name, and no success message is
            ' shown.
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub
End Class
