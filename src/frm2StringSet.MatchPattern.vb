' Handles the pattern-editing controls of the form: the search, substitution and test text boxes,
' the selectors that write into the selected ListViewPattern row, and loading files into the text
' boxes. Loading by dialog, by drag and drop, or by reload always ends in ButtonLoadFile, which
' detects the code page, reads the file and may truncate it. The dialog and drop paths store the
' file path in PstrUser_SrcFolder, PstrUser_SubFolder or PstrUser_TesFolder, and reload and the
' dialog's start folder reuse that path later. The four selector handlers share the
' PbleUser_CheckedListBox flag as a guard against re-entry. Most handlers set PfrmProcesName
' first, so mdlMain_Error and status messages carry their title. Option Compare Text makes every =
' and <> string comparison here case-insensitive, including the type-name checks, the Tag matches
' and the extension filter.
Option Compare Text

Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms

Partial Public Class frm2StringSet
    Inherits System.Windows.Forms.Form

    '宣言

    ''' <summary>
    ''' テキストボックスのKeyDown
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxSubst_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxSubst.KeyDown
        ' Put_3EnterMark runs on every key press, before any shortcut check, and receives 2 for
        ' this box. Any exception in this handler is discarded without a message.
        Try
            Call Put_3EnterMark(2)
            'Ctrl+Aで全選択
            If e.KeyCode = Keys.A AndAlso e.Control Then
                CType(sender, TextBox).SelectAll()
            End If
            'Ctrl+R、Ctrl+Nで改行文字を挿入
            If (e.KeyCode = Keys.R Or e.KeyCode = Keys.N) AndAlso e.Control Then
                With CType(sender, TextBox)
                    ' Inserts at the caret without removing any selection. With "abc" and the
                    ' caret at 1, Ctrl+R gives "a" & vbCr & "bc". Assigning Text resets the caret,
                    ' so the saved position is restored one past the new character.
                    Dim intPos As Integer = .SelectionStart
                    .Text = .Text.Insert(.SelectionStart, CStr(IIf(e.KeyCode = Keys.R, vbCr, vbLf)))
                    .SelectionStart = intPos + 1
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub TextBoxTest_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxTest.KeyDown
        Try
            ' Same shortcuts and silent catch as TextBoxSubst_KeyDown, except that Put_3EnterMark
            ' receives 3.
            Call Put_3EnterMark(3)
            'Ctrl+Aで全選択
            If e.KeyCode = Keys.A AndAlso e.Control Then
                CType(sender, TextBox).SelectAll()
            End If
            'Ctrl+R、Ctrl+Nで改行文字を挿入
            If (e.KeyCode = Keys.R Or e.KeyCode = Keys.N) AndAlso e.Control Then
                With CType(sender, TextBox)
                    Dim intPos As Integer = .SelectionStart
                    .Text = .Text.Insert(.SelectionStart, CStr(IIf(e.KeyCode = Keys.R, vbCr, vbLf)))
                    .SelectionStart = intPos + 1
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub TextBoxTestAns_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxTestAns.KeyDown
        Try
            ' Same shortcuts and silent catch as TextBoxSubst_KeyDown, except that Put_3EnterMark
            ' receives 4.
            Call Put_3EnterMark(4)
            'Ctrl+Aで全選択
            If e.KeyCode = Keys.A AndAlso e.Control Then
                CType(sender, TextBox).SelectAll()
            End If
            'Ctrl+R、Ctrl+Nで改行文字を挿入
            If (e.KeyCode = Keys.R Or e.KeyCode = Keys.N) AndAlso e.Control Then
                With CType(sender, TextBox)
                    Dim intPos As Integer = .SelectionStart
                    .Text = .Text.Insert(.SelectionStart, CStr(IIf(e.KeyCode = Keys.R, vbCr, vbLf)))
                    .SelectionStart = intPos + 1
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 特殊変換のチェックリストボックスSelectedIndexChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub CheckedListBoxEnhanc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CheckedListBoxEnhanc.SelectedIndexChanged
        'ファイル名の設定
        PfrmProcesName = "特殊変換のチェックボックスの保存"

        ' The flag is shared by the four selector handlers, so while one of them runs, any of them
        ' entered again exits at once. An Exit Sub inside Try still runs Finally, so the flag is
        ' reset to False on that path as well.
        Try
            'チェックボックスの状態を保存
            If PbleUser_CheckedListBox = True Then
                Exit Sub
            Else
                PbleUser_CheckedListBox = True
            End If

            '処理
            Dim Wsb As New Text.StringBuilder
            Wsb.Length = 0

            ' Requires a selected row in ListViewPattern; with none, SelectedItems(0) throws and
            ' the error goes to mdlMain_Error. Column 4 is rebuilt from scratch on every change.
            ListViewPattern.SelectedItems(0).SubItems(4).Text = ""
            For intCnt As Integer = 0 To CheckedListBoxEnhanc.Items.Count - 1
                If CheckedListBoxEnhanc.GetItemChecked(intCnt) = True Then
                    ' Tag is indexed in parallel with Items, and the tags of checked items are
                    ' joined in list order. For example, items 0 and 2 checked with tags "A" and
                    ' "C" give "AC", and nothing checked gives an empty column.
                    Wsb.Append(CheckedListBoxEnhanc.Tag(intCnt))
                End If
            Next
            ListViewPattern.SelectedItems(0).SubItems(4).Text = Wsb.ToString()

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        Finally
            PbleUser_CheckedListBox = False
        End Try
    End Sub

    ''' <summary>
    ''' コンボボックス（文字列系）のSelectedIndexChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ComboBoxEnhanc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEnhanc.SelectedIndexChanged
        'ファイル名の設定
        PfrmProcesName = "コードページの変更"

        'Tss_Bar
        Call TssBar_PutMessageDef()

        Try
            'チェックボックスの状態を保存
            If PbleUser_CheckedListBox = True Then
                Exit Sub
            Else
                PbleUser_CheckedListBox = True
            End If

            '文字列置換（特殊）
            If Me.ComboBoxType.Text = "特殊変換" Then
                ' Applies only when the row type is 特殊変換. Column 6 becomes the tag at the selected
                ' index, and then any BOM marker found in the displayed text is appended. For
                ' example, tag "T" with text containing " BOM有" gives "T BOM有". An empty result is
                ' stored as "0".
                ListViewPattern.SelectedItems(0).SubItems(6).Text = Me.ComboBoxEnhanc.Tag(Me.ComboBoxEnhanc.SelectedIndex)
                'Bomの判定
                If Me.ComboBoxEnhanc.Text.IndexOf(" BOM有") <> -1 Then
                    ListViewPattern.SelectedItems(0).SubItems(6).Text &= " BOM有"
                End If
                If Me.ComboBoxEnhanc.Text.IndexOf(" BOM無") <> -1 Then
                    ListViewPattern.SelectedItems(0).SubItems(6).Text &= " BOM無"
                End If
                If ListViewPattern.SelectedItems(0).SubItems(6).Text = "" Then
                    ListViewPattern.SelectedItems(0).SubItems(6).Text = "0"
                End If
            End If

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        Finally
            PbleUser_CheckedListBox = False
        End Try
    End Sub

    ''' <summary>
    ''' コンボボックス（バイナリー系・検索）のSelectedIndexChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ComboBoxBinSearch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBinSearch.SelectedIndexChanged
        'ファイル名の設定
        PfrmProcesName = "コードページの変更"

        'Tss_Bar
        Call TssBar_PutMessageDef()

        Try
            'チェックボックスの状態を保存
            If PbleUser_CheckedListBox = True Then
                Exit Sub
            Else
                PbleUser_CheckedListBox = True
            End If

            '文字列置換（バイナリー）
            If Me.ComboBoxType.Text = "バイナリー置換" Then
                Dim strSrc As String = ListViewPattern.SelectedItems(0).SubItems(6).Text
                ' The pattern is greedy, so it removes everything from the first "[CP_" to the
                ' last "]" in column 6; then exactly one fresh marker is appended. For example,
                ' "abc[CP_1]" with tag 2 becomes "abc[CP_2]". This runs only for the バイナリー置換 type.
                strSrc = Regex.Replace(strSrc, "\[CP_.*\]", "")
                ListViewPattern.SelectedItems(0).SubItems(6).Text = strSrc & "[CP_" & ComboBoxBinSearch.Tag(ComboBoxBinSearch.SelectedIndex) & "]"
            End If

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        Finally
            PbleUser_CheckedListBox = False
        End Try
    End Sub

    ''' <summary>
    ''' コンボボックス（バイナリー系・置換）のSelectedIndexChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ComboBoxBinSubst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBinSubst.SelectedIndexChanged
        'ファイル名の設定
        PfrmProcesName = "コードページの変更"

        Try
            'チェックボックスの状態を保存
            If PbleUser_CheckedListBox = True Then
                Exit Sub
            Else
                PbleUser_CheckedListBox = True
            End If

            '文字列置換（バイナリー）
            If Me.ComboBoxType.Text = "バイナリー置換" Then
                Dim strSrc As String = ListViewPattern.SelectedItems(0).SubItems(7).Text
                ' Same marker replacement as the search combo, but on column 7, the substitution
                ' side of the row.
                strSrc = Regex.Replace(strSrc, "\[CP_.*\]", "")
                ListViewPattern.SelectedItems(0).SubItems(7).Text = strSrc & "[CP_" & ComboBoxBinSubst.Tag(ComboBoxBinSubst.SelectedIndex) & "]"
            End If

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        Finally
            PbleUser_CheckedListBox = False
        End Try
    End Sub

    ''' <summary>
    ''' クリアボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ButtonSearchClear_Click(sender As Object, e As EventArgs) Handles ButtonSearchClear.Click
        Call ButtonClear(TextBoxSearch, "検索する文字列", "")
    End Sub
    Private Sub ButtonSubstClear_Click(sender As Object, e As EventArgs) Handles ButtonSubstClear.Click
        Call ButtonClear(TextBoxSubst, "置換する文字列", "")
    End Sub
    Private Sub ButtonTestClear_Click(sender As Object, e As EventArgs) Handles ButtonTestClear.Click
        Call ButtonClear(TextBoxTest, "テストする文字列", "")
    End Sub
    ''' <summary>
    ''' objText is late-bound, so any object with a writable Text property works. The title feeds
    ''' the process name, the confirmation prompt and the status message.
    ''' </summary>
    Private Sub ButtonClear(ByRef objText As Object, ByRef strTitle As String, ByRef strPath As String)
        'ファイル名の設定
        PfrmProcesName = strTitle & "のクリア"

        'Tss_Bar
        Call TssBar_PutMessageDef()

        Try
            'クリアしてよいですか
            If G_TssStr_DelCleConfirmation = G_TssStr_True Then
                ' The prompt appears only when the clear-confirmation setting equals
                ' G_TssStr_True; answering No returns before anything is cleared.
                If MsgBox(strTitle & "をクリアしてよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, G_Title & PfrmProcesName) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            'クリア
            objText.Text = ""
            strPath = ""

            Call TssBar_PutMessage(strTitle & "をクリアしました。", Nothing)

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    ''' <summary>
    ''' 読込ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ButtonSearchLoad_Click(sender As Object, e As EventArgs) Handles ButtonSearchLoad.Click
        ' Search and substitution loads pass a literal 0 for the code page. The folder field is
        ' passed ByRef and receives the full path of the chosen file.
        Call ButtonLoadFileSelect(TextBoxSearch, "検索する文字列", PstrUser_SrcFolder, 0)
    End Sub
    Private Sub ButtonSubstLoad_Click(sender As Object, e As EventArgs) Handles ButtonSubstLoad.Click
        Call ButtonLoadFileSelect(TextBoxSubst, "置換する文字列", PstrUser_SubFolder, 0)
    End Sub
    Private Sub ButtonTestLoad_Click(sender As Object, e As EventArgs) Handles ButtonTestLoad.Click
        Dim intGetCodePage As Integer = 0
        ' intGetCodePage travels ByRef through ButtonLoadFileSelect into ButtonLoadFile. It stays
        ' 0 if the dialog is cancelled or the code page cannot be detected.
        Call ButtonLoadFileSelect(TextBoxTest, "テストする文字列", PstrUser_TesFolder, intGetCodePage)
        '文字コードがあった場合
        If intGetCodePage > 0 Then
            ' Tag entries are compared as strings with the detected code page. ComboBoxTestAnsCP
            ' gets the index one further, past its extra first item (Metaﾀｸﾞで判定).
            ' With no match, neither combo changes.
            For intCpIdx As Integer = 0 To Me.ComboBoxBinCp.Items.Count - 1
                If Me.ComboBoxBinCp.Tag(intCpIdx).ToString = intGetCodePage.ToString Then
                    Me.ComboBoxBinCp.SelectedIndex = intCpIdx
                    Me.ComboBoxTestAnsCP.SelectedIndex = intCpIdx + 1
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Shows a single-file dialog filtered by the extensions listed in frm1Files.ComboBoxExtension
    ''' and hands the chosen file to ButtonLoadFile. Because strPath and intGetCodePage are ByRef,
    ''' the caller's path field and code-page variable are updated.
    ''' </summary>
    Private Sub ButtonLoadFileSelect(ByRef objText As Object, ByRef strTitle As String, ByRef strPath As String, ByRef intGetCodePage As Integer)
        'ファイル名の設定
        PfrmProcesName = strTitle & "のファイル読込"

        'Tss_Bar
        Call TssBar_PutMessageDef()

        Try
            Dim ofdTss As New OpenFileDialog
            Dim arrChk As New ArrayList()

            '機能必要
            If mdlMain_ExtensionCheck(frm1Files.ComboBoxExtension, frm1Files.ComboBoxExtension.Text, True, arrChk) = False Then
                Exit Sub
            End If

            '初期化
            ofdTss.FileName = ""
            ' The start folder is the directory of the last path stored for this box. If
            ' GetDirectoryName throws, the files-folder setting is used instead.
            Try
                ofdTss.InitialDirectory = System.IO.Path.GetDirectoryName(strPath)
            Catch ex As Exception
                ofdTss.InitialDirectory = G_TssStr_FolderPosition_FlsFolder
            End Try

            '選択範囲の設定を行います
            Dim strTemp As String = ""
            ' Index -1 puts the current extension first as a "text|text" pair. Every other item
            ' not equal to it follows as its own pair. For example, current "*.txt" with items
            ' "*.txt" and "*.csv" gives "*.txt|*.txt|*.csv|*.csv".
            For intCnt As Integer = -1 To frm1Files.ComboBoxExtension.Items.Count - 1
                If intCnt = -1 Then
                    '初期値
                    strTemp = frm1Files.ComboBoxExtension.Text & "|" & frm1Files.ComboBoxExtension.Text
                Else
                    If frm1Files.ComboBoxExtension.Text <> frm1Files.ComboBoxExtension.Items.Item(intCnt).ToString Then
                        If strTemp <> "" Then
                            '空でない場合
                            strTemp = strTemp & "|"
                        End If
                        strTemp = strTemp & frm1Files.ComboBoxExtension.Items.Item(intCnt).ToString & "|" & frm1Files.ComboBoxExtension.Items.Item(intCnt).ToString
                    End If
                End If
            Next
            ofdTss.Filter = strTemp

            'はじめに表示されるフィルター（index指定）
            ofdTss.FilterIndex = 0
            'ダイアログボックスのタイトルを指定する
            ofdTss.Title = "ファイルを選択してください"
            'ダイアログボックスを閉じる前に現在のディレクトリを復元するようにする
            ofdTss.RestoreDirectory = True
            '複数のファイルを選択できないようにする
            ofdTss.Multiselect = False
            'ダイアログを表示する
            If ofdTss.ShowDialog() = DialogResult.OK Then
                '実行
                strPath = ofdTss.FileName
                ' The path is stored before loading, so it is kept even when ButtonLoadFile then
                ' rejects the file.
                Call ButtonLoadFile(objText, strTitle, strPath, ofdTss.FileName, intGetCodePage)
                Call TssBar_PutMessage(strTitle & "にファイルを読み込みました。", Nothing)
            End If

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub
    ''' <summary>
    ''' Loads strFile into objText in three steps: detect the code page, read the file with the
    ''' matching encoding, then optionally truncate. Failures are reported by message box and the
    ''' method returns normally, leaving the text box unchanged.
    ''' </summary>
    Private Sub ButtonLoadFile(ByRef objText As Object, ByRef strTitle As String, ByRef strPath As String, ByRef strFile As String, ByRef intGetCodePage As Integer)
        '読込ファイルの解析
        Dim intCP As Integer            'コードページ
        Dim strBom As String = ""       'BOM
        Dim strCS As String = ""        '改行コード
        Dim blnEnter As Boolean = False '判定した改行コードを取得するかどうか。
        '読込ファイルの解析
        intCP = mdlTssEngine_GetFileCodePage(strFile, strBom, strCS, blnEnter)
        '判定できたかどうか。
        If intCP = 0 Then
            ' A result of 0 means the code page could not be determined. The method returns before
            ' intGetCodePage or the text box is touched, so callers keep their 0.
            MsgBox("コードページが判定できないので読み込めません。", vbExclamation, G_Title & strTitle)
            Exit Sub
        End If

        '読込コードを返す
        intGetCodePage = intCP

        'ファイル取り込み
        Dim strText As String = ""
        Try
            ' The encoding is chosen from the detected code page. Any read failure, not only a
            ' missing file, is reported with the not-found message.
            strText = File.ReadAllText(strFile, encoding:=mdlTssEngineOption_UtfBom_GetEncoding(intCP, ""))
        Catch ex As Exception
            MsgBox(strFile & " が見つかりません", vbExclamation, G_Title & strTitle)
            Exit Sub
        End Try

        ' Truncation applies only when the safety setting equals G_TssStr_True. A
        ' 150,000-character file keeps its first 100,000 characters, while a file of exactly
        ' 100,000 characters loads whole.
        If G_TssStr_Text100kSafety = G_TssStr_True And strText.Length > 100000 Then
            MsgBox("約10万文字を超えた部分は切り捨てて読み込みます。" & vbCrLf & "設定画面の動作設定で無制限に読込むように変更することが可能です。", vbInformation, G_Title & strTitle)
            strText = strText.Substring(0, 100000)
        End If
        'テキストの設定
        objText.Text = strText

        ' This method does not set PfrmProcesName, so the message carries the caller's title, such
        ' as the drop or reload name.
        Call TssBar_PutMessage(PfrmProcesName & "を行いました。", Nothing)
    End Sub

    ''' <summary>
    ''' ドラッグされたデータ形式を調べ、ドロップ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxSearch_DragEnter(sender As Object, e As DragEventArgs) Handles TextBoxSearch.DragEnter
        'ファイル名の設定
        PfrmProcesName = "検索する文字列のドラッグ＆ドロップ"

        'Tss_Bar
        Call TssBar_PutMessageDef()

        ' Only file drops get the Copy effect; for any other data the Effect is left unchanged, so
        ' the DragDrop handlers below work with file-drop data.
        Try
            'ステータス初期化
            If e.Data.GetDataPresent(DataFormats.FileDrop) = False Then
                Exit Sub
            End If
            e.Effect = DragDropEffects.Copy

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub
    Private Sub TextBoxSubst_DragEnter(sender As Object, e As DragEventArgs) Handles TextBoxSubst.DragEnter
        'ファイル名の設定
        PfrmProcesName = "置換する文字列のドラッグ＆ドロップ"

        'Tss_Bar
        Call TssBar_PutMessageDef()

        ' Same file-drop check as TextBoxSearch_DragEnter.
        Try
            'ステータス初期化
            If e.Data.GetDataPresent(DataFormats.FileDrop) = False Then
                Exit Sub
            End If
            e.Effect = DragDropEffects.Copy

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub
    Private Sub TextBoxTest_DragEnter(sender As Object, e As DragEventArgs) Handles TextBoxTest.DragEnter
        'ファイル名の設定
        PfrmProcesName = "テストする文字列のドラッグ＆ドロップ"

        'Tss_Bar
        Call TssBar_PutMessageDef()

        ' Same file-drop check as TextBoxSearch_DragEnter.
        Try
            'ステータス初期化
            If e.Data.GetDataPresent(DataFormats.FileDrop) = False Then
                Exit Sub
            End If
            e.Effect = DragDropEffects.Copy

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    ''' <summary>
    ''' ドロップ終了
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxSearch_DragDrop(sender As Object, e As DragEventArgs) Handles TextBoxSearch.DragDrop
        'ファイル名の設定
        PfrmProcesName = "検索する文字列のドラッグ＆ドロップ"

        'Tss_Bar
        Call TssBar_PutMessageDef()

        ' Only the first dropped path is used, and only if it is an existing file; a folder or a
        ' missing path does nothing. The path is saved before loading, so it becomes the reload
        ' target and the dialog's start folder.
        Try
            Dim strArray() As String

            'ドロップされたデータ数とデータ本体を取得
            strArray = CType(e.Data.GetData(DataFormats.FileDrop), String())

            '処理対象
            If File.Exists(strArray(0)) Then
                PstrUser_SrcFolder = strArray(0)
                Call ButtonLoadFile(Me.TextBoxSearch, PfrmProcesName, "", PstrUser_SrcFolder, 0)
            End If

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub
    Private Sub TextBoxSubst_DragDrop(sender As Object, e As DragEventArgs) Handles TextBoxSubst.DragDrop
        'ファイル名の設定
        PfrmProcesName = "置換する文字列のドラッグ＆ドロップ"

        'Tss_Bar
        Call TssBar_PutMessageDef()

        ' Same as the search drop, but the path is stored in PstrUser_SubFolder and the text goes
        ' to TextBoxSubst.
        Try
            Dim strArray() As String

            'ドロップされたデータ数とデータ本体を取得
            strArray = CType(e.Data.GetData(DataFormats.FileDrop), String())

            '処理対象
            If File.Exists(strArray(0)) Then
                PstrUser_SubFolder = strArray(0)
                Call ButtonLoadFile(Me.TextBoxSubst, PfrmProcesName, "", PstrUser_SubFolder, 0)
            End If

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub
    Private Sub TextBoxTest_DragDrop(sender As Object, e As DragEventArgs) Handles TextBoxTest.DragDrop
        'ファイル名の設定
        PfrmProcesName = "テストする文字列のドラッグ＆ドロップ"

        'Tss_Bar
        Call TssBar_PutMessageDef()

        ' Same as the search drop, but the path is stored in PstrUser_TesFolder and the detected
        ' code page is kept for syncing the combos.
        Try
            Dim strArray() As String

            'ドロップされたデータ数とデータ本体を取得
            strArray = CType(e.Data.GetData(DataFormats.FileDrop), String())

            '処理対象
            If File.Exists(strArray(0)) Then
                PstrUser_TesFolder = strArray(0)
                Dim intGetCodePage As Integer = 0
                Call ButtonLoadFile(Me.TextBoxTest, PfrmProcesName, "", PstrUser_TesFolder, intGetCodePage)
                '文字コードがあった場合
                If intGetCodePage > 0 Then
                    ' Mirrors the load button: the first matching tag selects ComboBoxBinCp, and
                    ' the next index is selected in ComboBoxTestAnsCP.
                    For intCpIdx As Integer = 0 To Me.ComboBoxBinCp.Items.Count - 1
                        If Me.ComboBoxBinCp.Tag(intCpIdx).ToString = intGetCodePage.ToString Then
                            Me.ComboBoxBinCp.SelectedIndex = intCpIdx
                            Me.ComboBoxTestAnsCP.SelectedIndex = intCpIdx + 1
                            Exit For
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    ''' <summary>
    ''' 再読込ボタンクリック
    ''' </summary>
    Private Sub ButtonSearchReload_Click(sender As Object, e As EventArgs) Handles ButtonSearchReload.Click
        'ファイル名の設定
        PfrmProcesName = "検索する文字列の再読込"

        'Tss_Bar
        Call TssBar_PutMessageDef()

        ' Reload uses the path stored by the last dialog or drop load. If that file no longer
        ' exists, only a message is shown.
        Try
            If File.Exists(Me.PstrUser_SrcFolder) = True Then
                Call ButtonLoadFile(Me.TextBoxSearch, PfrmProcesName, "", PstrUser_SrcFolder, 0)
            Else
                MsgBox("再読込対象のファイルが存在しません。", vbExclamation, G_Title & PfrmProcesName)
            End If

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub
    Private Sub ButtonSubstReload_Click(sender As Object, e As EventArgs) Handles ButtonSubstReload.Click
        'ファイル名の設定
        PfrmProcesName = "置換する文字列の再読込"

        'Tss_Bar
        Call TssBar_PutMessageDef()

        Try
            If File.Exists(Me.PstrUser_SubFolder) = True Then
                Call ButtonLoadFile(Me.TextBoxSubst, PfrmProcesName, "", PstrUser_SubFolder, 0)
            Else
                MsgBox("再読込対象のファイルが存在しません。", vbExclamation, G_Title & PfrmProcesName)
            End If

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub
    Private Sub ButtonTestReload_Click(sender As Object, e As EventArgs) Handles ButtonTestReload.Click
        'ファイル名の設定
        PfrmProcesName = "テストする文字列の再読込"

        'Tss_Bar
        Call TssBar_PutMessageDef()

        Try
            ' Only ComboBoxBinCp is synced here, and because there is no Exit For, the last
            ' matching tag wins. ComboBoxTestAnsCP keeps its current selection.
            If File.Exists(Me.PstrUser_TesFolder) = True Then
                Dim intGetCodePage As Integer = 0
                Call ButtonLoadFile(Me.TextBoxTest, PfrmProcesName, "", PstrUser_TesFolder, intGetCodePage)
                '文字コードがあった場合
                If intGetCodePage > 0 Then
                    For intCpIdx As Integer = 0 To Me.ComboBoxBinCp.Items.Count - 1
                        If Me.ComboBoxBinCp.Tag(intCpIdx).ToString = intGetCodePage.ToString Then
                            Me.ComboBoxBinCp.SelectedIndex = intCpIdx
                        End If
                    Next
                End If
            Else
                MsgBox("再読込対象のファイルが存在しません。", vbExclamation, G_Title & PfrmProcesName)
            End If

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub
End Class
