' Copies the option form's controls into the shared G_Tss* setting variables when the form closes,
' then persists them through mdlFileIO_UserSetting_Save. FormClosing must run Save_AllOption first
' so the globals are current before they are written. Save_AllOption reads the checked lists and
' combo boxes through Tag arrays whose positions line up with their items. It also rebuilds the
' exclusion folder and file lists from the two list views. The two button handlers add entries to
' those list views, rejecting duplicates and overlapping folders. Option Compare Text makes the VB
' "=" comparisons below, such as the tag names, case-insensitive.
Option Compare Text
Imports System.IO

Partial Public Class frmOption
    Inherits System.Windows.Forms.Form

#Region "OK/キャンセルボタン処理"

#Region "変数の保存"

    '設定変数の保存
    Private Sub Save_AllOption()

        ' The process name is shared with the error reporter, so each handler sets it before doing
        ' anything that can throw.
        frmProcesName = "設定値の保存"
        Try
            'CheckedListOpt1のチェック状態を保存する
            With CheckedListOpt1
                ' Each item is checked against every known tag name. An item whose tag matches
                ' none is ignored, and if two items share a tag, the later one wins.
                For intSeekEvacu As Integer = 0 To .Items.Count - 1
                    ' A checked item becomes G_TssStr_True and an unchecked one G_TssStr_False.
                    ' The same pattern repeats for every flag in both lists.
                    If .Tag(intSeekEvacu) = "SaveBeginningOption" Then G_TssStr_SaveBeginningOption = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "SaveBeginningSaveOff" Then G_TssStr_SaveBeginningSaveOff = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "SubstitutionStartCheck" Then G_TssStr_SubstitutionStartCheck = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "SubstitutionDetails" Then G_TssStr_SubstitutionDetails = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "DelCleConfirmation" Then G_TssStr_DelCleConfirmation = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "BackupConfirmation" Then G_TssStr_BackupConfirmation = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "RestorationConfirmation" Then G_TssStr_RestorationConfirmation = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "EndBackupDelete" Then G_TssStr_EndBackupDelete = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "FilesOption_AddBackup" Then G_TssStr_FilesOption_AddBackup = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "ScreenSizeSave" Then G_TssStr_ScreenSizeSave = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "Highspeeddrawing" Then G_TssStr_Highspeeddrawing = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "ToolTip" Then G_TssStr_ToolTip = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "TextBoxEnterMark" Then G_TssStr_TextBoxEnterMark = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "TextTest_Scroll" Then G_TssStr_TextTest_Scroll = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "Beginning_Scroll" Then G_TssStr_Beginning_Scroll = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                Next
            End With

            'CheckedListOpt2のチェック状態を保存する
            With CheckedListOpt2

                ' Same tag-driven mapping as the first list, for the second group of flags.
                For intSeekEvacu As Integer = 0 To .Items.Count - 1
                    ' Only items actually present in the list are written, so a flag with no item
                    ' keeps its previous global value.
                    If .Tag(intSeekEvacu) = "FileCodePagePut" Then G_TssStr_FileCodePagePut = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "FileCrLfPut" Then G_TssStr_FileCrLfPut = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "Text100kSafety" Then G_TssStr_Text100kSafety = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "TextTabKeyToTabCode" Then G_TssStr_TextTabKeyToTabCode = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "ResultLog" Then G_TssStr_ResultLog = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "ConditionLog" Then G_TssStr_ConditionLog = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "ErrorLog" Then G_TssStr_ErrorLog = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "JapaneseCodePageOnly" Then G_TssStr_JapaneseCodePageOnly = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "PutProcessingTime" Then G_TssStr_PutProcessingTime = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "FileTimeStampUpdate" Then G_TssStr_FileTimeStampUpdate = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "SaveSendToRecycleBin" Then G_TssStr_SaveSendToRecycleBin = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "RegexCompiled" Then G_TssStr_RegexCompiled = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "FilesMultiThreading" Then G_TssStr_FilesMultiThreading = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)
                    If .Tag(intSeekEvacu) = "StringSetScreenSwap" Then G_TssStr_StringSetScreenSwap = IIf(.GetItemChecked(intSeekEvacu), G_TssStr_True, G_TssStr_False)

                Next
            End With

            'その他の入力項目を保存する
            G_TssStr_RclickUserApp1 = Me.TextBoxRclickUserApp1.Text
            ' Free-text entries are stored exactly as typed, with no trimming or validation.
            G_TssStr_RclickUserApp2 = Me.TextBoxRclickUserApp2.Text
            G_TssStr_FinalBGM = Me.TextBoxFinalBGM.Text
            G_TssStr_WinMerge = Me.TextBoxWinMerge.Text
            ' The combo's Tag holds code-page strings parallel to its items, parsed to an integer
            ' here. With no selection, index -1 throws, the Catch reports it, and every later
            ' assignment in this method is skipped.
            G_TssInt_CsvLogCodePage = Integer.Parse(CType(Me.ComboBoxCsvLogCodePage.Tag(Me.ComboBoxCsvLogCodePage.SelectedIndex), String))
            ' The stored value comes from the Tag entry at the selected index, not from the
            ' displayed item text.
            G_TssStr_BROWSER_EMULATION = CType(Me.ComboBoxIEver.Tag(Me.ComboBoxIEver.SelectedIndex), String)
            G_TssStr_FilesDoubleClick = CType(Me.ComboBoxFilesDblClick.Tag(Me.ComboBoxFilesDblClick.SelectedIndex), String)
            ' The decimal spinner value is converted to Int32.
            G_TssInt_PatternHistory = Convert.ToInt32(Me.NumericUpDownPatternHistory.Value)
            ' Font name and sizes are stored as the displayed item text.
            G_TssStr_BaseFont_Name = Me.ComboBoxBaseFontName.Items(Me.ComboBoxBaseFontName.SelectedIndex).ToString
            G_TssStr_TextPreviewFont_Size = Me.ComboBoxPreviewFontSize.Items(Me.ComboBoxPreviewFontSize.SelectedIndex).ToString
            G_TssStr_TextSearchFont_Size = Me.ComboBoxSearchFontSize.Items(Me.ComboBoxSearchFontSize.SelectedIndex).ToString
            G_TssStr_PatternListFont_Size = Me.ComboBoxPatternListFontSize.Items(Me.ComboBoxPatternListFontSize.SelectedIndex).ToString

            '除外フォルダ
            G_TssStr_ExclusionFolderRun.Clear()
            ' Both lists are cleared together and refilled in list-view order, so index i of the
            ' Run list and the Name list always describe the same row.
            G_TssStr_ExclusionFolderName.Clear()
            With Me.ListViewExclusionFolder
                For intSeekEvacu As Integer = 0 To .Items.Count - 1
                    ' The row's check box decides whether this exclusion is active.
                    If .Items.Item(intSeekEvacu).Checked Then
                        G_TssStr_ExclusionFolderRun.Add(G_TssStr_True)
                    Else
                        G_TssStr_ExclusionFolderRun.Add(G_TssStr_False)
                    End If
                    ' Column 1 holds the folder path, which always ends with "\" as added by
                    ' ButtonExclusionFolderIns_Click.
                    G_TssStr_ExclusionFolderName.Add(.Items.Item(intSeekEvacu).SubItems(1).Text)
                Next
            End With

            '除外ファイル
            G_TssStr_ExclusionFileRun.Clear()
            ' Same parallel Run/Name rebuild as the folders.
            G_TssStr_ExclusionFileName.Clear()
            With Me.ListViewExclusionFile
                For intSeekEvacu As Integer = 0 To .Items.Count - 1
                    ' Checked rows are recorded as active exclusions.
                    If .Items.Item(intSeekEvacu).Checked Then
                        G_TssStr_ExclusionFileRun.Add(G_TssStr_True)
                    Else
                        G_TssStr_ExclusionFileRun.Add(G_TssStr_False)
                    End If
                    ' Any CrLf is stripped and exactly one is appended, so "C:\a.txt" and
                    ' "C:\a.txt" & vbCrLf both store as "C:\a.txt" & vbCrLf. This matches the form
                    ' used when adding and searching in ButtonExclusionFileIns_Click.
                    G_TssStr_ExclusionFileName.Add(.Items.Item(intSeekEvacu).SubItems(1).Text.Replace(vbCrLf, "") & vbCrLf)
                Next
            End With

            '文字コードの判定(デフォルト)
            G_TssInt_EncodingMode = 0
            ' Both values are reset first, so when no radio button applies the mode falls back to
            ' 0.
            G_TssInt_EncodingMode3_Code = 0
            ' Only the values 0 and 2 can be set here. A later matching button overrides an
            ' earlier one.
            If Me.RadioButtonCodeJudgment1.Checked Then G_TssInt_EncodingMode = 0
            If Me.RadioButtonCodeJudgment3.Checked Then G_TssInt_EncodingMode = 2
            ' With no selection, the code is 0 rather than indexing the Tag array with -1.
            If Me.ComboBoxCodeJudgment3.SelectedIndex < 0 Then
                G_TssInt_EncodingMode3_Code = 0
            Else
                ' The Tag entry at the selected index is converted to Integer.
                G_TssInt_EncodingMode3_Code = CType(Me.ComboBoxCodeJudgment3.Tag(Me.ComboBoxCodeJudgment3.SelectedIndex), Integer)
            End If

            '文字コードの判定(メタモード)
            If Me.CheckBoxMetaMode.Checked Then
                ' The check box is stored as the integer 1 or 0 rather than as a true/false
                ' string.
                G_TssInt_EncodingMode1_MetaMode = 1
            Else
                G_TssInt_EncodingMode1_MetaMode = 0
            End If
            ' The byte count comes straight from the spinner, so its Minimum and Maximum bound the
            ' stored value.
            G_TssInt_EncodingMode1_MetaByte = Convert.ToInt32(Me.NumericUpDownMetaByte.Value)
            ' If none of these radio buttons is checked, the previous MetaOption value is kept.
            If Me.RadioButtonMetaOption0.Checked Then G_TssInt_EncodingMode1_MetaOption = 0
            If Me.RadioButtonMetaOption1.Checked Then G_TssInt_EncodingMode1_MetaOption = 1
            If Me.RadioButtonMetaOption2.Checked Then G_TssInt_EncodingMode1_MetaOption = 2
            If Me.RadioButtonMetaOption3.Checked Then G_TssInt_EncodingMode1_MetaOption = 3
            If Me.RadioButtonMetaOption4.Checked Then G_TssInt_EncodingMode1_MetaOption = 4
            ' The version is parsed from the Tag string. An empty selection throws here as it does
            ' for the code page.
            G_TssInt_EncodingMode1_Version = Integer.Parse(CType(Me.ComboBoxCodeJudgmentVer.Tag(Me.ComboBoxCodeJudgmentVer.SelectedIndex), String))

        Catch ex As Exception
            ' Errors are reported, not rethrown, so the caller goes on to save whatever was
            ' assigned before the failure.
            mdlMain_Error(Me, ex, frmProcesName)
        End Try

    End Sub

