' Loads the option form's controls from global setting values. CheckedListOption_Initialize
' rebuilds two checked lists and stores each list's setting keys in its Tag, so that item i in a
' list and array element i name the same setting. It also copies the user application paths and
' the history count. Option_LoadtoScreen fills the two exclusion list views from parallel global
' name and run-flag collections, normalizes the encoding mode, and selects the matching radio
' buttons and combo entry. Because Option Compare Text is set, every string comparison with =
' here, including the checks against G_TssStr_True, ignores case.
Option Compare Text
Option Explicit On

Partial Public Class frmOption
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' チェックリストボックスの設定値をロード
    ''' </summary>
    Public Sub CheckedListOption_Initialize()
        'チェックの初期化
        Dim intNo1 As Integer
        ' Each counter holds the index of the item just added, since SetItemChecked addresses
        ' items by index.
        Dim intNo2 As Integer
        ' VB bounds are upper bounds, so each array has 31 slots (0 to 30). List 1 fills 15 of
        ' them and list 2 fills 14, and the unused slots stay Nothing.
        Dim strTagName1(30) As String
        Dim strTagName2(30) As String
        Dim strTagName3(30) As String

        'チェックリスト1
        CheckedListOpt1.Items.Clear()
        intNo1 = 0
        Call CheckedListOpt1.Items.Add("置換の開始画面の設定内容を保存する")
        ' A setting is checked only when its string equals G_TssStr_True, ignoring case. Any other
        ' value, such as an empty or unknown string, leaves the item unchecked.
        Call CheckedListOpt1.SetItemChecked(intNo1, IIf(G_TssStr_SaveBeginningOption = G_TssStr_True, True, False))
        ' The key is written at the same index as the item. A new option needs Add,
        ' SetItemChecked, the key assignment and the increment together in this order, or later
        ' items will be paired with the wrong key.
        strTagName1(intNo1) = "SaveBeginningOption"
        intNo1 = intNo1 + 1
        Call CheckedListOpt1.Items.Add("「置換結果の保存」の初期値を「保存しない」にする")
        Call CheckedListOpt1.SetItemChecked(intNo1, IIf(G_TssStr_SaveBeginningSaveOff = G_TssStr_True, True, False))
        strTagName1(intNo1) = "SaveBeginningSaveOff"
        intNo1 = intNo1 + 1
        Call CheckedListOpt1.Items.Add("置換の開始前に確認メッセージを表示する")
        Call CheckedListOpt1.SetItemChecked(intNo1, IIf(G_TssStr_SubstitutionStartCheck = G_TssStr_True, True, False))
        strTagName1(intNo1) = "SubstitutionStartCheck"
        intNo1 = intNo1 + 1
        Call CheckedListOpt1.Items.Add("ファイルリストの右側に置換詳細結果を表示する")
        Call CheckedListOpt1.SetItemChecked(intNo1, IIf(G_TssStr_SubstitutionDetails = G_TssStr_True, True, False))
        strTagName1(intNo1) = "SubstitutionDetails"
        intNo1 = intNo1 + 1
        Call CheckedListOpt1.Items.Add("削除やクリア処理は確認メッセージを表示する")
        Call CheckedListOpt1.SetItemChecked(intNo1, IIf(G_TssStr_DelCleConfirmation = G_TssStr_True, True, False))
        strTagName1(intNo1) = "DelCleConfirmation"
        intNo1 = intNo1 + 1
        Call CheckedListOpt1.Items.Add("バックアップ処理は確認メッセージを表示する")
        Call CheckedListOpt1.SetItemChecked(intNo1, IIf(G_TssStr_BackupConfirmation = G_TssStr_True, True, False))
        strTagName1(intNo1) = "BackupConfirmation"
        intNo1 = intNo1 + 1
        Call CheckedListOpt1.Items.Add("ファイルの復元処理は確認メッセージを表示する")
        Call CheckedListOpt1.SetItemChecked(intNo1, IIf(G_TssStr_RestorationConfirmation = G_TssStr_True, True, False))
        strTagName1(intNo1) = "RestorationConfirmation"
        intNo1 = intNo1 + 1
        Call CheckedListOpt1.Items.Add("クリアや終了時にバックアップファイルを削除する")
        Call CheckedListOpt1.SetItemChecked(intNo1, IIf(G_TssStr_EndBackupDelete = G_TssStr_True, True, False))
        strTagName1(intNo1) = "EndBackupDelete"
        intNo1 = intNo1 + 1
        Call CheckedListOpt1.Items.Add("ファイルリストにファイル登録時にバックアップする")
        Call CheckedListOpt1.SetItemChecked(intNo1, IIf(G_TssStr_FilesOption_AddBackup = G_TssStr_True, True, False))
        strTagName1(intNo1) = "FilesOption_AddBackup"
        intNo1 = intNo1 + 1
        Call CheckedListOpt1.Items.Add("画面のサイズや位置を記憶する")
        Call CheckedListOpt1.SetItemChecked(intNo1, IIf(G_TssStr_ScreenSizeSave = G_TssStr_True, True, False))
        strTagName1(intNo1) = "ScreenSizeSave"
        intNo1 = intNo1 + 1
        Call CheckedListOpt1.Items.Add("描画速度を高速化する")
        Call CheckedListOpt1.SetItemChecked(intNo1, IIf(G_TssStr_Highspeeddrawing = G_TssStr_True, True, False))
        strTagName1(intNo1) = "Highspeeddrawing"
        intNo1 = intNo1 + 1
        Call CheckedListOpt1.Items.Add("ツールチップを表示する(*要再起動)")
        Call CheckedListOpt1.SetItemChecked(intNo1, IIf(G_TssStr_ToolTip = G_TssStr_True, True, False))
        strTagName1(intNo1) = "ToolTip"
        intNo1 = intNo1 + 1
        Call CheckedListOpt1.Items.Add("改行を記号表示する(多少チラつきます)")
        Call CheckedListOpt1.SetItemChecked(intNo1, IIf(G_TssStr_TextBoxEnterMark = G_TssStr_True, True, False))
        strTagName1(intNo1) = "TextBoxEnterMark"
        intNo1 = intNo1 + 1
        Call CheckedListOpt1.Items.Add("テストする文字列とテスト結果で横スクロールする")
        Call CheckedListOpt1.SetItemChecked(intNo1, IIf(G_TssStr_TextTest_Scroll = G_TssStr_True, True, False))
        strTagName1(intNo1) = "TextTest_Scroll"
        intNo1 = intNo1 + 1
        Call CheckedListOpt1.Items.Add("置換候補確認画面で横スクロールする")
        Call CheckedListOpt1.SetItemChecked(intNo1, IIf(G_TssStr_Beginning_Scroll = G_TssStr_True, True, False))
        strTagName1(intNo1) = "Beginning_Scroll"
        intNo1 = intNo1 + 1
        ' The whole 31-slot array is stored, trailing Nothing slots included. Adding more than 31
        ' options would throw IndexOutOfRangeException on the key assignment.
        CheckedListOpt1.Tag = strTagName1

        'チェックリスト2
        CheckedListOpt2.Items.Clear()
        ' This list restarts at index 0 and keeps its own key array, so its indexes are
        ' independent of list 1.
        intNo2 = 0
        Call CheckedListOpt2.Items.Add("ファイルリストの登録時にコードページも表示する")
        Call CheckedListOpt2.SetItemChecked(intNo2, IIf(G_TssStr_FileCodePagePut = G_TssStr_True, True, False))
        strTagName2(intNo2) = "FileCodePagePut"
        intNo2 = intNo2 + 1
        Call CheckedListOpt2.Items.Add("ファイルリストにコードページを表示したとき、改行コードも表示する")
        Call CheckedListOpt2.SetItemChecked(intNo2, IIf(G_TssStr_FileCrLfPut = G_TssStr_True, True, False))
        strTagName2(intNo2) = "FileCrLfPut"
        intNo2 = intNo2 + 1
        Call CheckedListOpt2.Items.Add("検索及び置換する文字列の入力を約10万文字に制限する")
        Call CheckedListOpt2.SetItemChecked(intNo2, IIf(G_TssStr_Text100kSafety = G_TssStr_True, True, False))
        strTagName2(intNo2) = "Text100kSafety"
        intNo2 = intNo2 + 1
        Call CheckedListOpt2.Items.Add("検索及び置換する文字列の TAB キーは TAB コードの入力とする")
        Call CheckedListOpt2.SetItemChecked(intNo2, IIf(G_TssStr_TextTabKeyToTabCode = G_TssStr_True, True, False))
        strTagName2(intNo2) = "TextTabKeyToTabCode"
        intNo2 = intNo2 + 1
        Call CheckedListOpt2.Items.Add("置換後、結果をログファイルに出力する")
        Call CheckedListOpt2.SetItemChecked(intNo2, IIf(G_TssStr_ResultLog = G_TssStr_True, True, False))
        strTagName2(intNo2) = "ResultLog"
        intNo2 = intNo2 + 1
        Call CheckedListOpt2.Items.Add("置換後、検索と置換の条件をログファイルに出力する")
        Call CheckedListOpt2.SetItemChecked(intNo2, IIf(G_TssStr_ConditionLog = G_TssStr_True, True, False))
        strTagName2(intNo2) = "ConditionLog"
        intNo2 = intNo2 + 1
        Call CheckedListOpt2.Items.Add("エラー発生時にログファイルに出力する")
        Call CheckedListOpt2.SetItemChecked(intNo2, IIf(G_TssStr_ErrorLog = G_TssStr_True, True, False))
        strTagName2(intNo2) = "ErrorLog"
        intNo2 = intNo2 + 1
        Call CheckedListOpt2.Items.Add("日本で使われるコードページのみ使用する(*要再起動)")
        Call CheckedListOpt2.SetItemChecked(intNo2, IIf(G_TssStr_JapaneseCodePageOnly = G_TssStr_True, True, False))
        strTagName2(intNo2) = "JapaneseCodePageOnly"
        intNo2 = intNo2 + 1
        Call CheckedListOpt2.Items.Add("ウェイトバーを閉じるときに処理の詳細時間を表示する")
        Call CheckedListOpt2.SetItemChecked(intNo2, IIf(G_TssStr_PutProcessingTime = G_TssStr_True, True, False))
        strTagName2(intNo2) = "PutProcessingTime"
        intNo2 = intNo2 + 1
        Call CheckedListOpt2.Items.Add("置換結果の保存時にファイルのタイムスタンプを更新する")
        Call CheckedListOpt2.SetItemChecked(intNo2, IIf(G_TssStr_FileTimeStampUpdate = G_TssStr_True, True, False))
        strTagName2(intNo2) = "FileTimeStampUpdate"
        intNo2 = intNo2 + 1
        Call CheckedListOpt2.Items.Add("置換結果を保存する前に元ファイルをゴミ箱に移動する")
        Call CheckedListOpt2.SetItemChecked(intNo2, IIf(G_TssStr_SaveSendToRecycleBin = G_TssStr_True, True, False))
        strTagName2(intNo2) = "SaveSendToRecycleBin"
        intNo2 = intNo2 + 1
        Call CheckedListOpt2.Items.Add("ワイルドカードと正規表現をコンパイルしてから実行する")
        Call CheckedListOpt2.SetItemChecked(intNo2, IIf(G_TssStr_RegexCompiled = G_TssStr_True, True, False))
        strTagName2(intNo2) = "RegexCompiled"
        intNo2 = intNo2 + 1
        Call CheckedListOpt2.Items.Add("ファイルリストの操作をマルチスレッドにする(*要再起動)")
        Call CheckedListOpt2.SetItemChecked(intNo2, IIf(G_TssStr_FilesMultiThreading = G_TssStr_True, True, False))
        strTagName2(intNo2) = "FilesMultiThreading"
        intNo2 = intNo2 + 1
        Call CheckedListOpt2.Items.Add("検索と置換の文字列設定画面の左右を入れ替える")
        Call CheckedListOpt2.SetItemChecked(intNo2, IIf(G_TssStr_StringSetScreenSwap = G_TssStr_True, True, False))
        strTagName2(intNo2) = "StringSetScreenSwap"
        intNo2 = intNo2 + 1
        ' Code that reads list 2 back must use this array, not list 1's, because the same index
        ' names different settings in each list.
        CheckedListOpt2.Tag = strTagName2

        'ユーザーアプリケーションの登録
        TextBoxRclickUserApp1.Text = G_TssStr_RclickUserApp1
        TextBoxRclickUserApp2.Text = G_TssStr_RclickUserApp2
        TextBoxFinalBGM.Text = G_TssStr_FinalBGM
        TextBoxWinMerge.Text = G_TssStr_WinMerge

        '正規表現パターンのヒストリ数
        NumericUpDownPatternHistory.Value = G_TssInt_PatternHistory
    End Sub

    ''' <summary>
    ''' コントロールに設定値をロード
    ''' </summary>
    Private Sub Option_LoadtoScreen()

        ' The process name is set before the Try so the error handler can report which step
        ' failed.
        frmProcesName = "設定値の表示"
        Try
            ' Each list view row has two columns: an empty first column and the name in the second
            ' column.
            Dim saText(1) As String

            '除外するフォルダの画面表示
            ListViewExclusionFolder.Items.Clear()
            ' The run-flag collection is read at the same index i, so it must have at least as
            ' many entries as the name collection. Because the list was just cleared, Items(i) is
            ' the row added in this pass.
            For i = 0 To G_TssStr_ExclusionFolderName.Count - 1
                saText(0) = ""
                saText(1) = G_TssStr_ExclusionFolderName(i).ToString
                ListViewExclusionFolder.Items.Add(New ListViewItem(saText))
                If G_TssStr_ExclusionFolderRun(i) = G_TssStr_True Then
                    ListViewExclusionFolder.Items(i).Checked = True
                Else
                    ListViewExclusionFolder.Items(i).Checked = False
                End If
            Next

            '除外するファイルの画面表示
            ListViewExclusionFile.Items.Clear()
            For i = 0 To G_TssStr_ExclusionFileName.Count - 1
                saText(0) = ""
                ' Line breaks inside a file name are removed and exactly one CRLF is appended. For
                ' example, "a" & vbCrLf & "b" becomes "ab" & vbCrLf. Folder names are not changed
                ' this way.
                saText(1) = G_TssStr_ExclusionFileName(i).ToString.Replace(vbCrLf, "") & vbCrLf
                ListViewExclusionFile.Items.Add(New ListViewItem(saText))
                If G_TssStr_ExclusionFileRun(i) = G_TssStr_True Then
                    ListViewExclusionFile.Items(i).Checked = True
                Else
                    ListViewExclusionFile.Items(i).Checked = False
                End If
            Next

            '文字コードのラジオボックス表示
            If G_TssInt_EncodingMode < 0 Or G_TssInt_EncodingMode > 2 Then
                G_TssInt_EncodingMode = 0
            End If
            ' Mode 1 is also mapped to 0, so only 0 or 2 remain. For example, 1 becomes 0, and
            ' then RadioButtonCodeJudgment1 is the one checked.
            If G_TssInt_EncodingMode = 1 Then
                G_TssInt_EncodingMode = 0
            End If
            ' Both buttons are cleared before one is set, so after the normalization above exactly
            ' one ends up checked.
            RadioButtonCodeJudgment1.Checked = False
            If G_TssInt_EncodingMode = 0 Then
                RadioButtonCodeJudgment1.Checked = True
            End If
            RadioButtonCodeJudgment3.Checked = False
            If G_TssInt_EncodingMode = 2 Then
                RadioButtonCodeJudgment3.Checked = True
            End If

            'メタデータの調査結果なし(バイト数超え)
            ComboBoxCodeJudgment3.SelectedIndex = ComboBoxCodeJudgment3.Tag.IndexOf(G_TssInt_EncodingMode3_Code.ToString)
            ' IndexOf gives -1 when the code is not in Tag, and the first entry is used instead.
            If ComboBoxCodeJudgment3.SelectedIndex < 0 Then
                ComboBoxCodeJudgment3.SelectedIndex = 0
            End If
            ' Only the value 1 checks the box. Every other number leaves it unchecked.
            CheckBoxMetaMode.Checked = IIf(G_TssInt_EncodingMode1_MetaMode = 1, True, False)
            ' NumericUpDown throws ArgumentOutOfRangeException when the value is outside its
            ' Minimum and Maximum. That exception goes to the Catch below, and the meta option
            ' buttons are then left unset.
            NumericUpDownMetaByte.Value = G_TssInt_EncodingMode1_MetaByte
            Select Case G_TssInt_EncodingMode1_MetaOption
                Case 0
                    RadioButtonMetaOption0.Checked = True
                Case 1
                    RadioButtonMetaOption1.Checked = True
                Case 2
                    RadioButtonMetaOption2.Checked = True
                Case 3
                    RadioButtonMetaOption3.Checked = True
                Case 4
                    RadioButtonMetaOption4.Checked = True
                ' Values outside 0 to 4 select the same button as 4.
                Case Else
                    RadioButtonMetaOption4.Checked = True
            End Select

        Catch ex As Exception
            ' Any exception ends loading at that step, so the controls filled before it keep their
            ' new values and the rest keep their old ones.
            Call mdlMain_Error(Me, ex, frmProcesName)
        End Try

    End Sub

End Class
