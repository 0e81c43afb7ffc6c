' Manages the file list on this form: it accepts dropped files and folders and registers those
' that match the extension list, sorts columns, keeps a check box from toggling on double-click,
' runs the configured double-click action, highlights the selected row by hand, and previews the
' selected file as text and in a browser control. Each handler first sets PfrmProcesName so that
' mdlMain_Error can report which operation failed. SelectRow keeps the highlighted index in
' Pint_SelectRowLine so a later call can undo the highlight. MouseDown saves a check state in
' GbleChkMode for DoubleClick to restore. PanelControl sets Panel2MinSize to 0 when the preview is
' off, and LoadPreview takes that value as its signal to do nothing. Option Compare Text makes the
' string "=", Select Case and Like comparisons below ignore case.
Option Compare Text
Option Explicit On
Imports System.IO
Imports System.Text

Partial Public Class frm1Files
    Inherits System.Windows.Forms.Form

    '''==============================================================================
    ''' <summary>
    ''' ドラッグ：マウスの移動
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListViewFiles_DragEnter(sender As Object, e As DragEventArgs) Handles ListViewFiles.DragEnter
        ' This operation name is passed to mdlMain_Error if the Try block throws.
        PfrmProcesName = "フォルダやファイルのドラッグ＆ドロップ"
        Try
            'ドラッグされているデータがファイルならば
            If e.Data.GetDataPresent(DataFormats.FileDrop) = False Then
                ' Data that is not a file drop returns before Effect is set to Copy, so only file
                ' drags are offered as a copy.
                Return
            End If
            'ドラッグされているデータを「コピー」に設定する
            e.Effect = DragDropEffects.Copy
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    '''==============================================================================
    ''' <summary>
    ''' ドロップ：ドロップ除にメッセージを表示する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListViewFiles_DragDrop(sender As Object, e As DragEventArgs) Handles ListViewFiles.DragDrop
        PfrmProcesName = "フォルダやファイルのドラッグ＆ドロップ"
        Try
            ' mdlMain_ExtensionCheck fills altExtension from the extension combo box; if it
            ' returns False the Sub exits inside the Try, and the Finally block below still runs.
            Dim altExtension As New ArrayList
            ' One timestamp is taken per drop, so every folder and file registered from this drop
            ' gets the same creation time.
            Dim dttmCreate As Date = DateTime.Now

            '//ファイル削除の確認をOFでマークをクリア
            Call mdlFileIO_CannotDeletefileToKill()
            ' ファイルの拡張子リスト作成(1行目)
            If mdlMain_ExtensionCheck(ComboBoxExtension, ComboBoxExtension.Text, True, altExtension) = False Then Exit Sub

            ' FileDrop data is an array of full paths, one per dropped item.
            Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
            Call mdlMain_ScreenWaitTimer(Me, "ドラッグ＆ドロップ", False, 0)
            Call mdlMain_MessageAndCancel("フォルダ情報を取得しています。", False)
            ListViewFiles.BeginUpdate()
            Dim bleBakFile As Boolean = False
            Dim u As Integer
            For u = 0 To files.Length - 1
                ' The wait display gets the current index and the last index; DoEvents lets
                ' pending UI messages run between items, so the display updates and
                ' Gble_WaitBarCansel can change before it is checked.
                G_WaitMT_Value = u
                G_WaitMT_Max = files.Length - 1
                My.Application.DoEvents()
                '//ショートカットからファイルへの変換
                Call mdlFileIO_ShortcutFileToGenuineFile(files(u))
                ' A trailing backslash is added before the directory test. A directory is passed
                ' to ButtonFolder_Add with the same extension list and timestamp.
                If System.IO.Directory.Exists(files(u) & "\") = True Then
                    'フォルダは、フォルダの情報を取得して登録
                    Call mdlMain_MessageAndCancel("フォルダ情報の取得と登録をしています。", False)
                    Call ButtonFolder_Add(files(u), altExtension, PfrmProcesName, False, dttmCreate)
                End If
                ' For a file, each extension pattern is tried in turn, and the first match
                ' registers the file once and leaves the inner loop.
                If System.IO.File.Exists(files(u)) = True Then
                    'ファイル
                    Call mdlMain_MessageAndCancel("ファイルを登録しています。", True)
                    Dim IntLoop As Integer
                    For IntLoop = 0 To altExtension.Count - 1
                        bleBakFile = False
                        ' A name whose last four characters contain ".bak" in any case is never
                        ' registered: "a.txt.BAK" is skipped whatever the patterns are, but
                        ' "a.bak1" is tested, because its last four characters are "bak1".
                        If files(u).Length >= 4 Then
                            If (files(u).Substring(files(u).Length - 4, 4).IndexOf(".bak", System.StringComparison.OrdinalIgnoreCase)) <> -1 Then
                                bleBakFile = True
                            End If
                        End If
                        If bleBakFile = False Then
                            ' GetExtension keeps the dot, so ".txt" becomes ".TXT" and must match
                            ' the whole upper-cased entry as a Like pattern, for example ".TXT" or
                            ' ".T*".
                            If System.IO.Path.GetExtension(files(u)).ToUpperInvariant Like altExtension.Item(IntLoop).ToString().ToUpperInvariant Then
                                Call ButtonFile_Add(files(u), dttmCreate, True)
                                Exit For
                            End If
                        End If
                        ' Cancel is checked in both loops, so a cancel stops the extension scan
                        ' and then the outer loop over dropped items.
                        If Gble_WaitBarCansel = True Then
                            Exit For
                        End If
                    Next
                End If
                If Gble_WaitBarCansel = True Then
                    Exit For
                End If
            Next
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        Finally
            ' The Finally block runs after success, cancel, error or an early exit. It updates the
            ' status bar, ends the list update, refreshes the count and restores the cursor.
            Call TssBar_PutMessageFileList()
            ListViewFiles.EndUpdate()
            Call PutFilesCount()
            Call mdlMain_Screen_Default(Me) '---マウスカーソルをデフォルトへ
        End Try
    End Sub

    '''==============================================================================
    ''' <summary>
    ''' ListViewFiles_ColumnClick:ListViewのカラムがクリックされた場合の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListViewFiles_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewFiles.ColumnClick
        Dim intColumn As Integer = 0
        PfrmProcesName = "ファイルリストのソート"
        Try
            ' The wait cursor stays on until the Finally block sets it back to Default.
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' The manual highlight is removed before the rows move, because Pint_SelectRowLine is
            ' a row index that sorting makes stale; SelectRow(True) in Finally highlights the
            ' selected item at its new index.
            Call SelectRow(False)   '// 行色の制御
            ' A click on a different column resets the toggle to 0, so that column starts with
            ' order 0; further clicks on the same column alternate between 0 and 1.
            If Me.Psrt_OldColNo <> e.Column Then Psrt_OldSort = 0
            Me.Psrt_OldColNo = e.Column
            intColumn = e.Column

            ' ListViewのItemのソート処理をする前に、BeginUpdateメソッドを呼び出す
            ListViewFiles.BeginUpdate()
            ' Columns after 6 are not sorted directly. Their text is turned into a key in column 1
            ' and column 1 is sorted: "12箇所" becomes "00000012", "変更なし" becomes "00000000" and
            ' "成功" becomes "99999999". Non-numeric text is copied unchanged, and a row with too
            ' few subitems gets "".
            If e.Column > 6 Then
                'ＯＫの件数は2桁目から、比較するためには、0をセットする
                Dim strColData As String
                strColData = ""
                Dim i As Integer
                For i = 0 To ListViewFiles.Items.Count - 1
                    If ListViewFiles.Items(i).SubItems.Count - 1 >= e.Column Then
                        strColData = ListViewFiles.Items(i).SubItems(e.Column).Text
                        strColData = strColData.Replace("箇所", "").Replace("変更なし", "00000000").Replace("成功", "99999999")
                        If IsNumeric(strColData) Then
                            ' Padding to 8 digits makes text order match number order: "00000009"
                            ' sorts before "00000012", while "9" would sort after "12".
                            ListViewFiles.Items(i).SubItems(1).Text = strColData.PadLeft(8, CChar("0"))
                        Else
                            ListViewFiles.Items(i).SubItems(1).Text = strColData
                        End If
                    Else
                        ListViewFiles.Items(i).SubItems(1).Text = ""
                    End If
                Next
                intColumn = 1
            ElseIf e.Column = 1 Then
                'NO列は文字列のソートを数字のようにするために、0をセットする
                Dim i As Integer
                For i = 0 To ListViewFiles.Items.Count - 1
                    ' The No column is zero-padded to 8 digits so the sort treats its text as
                    ' numbers.
                    ListViewFiles.Items(i).SubItems(1).Text = ListViewFiles.Items(i).SubItems(1).Text.PadLeft(8, CChar("0"))
                Next
                ' Forcing 1 sends this column to the else branch below, so it is always sorted
                ' with flag 1 and the toggle goes back to 0.
                Psrt_OldSort = 1
            ElseIf e.Column = 0 Then
                'チェックボックス(CheckBoxes)をソートするために、チェックしてるか確認して、数字に変更
                Dim i As Integer
                For i = 0 To ListViewFiles.Items.Count - 1
                    If ListViewFiles.Items(i).Checked Then
                        ' The check state becomes "1" or "0" in column 1, and that column is then
                        ' sorted in place of the check box column.
                        ListViewFiles.Items(i).SubItems(1).Text = "1"
                    Else
                        ListViewFiles.Items(i).SubItems(1).Text = "0"
                    End If
                Next
                intColumn = 1
            End If
            ' ソート方法の指定
            ListViewFiles.ListViewItemSorter = Nothing
            ' カラムによって項目を並べ替える
            If Psrt_OldSort = 0 Then
                ' Assigning ListViewItemSorter sorts the items at once. SortOrder.Ascending has
                ' the value 1, so after this branch the next click on the same column takes the
                ' else branch.
                ListViewFiles.ListViewItemSorter = New AUXclsSrt(intColumn, 0)
                ' 昇順
                Psrt_OldSort = System.Windows.Forms.SortOrder.Ascending
            Else
                ListViewFiles.ListViewItemSorter = New AUXclsSrt(intColumn, 1)
                ' 降順
                Psrt_OldSort = 0
            End If
            ' 列ヘッダーをクリックしたときソートを呼び出す

            ListViewFiles.ListViewItemSorter = Nothing
            ' The sorter is removed so later edits do not re-sort. Column 1 is then renumbered
            ' 1..n in the new order, which overwrites the temporary keys written above.
            For L As Integer = 0 To ListViewFiles.Items.Count - 1
                ListViewFiles.Items(L).SubItems(1).Text = CStr(L + 1)
            Next L
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        Finally
            Call SelectRow(True)    '// 行色の制御
            ' ListViewのItemのソート処理終了後、EndUpdateメソッドを呼び出す
            ListViewFiles.EndUpdate()
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    '''==============================================================================
    ''' <summary>
    ''' ListViewFilesの左クリックダウンでチェック状態を確認。
    ''' もちろん、この後チェックが入る。
    ''' </summary>
    ''' <param name="sender">クリックしたオブジェクト</param>
    ''' <param name="e">クリック状態</param>
    ''' <remarks></remarks>
    Private Sub ListViewFiles_MouseDown(sender As Object, e As MouseEventArgs) Handles ListViewFiles.MouseDown
        PfrmProcesName = "ダブルクリック処理　２回目のクリック"
        Try
            ' A single left click with a selection saves that item's Checked state before the
            ' click can change it, and returns. DoubleClick puts the state back.
            If e.Clicks = 1 And e.Button = Windows.Forms.MouseButtons.Left And ListViewFiles.SelectedItems.Count > 0 Then
                GbleChkMode = ListViewFiles.Items(ListViewFiles.SelectedItems.Item(0).Index).Checked
                Exit Sub
            End If
            ' Any mouse-down with no row selected opens the file context menu at the pointer.
            If ListViewFiles.SelectedItems.Count = 0 Then
                ContextMenuStripFile.Show(ListViewFiles, e.X, e.Y)
            End If
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    '''==============================================================================
    ''' <summary>
    ''' ListViewFilesのダブルクリック処理
    ''' </summary>
    ''' <param name="sender">クリックしたオブジェクト</param>
    ''' <param name="e">クリック状態</param>
    ''' <remarks></remarks>
    Private Sub ListViewFiles_DoubleClick(sender As Object, e As EventArgs) Handles ListViewFiles.DoubleClick
        PfrmProcesName = "ダブルクリック処理　２回目のクリック"
        Try
            If ListViewFiles.SelectedItems.Count > 0 Then
                ' The check state saved at MouseDown is restored first, so the double-click does
                ' not leave the check box changed.
                ListViewFiles.Items(ListViewFiles.SelectedItems.Item(0).Index).Checked = GbleChkMode
                Call My.Application.DoEvents()
                ' The configured label decides which context-menu handler runs. A value that
                ' matches no case does nothing.
                Select Case G_TssStr_FilesDoubleClick
                    Case "(T)"
                        Call ConMenu_FileTssOpen_Click(sender, e)
                    Case "(N)"
                        Call ConMenu_FileNotePadOpen_Click(sender, e)
                    Case "(A)"
                        Call ConMenu_FileRelationOpen_Click(sender, e)
                    Case "(P)"
                        Call ConMenu_FileUserApp1Open_Click(sender, e)
                    Case "(R)"
                        Call ConMenu_FileUserApp2Open_Click(sender, e)
                    Case "(F)"
                        Call ConMenu_FolderOpen_Click(sender, e)
                    Case "(Shift+T)"
                        Call ConMenu_BakFileTssOpen_Click(sender, e)
                    Case "(Shift+N)"
                        Call ConMenu_BakFileNotePadOpen_Click(sender, e)
                    Case "(Shift+A)"
                        Call ConMenu_BakFileRelationOpen_Click(sender, e)
                    Case "(Shift+P)"
                        Call ConMenu_BakFileUserApp1Open_Click(sender, e)
                    Case "(Shift+R)"
                        Call ConMenu_BakFileUserApp2Open_Click(sender, e)
                    Case "(W)"
                        Call ConMenu_WinMerge_Click(sender, e)
                    Case "(Shift+B)"
                        Call ConMenu_SelectBackup_Click(sender, e)
                    Case "(Shift+U)"
                        Call ConMenu_SelectRestoration_Click(sender, e)
                    Case "(DEL)"
                        Call ConMenu_SelectListClear_Click(sender, e)
                End Select
                Exit Sub
            End If
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    '''==============================================================================
    ''' <summary>
    ''' ListViewFilesの行選択
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListViewFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewFiles.SelectedIndexChanged
        PfrmProcesName = "ファイルリストの行選択"
        Try
            ' The old highlight is cleared and the new one applied inside one update. EndUpdate is
            ' repeated in the Catch so a failure still closes the update.
            ListViewFiles.BeginUpdate()
            Call SelectRow(False)
            Call SelectRow(True)
            Call LoadPreview()
            ListViewFiles.EndUpdate()
            Call TssBar_PutMessageDef()
        Catch ex As Exception
            ListViewFiles.EndUpdate()
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    '''==============================================================================
    ''' <summary>
    ''' LoadPreview:ファイルのプレビュー
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadPreview()
        My.Application.DoEvents()

        'Read File Preview"
        My.Application.DoEvents()

        ' Panel2MinSize of 0 means PanelControl has hidden the preview, so nothing is loaded.
        If SplitContainer1.Panel2MinSize = 0 Then Exit Sub

        Dim StrFilePath As String
        ' Column 2 of the selected row holds the file path; an empty result means no usable
        ' selection.
        StrFilePath = mdlListView_Files_GetSelectItemColFileName(ListViewFiles, 2)
        If StrFilePath = "" Then Exit Sub

        Dim intCodePage As Integer = 0
        Dim StrHTML As String = ""
        Dim bleWebView2Normal As Boolean = False
        Try
            Dim FileBak As String = ""
            Dim objFileInfo As New IO.FileInfo(StrFilePath)
            ' 5 * 1024 * 1024 = 5,242,880 bytes. A larger file shows only this message, and
            ' bleWebView2Normal stays False, so the browser also gets the message text.
            If objFileInfo.Length > (5 * 1024 * 1024) Then
                StrHTML = "ファイルサイズが 5MB 以上あるのでプレビューを中止しました。"
                TextBoxPreview.Text = StrHTML
            Else

                Dim CharCode As String = ""
                ' A code page of 0 means the encoding could not be found, and the file is not
                ' read.
                intCodePage = mdlTssEngine_GetFileCodePage(StrFilePath, CharCode, FileBak, False)
                If intCodePage = 0 Then
                    'コードページが判定できない...
                    StrHTML = "コードページが判定できないのでプレビューできません。"
                    TextBoxPreview.Text = StrHTML
                Else
                    Dim cdpWork As Encoding
                    CharCode = ""
                    ' The code page is turned into an Encoding for the StreamReader; CharCode is
                    ' cleared before this call fills it.
                    cdpWork = mdlTssEngineOption_UtfBom_GetEncoding(intCodePage, CharCode)
                    Using reader As StreamReader = New System.IO.StreamReader(StrFilePath, cdpWork)
                        StrHTML = reader.ReadToEnd
                        Dim strPreviewText As String = StrHTML
                        ' With the 100k option on, only the text box is cut to 100,000 characters.
                        ' StrHTML keeps the full text for the browser.
                        If (G_TssStr_Text100kSafety = G_TssStr_True) And (strPreviewText.Length > 100000) Then
                            strPreviewText = strPreviewText.Substring(0, 100000)
                        End If

                        TextBoxPreview.Text = strPreviewText
                        reader.Close()
                        reader.Dispose()
                        ' This flag is set only after a complete read, and only then may the
                        ' browser open the file itself.
                        bleWebView2Normal = True
                    End Using
                End If
            End If
        Catch ex As Exception
            ' After any read failure the error message replaces the content, for both the text box
            ' and the browser.
            intCodePage = 0
            StrHTML = "プレビューに失敗しました。" & vbCrLf & ex.Message.ToString
            TextBoxPreview.Text = StrHTML
        End Try

        Try
            '---WebView2（Chromium）を使ったブラウザ
            If G_WebView2 = True Then
                ' The browser opens the file path directly only when the read succeeded and
                ' mdlMain_FindExecutable returns pstr_DefaultHTMLapp for the file; otherwise
                ' StrHTML is given to it as a string.
                If (bleWebView2Normal = True) And (pstr_DefaultHTMLapp = mdlMain_FindExecutable(StrFilePath)) Then
                    WebView2.CoreWebView2.Navigate(StrFilePath)
                Else
                    Try
                        WebView2.CoreWebView2.NavigateToString(StrHTML)
                    Catch exSize As ArgumentException
                        ' Content too large for NavigateToString is shown through a local file.
                        Dim strTempHTML As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "frm1FilesPreview.html")
                        ' The fallback writes to one fixed file in the temp folder, with a UTF-8
                        ' BOM. Each such preview overwrites it.
                        System.IO.File.WriteAllText(strTempHTML, StrHTML, New UTF8Encoding(True))
                        WebView2.CoreWebView2.Navigate(strTempHTML)
                    End Try
                End If
                ' The default context menu is turned off again after each navigation.
                WebView2.CoreWebView2.Settings.AreDefaultContextMenusEnabled = False
            Else
                '---IEをエンジンとしたブラウザ
                ' WebBrowserコントロールの初期化を行う
                Call mdlMain_WebBrowser_Init(Pobj_WebBrower)
                ' The same direct-or-string choice is made for the WebBrowser control after
                ' mdlMain_WebBrowser_Init prepares it.
                If (bleWebView2Normal = True) And (pstr_DefaultHTMLapp = mdlMain_FindExecutable(StrFilePath)) Then
                    Pobj_WebBrower.Navigate(StrFilePath)
                Else
                    ' If the control has no Document yet, it first navigates to about:blank, and
                    ' then DocumentText is set.
                    If Pobj_WebBrower.Document Is Nothing Then
                        Pobj_WebBrower.Navigate("about:blank")
                    End If
                    Pobj_WebBrower.DocumentText = StrHTML
                End If
                Try
                    Pwbc_WebBrowerCtrl = New WebBrowserControler(Pobj_WebBrower)
                    Pwbc_WebBrowerCtrl.DlControl = Pwbc_WebBrowerCtrl.DlControl Or DLCTL.SILENT Or DLCTL.BGSOUNDS Or DLCTL.NO_DLACTIVEXCTLS Or DLCTL.PRAGMA_NO_CACHE
                Catch ex As Exception
                    Call mdlMain_Error(Me, ex, "プレビューの制御に失敗しました。。")
                End Try
            End If
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, "プレビューに失敗しました。")
        End Try
        ' When the emulation setting is numeric, navigation on the WebBrowser control is turned
        ' off after loading, whichever engine is in use; any error here is ignored.
        If IsNumeric(G_TssStr_BROWSER_EMULATION) = True Then
            Try
                Pobj_WebBrower.AllowNavigation = False
            Catch ex As Exception
            End Try
        End If
    End Sub

    '''==============================================================================
    ''' <summary>
    ''' LoadPreviewClear:ファイルのプレビューをクリア
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadPreviewClear()
        My.Application.DoEvents()

        'Read File Preview"
        My.Application.DoEvents()

        ' The placeholder page names the engine in use, and its script writes navigator.userAgent,
        ' so the page shows which browser rendered it.
        Dim StrHTML As String
        StrHTML = ""
        StrHTML &= "ファイルを選択すると、ブラウザでプレビューします。<br /><br />" & vbCrLf

        ' The IE notice is added only when WebView2 is off and the emulation setting is not
        ' numeric; otherwise the stored emulation name is shown.
        If (Not G_WebView2) And (Not IsNumeric(G_TssStr_BROWSER_EMULATION)) Then
            StrHTML &= "IE11 (Edgeﾓｰﾄﾞ)<br />" & vbCrLf
            StrHTML &= "WebView2ランタイムがインストールされていないため、IEモードで動作しています。<br />" & vbCrLf
        Else
            StrHTML &= Pstr_BROWSER_EMULATION_Name & "<br />" & vbCrLf
        End If

        StrHTML &= "<" & "script" & ">" & vbCrLf
        StrHTML &= "  document.write(navigator.userAgent);" & vbCrLf
        StrHTML &= "</script>" & vbCrLf

        ' The page ends with the product name and the version that TextSSnet_Ver(True) returns.
        StrHTML &= "TextSS.net/" & TextSSnet_Ver(True)

        Try
            '---WebView2（Chromium）を使ったブラウザ
            If G_WebView2 = True Then
                '---ブラウザコントロールが追加されていたら、削除
                Try
                    ' In WebView2 mode the WebBrowser control is removed from TabPage1; an error
                    ' here is ignored.
                    TabPage1.Controls.Remove(Pobj_WebBrower)
                Catch ex As Exception

                End Try
                WebView2.Visible = True
                WebView2.Dock = System.Windows.Forms.DockStyle.Fill
                WebView2.NavigateToString(StrHTML)
                WebView2.CoreWebView2.Settings.AreDefaultContextMenusEnabled = False
            Else
                '---IEをエンジンとしたブラウザ
                WebView2.Visible = False
                ' WebBrowserコントロールの初期化を行う
                Call mdlMain_WebBrowser_Init(Pobj_WebBrower)
                If Pobj_WebBrower.Document Is Nothing Then
                    Pobj_WebBrower.Navigate("about:blank")
                End If
                ' OpenNew(True) clears the current document before the placeholder HTML is
                ' assigned.
                Pobj_WebBrower.Document.OpenNew(True)
                Pobj_WebBrower.DocumentText = StrHTML
            End If
            ' The text preview also gets its placeholder message.
            TextBoxPreview.Text = "ファイルを選択すると、テキストでプレビューします。"
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, "プレビューの初期化")
        End Try

    End Sub

    '''==============================================================================
    ''' <summary>
    ''' 行色の制御
    ''' </summary>
    ''' <param name="bleSetColor"></param>
    ''' <remarks></remarks>
    Public Sub SelectRow(ByVal bleSetColor As Boolean)
        Try
            ' With no selection there is nothing to highlight, so the call does nothing.
            If bleSetColor = True And ListViewFiles.SelectedItems.Count = 0 Then
                Exit Sub
            End If

            If bleSetColor = True Then
                ' The index is saved so a later SelectRow(False) can undo exactly these colors.
                Pint_SelectRowLine = ListViewFiles.SelectedItems.Item(0).Index
                For i As Integer = 0 To ListViewFiles.Columns.Count - 1
                    ListViewFiles.Items(Pint_SelectRowLine).SubItems(i).BackColor = SystemColors.Highlight
                    ' Only subitems that use the default text color are changed, so subitems with
                    ' their own colors keep them; the reset below swaps back only HighlightText.
                    If ListViewFiles.Items(Pint_SelectRowLine).SubItems(i).ForeColor = SystemColors.WindowText Then
                        ListViewFiles.Items(Pint_SelectRowLine).SubItems(i).ForeColor = SystemColors.HighlightText
                    End If
                Next
            Else
                ' -1 means no row is highlighted. An index past the end, such as after rows were
                ' removed, is also skipped.
                If Pint_SelectRowLine = -1 Or Pint_SelectRowLine > ListViewFiles.Items.Count - 1 Then
                    Exit Sub
                End If
                For i As Integer = 0 To ListViewFiles.Columns.Count - 1
                    ListViewFiles.Items(Pint_SelectRowLine).SubItems(i).BackColor = SystemColors.Window
                    If ListViewFiles.Items(Pint_SelectRowLine).SubItems(i).ForeColor = SystemColors.HighlightText Then
                        ListViewFiles.Items(Pint_SelectRowLine).SubItems(i).ForeColor = SystemColors.WindowText
                    End If
                Next
                ' The index is reset so a second clear does nothing.
                Pint_SelectRowLine = -1
            End If
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, "ファイルリストの行選択")
        End Try
    End Sub

    '''==============================================================================
    ''' <summary>
    ''' ファイルリストのツールチップ(FileSizeと更新日時)を制御
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListViewFiles_MouseMove(sender As Object, e As MouseEventArgs) Handles ListViewFiles.MouseMove
        ' The tooltip module gets the list, the tooltip and the last-hovered-subitem field, which
        ' is kept between mouse moves.
        Call mdlToolTip__MouseMove(ListViewFiles, ToolTip_Files, ToolTip_Files_LastSubItem)
    End Sub

    '---
    ''' <summary>
    ''' ファイルリストの列幅自動調整
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckBoxListSize_CheckedChanged(sender As Object, e As EventArgs)
        PfrmProcesName = "ファイルリストの列幅自動調整"
        Try
            ' Column widths are recalculated from the current option flags.
            Call CalcFileCol_ListViewFiles()
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    '''==============================================================================
    ''' <summary>
    ''' ファイルオプションのダブルクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckedListBoxOption_DoubleClick(sender As Object, e As EventArgs) Handles CheckedListBoxOption.DoubleClick
        ' A double-click runs the full option pass again, so every flag is re-read from the list.
        Call CheckedListBoxOption_SelectedIndexChanged(sender, e)
    End Sub

    '''==============================================================================
    ''' <summary>
    ''' ファイルオプション処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckedListBoxOption_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CheckedListBoxOption.SelectedIndexChanged
        ' Each change rewrites every option flag from its item's check state, not only the item
        ' that changed. Items are matched by the key at the same index in Tag, and Option Compare
        ' Text makes that match ignore case.
        PfrmProcesName = "ファイルオプション処理"
        Try
            For i As Integer = 0 To CheckedListBoxOption.Items.Count - 1
                If CheckedListBoxOption.Tag(i) = "[ColAuto]" Then
                    '//----ファイルリストの列幅自動調整(i=(0))
                    If CheckedListBoxOption.GetItemChecked(i) = True Then
                        G_TssStr_FilesOption_ColumnAuto = G_TssStr_True
                    Else
                        G_TssStr_FilesOption_ColumnAuto = G_TssStr_False
                    End If
                End If
                If CheckedListBoxOption.Tag(i) = "[SubFldAdd]" Then
                    '//----サブフォルダーを含めて反映
                    If CheckedListBoxOption.GetItemChecked(i) = True Then
                        G_TssStr_FilesOption_SubFolderAdd = G_TssStr_True
                    Else
                        G_TssStr_FilesOption_SubFolderAdd = G_TssStr_False
                    End If
                End If
                If CheckedListBoxOption.Tag(i) = "[Exclusion]" Then
                    '//----ファイルの除外　（既に登録されているファイルは消去します）
                    If CheckedListBoxOption.GetItemChecked(i) = True Then
                        G_TssStr_FilesOption_Exclusion = G_TssStr_True
                    Else
                        G_TssStr_FilesOption_Exclusion = G_TssStr_False
                    End If
                End If
                If CheckedListBoxOption.Tag(i) = "[Preview]" Then
                    '//----プレビュー・ヘルプを使用する(46,276)
                    If CheckedListBoxOption.GetItemChecked(i) = True Then
                        G_TssStr_FilesOption_Preview = G_TssStr_True
                        ' PanelControl must run before LoadPreview, because LoadPreview returns at
                        ' once while Panel2MinSize is still 0.
                        Call PanelControl()         'プレビュー領域の制御
                        Call LoadPreview()
                    Else
                        G_TssStr_FilesOption_Preview = G_TssStr_False
                        Call PanelControl()         'プレビュー領域の制御
                        Call LoadPreviewClear()
                    End If
                    ' EnsureVisible scrolls the selected row back into view after the panel
                    ' resizes; any exception it throws is ignored.
                    Try
                        '２画面モード時に未選択状態の場合、First・End画面を表示してしまう（例外)が発生しても、処理・・・
                        If ListViewFiles.SelectedItems.Count > 0 Then ListViewFiles.EnsureVisible(ListViewFiles.SelectedItems.Item(0).Index)
                    Catch ex As Exception
                    End Try
                End If
                If CheckedListBoxOption.Tag(i) = "[TScr]" Then
                    '//----プレビュー・ヘルプのテキストの折り返し手動制御
                    If CheckedListBoxOption.GetItemChecked(i) = True Then
                        G_TssStr_FilesOption_PreviewTextScrolling = G_TssStr_True
                        ' Preview_ScrollBars is called in both branches, after the flag is set,
                        ' and applies the new wrapping setting.
                        Call Preview_ScrollBars()
                    Else
                        G_TssStr_FilesOption_PreviewTextScrolling = G_TssStr_False
                        Call Preview_ScrollBars()
                    End If
                End If
            Next i
            ' Column widths and the status bar are refreshed once, after every option has been
            ' applied.
            Call CalcFileCol_ListViewFiles()
            Call TssBar_PutMessageDef()
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
        ' This line is outside the Try, so the list is enabled again even after an error.
        CheckedListBoxOption.Enabled = True
    End Sub

    '''==============================================================================
    ''' <summary>
    ''' プレビュー領域の制御
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PanelControl()
        Try
            If G_TssStr_FilesOption_Preview = G_TssStr_True Then
                G_TssStr_FilesOption_Preview = G_TssStr_True
                Me.SplitContainer1.Panel2MinSize = Pint_PanelMinSize
                Me.SplitContainer1.Panel2.Show()
                ' -65535 means no splitter position has been saved, so the current position is
                ' kept.
                If G_TssInt_ScreenFilesSplit1 <> -65535 Then
                    Me.SplitContainer1.SplitterDistance = G_TssInt_ScreenFilesSplit1
                End If
                Me.SplitContainer1.IsSplitterFixed = False
            Else
                ' The splitter position is saved before hiding, so showing the panel again puts
                ' the splitter back there.
                G_TssInt_ScreenFilesSplit1 = Me.SplitContainer1.SplitterDistance
                G_TssStr_FilesOption_Preview = G_TssStr_False
                Me.SplitContainer1.Panel2MinSize = 0
                Me.SplitContainer1.Panel2.Hide()
                ' The splitter is moved to the container's full height and then fixed, and
                ' Panel2MinSize of 0 marks the preview as off for LoadPreview.
                Me.SplitContainer1.SplitterDistance = Me.SplitContainer1.Height
                Me.SplitContainer1.IsSplitterFixed = True
            End If
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, "プレビュー領域の制御")
        End Try
    End Sub
End Class