#End Region

#Region "ウィンドウクローズ"

    'フォームを閉じるときのイベント
    Private Sub frmOption_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The close is never cancelled here, so the form closes even if saving fails.
        frmProcesName = "設定値の保存"
        Try
            ' Save_AllOption handles its own exceptions, so the settings write below still runs
            ' after a partial failure.
            Save_AllOption()                                 '設定変数の保存
            ' This runs after the globals are refreshed, so the values written reflect the form's
            ' final state.
            mdlFileIO_UserSetting_Save(Me)                      'ユーザー設定値を保存

        Catch ex As Exception
            mdlMain_Error(Me, ex, frmProcesName)
        End Try

    End Sub

#End Region

#Region "フォルダの登録"

    '除外するフォルダを選択
    Private Sub ButtonExclusionFolderIns_Click(sender As Object, e As System.EventArgs) Handles ButtonExclusionFolderIns.Click

        Dim fldFolderExclu As FolderBrowserDialog                   'FolderBrowserDialog
        Dim strName As String                                       'フォルダ名、ファイル名
        Dim arrSearchPath As ArrayList                              '変換後のArrayList   
        Dim strMaintenance As String()                              '配列（メンテ対象フォルダ）
        Dim bolFolderNameCheck As Boolean                           '同じフォルダが含まれているか

        frmProcesName = "除外フォルダの登録"
        Try
            fldFolderExclu = New FolderBrowserDialog                'FolderBrowserDialogのインスタンスを作成
            strName = ""
            arrSearchPath = New ArrayList
            ' Three slots are allocated, but only index 0 (the check-box column) and index 1 (the
            ' path) are filled.
            ReDim strMaintenance(2)

            fldFolderExclu.Description = "フォルダを選択してください。"                     '説明文を設定
            fldFolderExclu.RootFolder = Environment.SpecialFolder.Desktop                   'RootFolderに基準となるフォルダを設定
            ' When no exclusion folder has been chosen yet, the dialog opens at the file-list
            ' folder position.
            If G_TssStr_FolderPosition_EluFld = "" Then G_TssStr_FolderPosition_EluFld = G_TssStr_FolderPosition_FlsFolder
            fldFolderExclu.SelectedPath = G_TssStr_FolderPosition_EluFld                    'FolderSelectedPathプロパティに初期表示するフォルダを設定
            ' Only existing folders can be picked.
            fldFolderExclu.ShowNewFolderButton = False

            ' A cancelled dialog leaves the list and the remembered position unchanged.
            If fldFolderExclu.ShowDialog() = System.Windows.Forms.DialogResult.OK Then      'ダイアログを表示する
                bolFolderNameCheck = False

                'リスト内のフォルダ名と重複していないか
                If Me.ListViewExclusionFolder.FindItemWithText(fldFolderExclu.SelectedPath & "\") Is Nothing Then
                    'リスト内上位フォルダのチェック
                    For lngNum As Integer = 0 To Me.ListViewExclusionFolder.Items.Count - 1
                        ' Blocks the new folder when an existing entry occurs inside its path. For
                        ' example, with "C:\data\" listed, choosing "C:\data\sub" gives
                        ' "C:\data\sub\", which contains it, so the folder is rejected as already
                        ' covered.
                        If (fldFolderExclu.SelectedPath & "\").IndexOf(Me.ListViewExclusionFolder.Items(lngNum).SubItems(1).Text) <> -1 Then
                            ' One matching entry is enough to reject the folder, so the search
                            ' stops here.
                            bolFolderNameCheck = True
                            Exit For
                        End If
                    Next

                    '上位フォルダの重複が見つからない場合
                    If bolFolderNameCheck = False Then
                        ' The new row shows an empty first column, and its path always carries a
                        ' trailing "\".
                        strMaintenance(0) = ""
                        ' The trailing "\" keeps "C:\data" from matching "C:\database\" in the
                        ' checks above.
                        strMaintenance(1) = fldFolderExclu.SelectedPath & "\"
                        Me.ListViewExclusionFolder.Items.Add(New ListViewItem(strMaintenance))
                        ' New rows start active and selected.
                        Me.ListViewExclusionFolder.Items(Me.ListViewExclusionFolder.Items.Count - 1).Checked = True
                        Me.ListViewExclusionFolder.Items(Me.ListViewExclusionFolder.Items.Count - 1).Selected = True
                        ' The dialog's start folder is updated only when an entry was actually
                        ' added.
                        G_TssStr_FolderPosition_EluFld = fldFolderExclu.SelectedPath
                    Else
                        MsgBox("選択したフォルダまたは上位フォルダが既に登録されています。", MsgBoxStyle.Exclamation, G_Title & frmProcesName)
                    End If

                Else
                    ' FindItemWithText does a prefix search, so an existing "C:\data\sub\" is
                    ' found when "C:\data" is chosen. That is why this message names lower-level
                    ' folders.
                    MsgBox("選択したフォルダまたは下位フォルダが既に登録されています。", MsgBoxStyle.Exclamation, G_Title & frmProcesName)
                End If

            End If

        Catch ex As Exception
            mdlMain_Error(Me, ex, frmProcesName)
            Return
        End Try

    End Sub

#End Region

#Region "ファイルの登録"
    '除外するファイルを選択
    Private Sub ButtonExclusionFileIns_Click(sender As Object, e As System.EventArgs) Handles ButtonExclusionFileIns.Click

        Dim fdlOpen As OpenFileDialog
        Dim strName As String
        Dim arrSearchPath As ArrayList
        Dim strMaintenance As String()
        Dim strFilter As String
        Dim bolFileNameCheck As Boolean

        frmProcesName = "除外ファイルの登録"
        Try
            fdlOpen = New OpenFileDialog
            strName = ""
            arrSearchPath = New ArrayList
            ' Two slots hold the empty check-box column and the file path.
            ReDim strMaintenance(1)

            'パターン選択チェック
            If mdlMain_ExtensionCheck(frm1Files.ComboBoxExtension, frm1Files.ComboBoxExtension.Text, True, arrSearchPath) = False Then
                Exit Sub
            End If

            fdlOpen.FileName = ""
            ' Without a remembered exclusion-file folder, the dialog starts at the file-list
            ' position.
            If G_TssStr_FolderPosition_EluFil = "" Then G_TssStr_FolderPosition_EluFil = G_TssStr_FolderPosition_FlsFile
            fdlOpen.InitialDirectory = G_TssStr_FolderPosition_EluFil

            strFilter = ""                                                  'フィルタ
            ' Each extension pattern serves as both label and filter. Items "*.txt" and "*.csv"
            ' give "*.txt|*.txt|*.csv|*.csv".
            For lngNum As Integer = 0 To frm1Files.ComboBoxExtension.Items.Count - 1
                If strFilter <> "" Then strFilter = strFilter & "|"
                strFilter = strFilter & frm1Files.ComboBoxExtension.Items.Item(lngNum).ToString & "|" & frm1Files.ComboBoxExtension.Items.Item(lngNum).ToString
            Next
            fdlOpen.Filter = strFilter                                      '[ファイルの種類]に表示するフィルタ
            ' FilterIndex is 1-based, so the combo's 0-based index is shifted. With no selection,
            ' the result is 0.
            fdlOpen.FilterIndex = frm1Files.ComboBoxExtension.SelectedIndex + 1 '初期表示する[ファイルの種類]を指定
            fdlOpen.Title = "ファイルを選択してください"                          'タイトルを設定
            fdlOpen.RestoreDirectory = True                                 '前回のフォルダを復元する

            fdlOpen.Multiselect = True                                      '複数ファイル選択の設定
            ' The flag stays True only if every chosen file is already listed, and any new
            ' addition clears it.
            bolFileNameCheck = True

            If fdlOpen.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                For Each strName In fdlOpen.FileNames
                    'リスト内のファイル名と重複していないか
                    If Me.ListViewExclusionFile.FindItemWithText(strName & vbCrLf) Is Nothing Then
                        strMaintenance(0) = ""
                        strMaintenance(1) = strName & vbCrLf
                        Me.ListViewExclusionFile.Items.Add(New ListViewItem(strMaintenance))
                        Me.ListViewExclusionFile.Items(Me.ListViewExclusionFile.Items.Count - 1).Checked = True
                        Me.ListViewExclusionFile.Items(Me.ListViewExclusionFile.Items.Count - 1).Selected = True
                        bolFileNameCheck = False
                        ' FileName is the first selected file. Its folder becomes the next
                        ' starting directory whenever at least one file is added.
                        G_TssStr_FolderPosition_EluFil = Path.GetDirectoryName(fdlOpen.FileName)
                    End If
                Next
                ' The warning appears only when nothing was added. A mix of new and duplicate
                ' files adds the new ones silently.
                If bolFileNameCheck = True Then
                    MsgBox("選択したファイルは既に登録されています。", MsgBoxStyle.Exclamation, G_Title & frmProcesName)
                End If
            End If

        Catch ex As Exception
            mdlMain_Error(Me, ex, frmProcesName)
            Return
        End Try

    End Sub
#End Region

#End Region

End Class
