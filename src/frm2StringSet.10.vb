' Handles the context-menu and button actions on the search-and-replace pattern list. These
' actions are undo and redo from saved snapshots, copying all rows or the selected row to the
' clipboard, pasting by insert or overwrite, and export to or import from tab-separated CSV files;
' the file also redraws line-break marks in four text boxes, swaps the left and right panes, and
' applies fonts. Undo and redo rebuild ListViewPattern from the top entry of a pair of parallel G_
' arrays and then pop that entry. Each change first saves the current list to the opposite or undo
' stack. After a change, PbleUser_ComboBoxType is set True around a direct call to
' ListViewPattern_SelectedIndexChanged and reset to False, so that handler treats the call as a
' user action. Option Compare Text makes the string comparisons here use text order rather than
' binary order.
Option Compare Text
Option Explicit On

Imports System.IO
Imports Microsoft.WindowsAPICodePack.Taskbar

Partial Public Class frm2StringSet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 右のConmenu「UNDO」選択処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ToolStrip_UNDO_Click(sender As System.Object, e As System.EventArgs) Handles ToolStrip_UNDO.Click
        Dim strProcName As String = "元に戻す"
        Try
            ' Index 0 of the undo arrays is never applied, so a UBound of 0 means the stack is
            ' empty. For example, with UBound 3 the snapshot at index 3 is pasted and the arrays
            ' then shrink to UBound 2.
            If UBound(G_strPatternList_UNDO) <= 0 Then
                TssBar_PutMessage("これ以上、元に戻せません。", Color.Orange)
                Exit Sub
            End If
            ' The current list is pushed onto the redo stack before anything changes. If that save
            ' returns False, the undo stops with the list untouched.
            If mdlClipBoard_PatternList_REDO_SAVE() = False Then Exit Sub
            ' strPatternに移動する現在の TopItem (表示されている上面の項目) の Index を取得
            Me.ListViewPattern.BeginUpdate()
            Dim intTopIndex As Integer = Me.ListViewPattern.TopItem.Index
            ' The list is emptied and the selection index reset so that the paste below rebuilds
            ' the whole list from the snapshot rather than merging into it.
            Me.ListViewPattern.Items.Clear()
            PintUser_PatternSelectIndex = 0
            mdlListView_TextList_DummyLineAddIns(ListViewPattern, True, 0)
            ' The top undo snapshot is pasted with the flags False and True. These are the same
            ' two flags that PasteProgram passes straight through as clipboard mode and row
            ' update.
            mdlClipBoard_Paste(False, True, G_strPatternList_UNDO(UBound(G_strPatternList_UNDO)), strProcName)
            Call Set_LineNo()
            ' 元の選択されていたアイテムを選択  貼り付けた、１行目を選択
            Try
                ' G_intPatternList_UNDO runs parallel to the string stack and holds the row that
                ' was selected when the snapshot was taken. A negative value is clamped to 0.
                Dim L_intNumber As Integer = CInt(G_intPatternList_UNDO(UBound(G_intPatternList_UNDO)))
                If L_intNumber < 0 Then L_intNumber = 0
                Me.ListViewPattern.Items(L_intNumber).Selected = True
            Catch ex As Exception
                ' If the stored row is past the end, for example row 12 when only 5 rows were
                ' pasted, the first row is selected instead. If the list has no rows, this line
                ' throws and control goes to the outer Catch.
                Me.ListViewPattern.Items(0).Selected = True
            End Try
            Try
                ' The selection handler is run directly, with the flag marking the call as a user
                ' action. Any error from the handler is swallowed, so it cannot block the pop
                ' below.
                PbleUser_ComboBoxType = True    ' 1:利用者操作
                ListViewPattern_SelectedIndexChanged(sender, e)
            Catch ex As Exception
            End Try
            ' The flag is reset outside the Try so that it is back to system operation even when
            ' the handler threw.
            PbleUser_ComboBoxType = False   ' 0:システム操作
            Call mdlClipBoard_PatternEnsureVisible()

            ' The pop runs only after the paste and selection have succeeded. Both arrays shrink
            ' by one together, which keeps the snapshot text and its selected row at the same
            ' index.
            ReDim Preserve G_strPatternList_UNDO(UBound(G_strPatternList_UNDO) - 1)
            ReDim Preserve G_intPatternList_UNDO(UBound(G_intPatternList_UNDO) - 1)
            ' The history counters are refreshed after the pop so that they reflect the new stack
            ' depths.
            Call mdlClipBoard_HistoryCount()

            TssBar_PutMessage("検索と置換のパターンリストを元に戻しました。", Drawing.Color.Empty)
            Me.ListViewPattern.EndUpdate()
        Catch ex As Exception
            ' EndUpdate is repeated here so that a failure after BeginUpdate does not leave the
            ' list with drawing suspended.
            Me.ListViewPattern.EndUpdate()
            Call mdlMain_Error(Me, ex, strProcName)
        End Try
    End Sub

    ''' <summary>
    ''' 右のConmenu「REDO」選択処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ToolStrip_REDO_Click(sender As System.Object, e As System.EventArgs) Handles ToolStrip_REDO.Click
        Dim strProcName As String = "やり直し"
        Try
            ' This mirrors ToolStrip_UNDO_Click with the stacks swapped. A UBound of 0 means
            ' nothing to redo, the current list is saved to the undo stack, and the top redo
            ' snapshot is applied and then popped.
            If UBound(G_strPatternList_REDO) <= 0 Then
                TssBar_PutMessage("これ以上、やり直しできません。", Color.Orange)
                Exit Sub
            End If
            ' If saving the current list as an undo entry fails, the redo stops before the list is
            ' cleared.
            If mdlClipBoard_PatternList_UNDO_SAVE() = False Then Exit Sub
            ' strPatternに移動する現在の TopItem (表示されている上面の項目) の Index を取得
            Me.ListViewPattern.BeginUpdate()
            Dim intTopIndex As Integer = Me.ListViewPattern.TopItem.Index
            Me.ListViewPattern.Items.Clear()
            PintUser_PatternSelectIndex = 0
            mdlListView_TextList_DummyLineAddIns(ListViewPattern, True, 0)
            mdlClipBoard_Paste(False, True, G_strPatternList_REDO(UBound(G_strPatternList_REDO)), strProcName)
            Call Set_LineNo()
            ' 元の選択されていたアイテムを選択  貼り付けた、１行目を選択
            Try
                ' This restores the selected row stored with the redo snapshot. It falls back to
                ' row 0 when that row is out of range.
                Dim L_intNumber As Integer = CInt(G_intPatternList_REDO(UBound(G_intPatternList_REDO)))
                If L_intNumber < 0 Then L_intNumber = 0
                Me.ListViewPattern.Items(L_intNumber).Selected = True
            Catch ex As Exception
                Me.ListViewPattern.Items(0).Selected = True
            End Try
            Try
                PbleUser_ComboBoxType = True    ' 1:利用者操作
                ListViewPattern_SelectedIndexChanged(sender, e)
            Catch ex As Exception
            End Try
            PbleUser_ComboBoxType = False   ' 0:システム操作
            Call mdlClipBoard_PatternEnsureVisible()
            ' Both redo arrays are popped together, and only after a successful apply, so they
            ' stay parallel.
            ReDim Preserve G_strPatternList_REDO(UBound(G_strPatternList_REDO) - 1)
            ReDim Preserve G_intPatternList_REDO(UBound(G_intPatternList_REDO) - 1)
            Call mdlClipBoard_HistoryCount()
            TssBar_PutMessage("検索と置換のパターンリストをやり直ししました。", Drawing.Color.Empty)
            Me.ListViewPattern.EndUpdate()
        Catch ex As Exception
            Me.ListViewPattern.EndUpdate()
            Call mdlMain_Error(Me, ex, strProcName)
        End Try
    End Sub

    ''' <summary>
    ''' 右のConmenu「コピー(すべての行)」選択処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ToolStrip_PatternCopy_Click(sender As System.Object, e As System.EventArgs) Handles ToolStrip_PatternCopy.Click
        Dim CstrProcName As String = "検索と置換のパターンリストの行をコピー（すべての行）"    ' 処理場所（関数・サブルーチン）
        Try
            ' The clipboard is cleared before the copy is built. If mdlClipBoard_Copy returns an
            ' empty string, the method exits and the clipboard is left empty.
            Windows.Forms.Clipboard.Clear()     ' クリップボードをクリア
            Dim L_strClipBoard As String
            ' The range 0 to Count-1 covers every row. With an empty list the range becomes 0 to
            ' -1.
            L_strClipBoard = mdlClipBoard_Copy(True, True, "コピー（すべての行）",
                                               0, ListViewPattern.Items.Count - 1)
            If L_strClipBoard = "" Then Exit Sub
            Windows.Forms.Clipboard.Clear()     ' クリップボードをクリア
            Windows.Forms.Clipboard.SetText(L_strClipBoard)       ' クリップボードに貼り付け
            TssBar_PutMessage("検索と置換のパターンリストの行のすべてをコピーしました。", Drawing.Color.Empty)
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, CstrProcName)   ' エラー処理
        End Try
    End Sub

    ''' <summary>
    ''' 右のConmenu「選択行のみ」選択処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ToolStrip_PatternCopyOne_Click(sender As System.Object, e As System.EventArgs) Handles ButtonPatternCopyPaste_Copy.Click, ToolStrip_PatternCopyOne.Click
        Dim CstrProcName As String = "検索と置換のパターンリストの行をコピー（選択行のみ）"    ' 処理場所（関数・サブルーチン）
        Call TssBar_PutMessageDef()
        Try
            ' Without a selected row the copy is refused with a message, and the clipboard is not
            ' touched.
            If ListViewPattern.SelectedItems.Count = 0 Then
                MsgBox("検索と置換のパターンリストの行を選択してください。", MsgBoxStyle.Exclamation, G_Title & CstrProcName)
                Exit Sub
            End If
            Dim L_strClipBoard As String
            ' Both range bounds are the index of SelectedItems(0), so only the first selected row
            ' is copied even when several are selected. The second flag is False here, while the
            ' copy of all rows passes True.
            L_strClipBoard = mdlClipBoard_Copy(True, False, "（選択行のみ）",
                                               ListViewPattern.SelectedItems(0).Index, ListViewPattern.SelectedItems(0).Index)
            If L_strClipBoard = "" Then Exit Sub
            Windows.Forms.Clipboard.Clear()     ' クリップボードをクリア
            Windows.Forms.Clipboard.SetText(L_strClipBoard)       ' クリップボードに貼り付け
            TssBar_PutMessage("検索と置換のパターンリストの選択行をコピーしました。", Drawing.Color.Empty)
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, CstrProcName)   ' エラー処理
        End Try
    End Sub

    ''' <summary>
    ''' 右のConmenu「貼り付け(挿入)」選択処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ToolStrip_PatternInsert_Click(sender As System.Object, e As System.EventArgs) Handles ButtonPatternCopyPaste_Insert.Click, ToolStrip_PatternInsert.Click
        Call TssBar_PutMessageDef()
        ' Passes True and False, which by PasteProgram's parameter notes means pasting from the
        ' clipboard as an insert.
        Call PasteProgram(True, False, "貼り付け(挿入)", sender, e)
    End Sub

    ''' <summary>
    ''' 右のConmenu「貼り付け(上書)」選択処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ToolStrip_PatternUpdate_Click(sender As System.Object, e As System.EventArgs) Handles ToolStrip_PatternUpdate.Click, ButtonPatternCopyPaste_Update.Click
        Call TssBar_PutMessageDef()
        ' Passes True and True, which by PasteProgram's parameter notes means pasting from the
        ' clipboard as an overwrite of rows.
        Call PasteProgram(True, True, "貼り付け(上書)", sender, e)
    End Sub

    ''' <summary>
    ''' 右のConmenu「エクスポート」選択処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ToolStrip_PatternExp_Click(sender As System.Object, e As System.EventArgs) Handles ToolStrip_PatternExp.Click
        Dim CstrProcName As String = "検索と置換のパターンリストをエクスポート"    ' 処理場所（関数・サブルーチン）
        Try
            Dim L_strClipBoard As String = ""
            ' The export text is built from all rows before the dialog is shown, so it is built
            ' even when the save is cancelled. The first flag is False here, while the clipboard
            ' copies pass True.
            L_strClipBoard = mdlClipBoard_Copy(False, True, "エクスポート",
                                               0, ListViewPattern.Items.Count - 1)
            Dim saveFileDialogG As New SaveFileDialog()    ' ファイル選択クラスのインスタンス作成
            Dim L_strSelectFileName As String   ' ファイル名
            L_strSelectFileName = ""
            saveFileDialogG.Title = CstrProcName                                    ' ダイアログのタイトルを指定
            saveFileDialogG.InitialDirectory = G_TssStr_PatternClipBoard_Folder     ' 初期表示するディレクトリ
            saveFileDialogG.FileName = ""                                           ' デフォルト表示のファイル名
            saveFileDialogG.Filter = "CSVファイル タブ区切り (*.csv)|*.csv"     ' ファイルフィルター設定
            saveFileDialogG.FilterIndex = 0                                          ' 何番目のファイルタイプをデフォルト選択するか
            ' Only an OK result sets the file name and remembers its folder. That folder is shared
            ' with the import dialog as its starting directory.
            If saveFileDialogG.ShowDialog() = System.Windows.Forms.DialogResult.OK Then  ' ダイアログボックスを表示する
                L_strSelectFileName = saveFileDialogG.FileName  ' [OK] ボタンをクリックしたときの処理
                ' 選択したディレクトリを記憶
                G_TssStr_PatternClipBoard_Folder = System.IO.Path.GetDirectoryName(L_strSelectFileName)
            End If
            saveFileDialogG.Dispose()     ' 開放
            '
            If L_strSelectFileName = "" Then Exit Sub
            ' Append is False, so an existing file is overwritten. The encoding comes from the
            ' code page in G_TssInt_CsvLogCodePage.
            Using SW As StreamWriter = New StreamWriter(L_strSelectFileName, False,
                                                        mdlTssEngineOption_UtfBom_GetEncoding(G_TssInt_CsvLogCodePage, ""))
                SW.Write(L_strClipBoard)
                SW.Close()
                SW.Dispose()
            End Using
            TssBar_PutMessage(CstrProcName & "しました。", Drawing.Color.Empty)
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, CstrProcName)   ' エラー処理
        End Try
    End Sub

    ''' <summary>
    ''' 右のConmenu「インポート」選択処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ToolStrip_PatternImp_Click(sender As System.Object, e As System.EventArgs) Handles ToolStrip_PatternImp.Click
        Dim CstrProcName As String = "検索と置換のパターンリストをインポート"    ' 処理場所（関数・サブルーチン）
        Try
            Dim openFileDialogG As New OpenFileDialog   ' ファイル選択クラスのインスタンス作成
            Dim L_strSelectFileName As String           ' ファイル名
            L_strSelectFileName = ""                    ' インポートファイル名
            openFileDialogG.Title = CstrProcName                                    ' ダイアログのタイトルを指定
            openFileDialogG.InitialDirectory = G_TssStr_PatternClipBoard_Folder        ' 初期表示するディレクトリ
            openFileDialogG.FileName = ""                                           ' デフォルト表示のファイル名
            openFileDialogG.Filter = "CSVファイル タブ区切り (*.csv)|*.csv"     ' ファイルフィルター設定
            openFileDialogG.FilterIndex = 0                                          ' 何番目のファイルタイプをデフォルト選択するか
            openFileDialogG.Multiselect = False                                     ' 複数のファイル名を同時に選択できるようにするか
            If openFileDialogG.ShowDialog = System.Windows.Forms.DialogResult.OK Then  ' [OK] ボタンをクリックしたときの処理
                L_strSelectFileName = openFileDialogG.FileName
                ' 選択したディレクトリを記憶
                G_TssStr_PatternClipBoard_Folder = System.IO.Path.GetDirectoryName(L_strSelectFileName)
            End If
            openFileDialogG.Dispose()     ' 開放
            '
            Dim L_intCodePage As Integer
            Dim L_strAllText As String
            If L_strSelectFileName <> "" Then
                Dim L_strEncodeName As String = "" : Dim L_bleBom As New Boolean
                ' The file's code page is detected first so that the reader below decodes it with
                ' the matching encoding. The BOM flag and encoding name are filled in by
                ' reference.
                L_intCodePage = mdlTssEngine_GetFileCodePage(L_strSelectFileName,
                                                             L_strEncodeName, "", L_bleBom)
                ' A code page of 0 means detection failed, and the import is refused before the
                ' list is touched.
                If L_intCodePage = 0 Then
                    MsgBox("コードページが判定できないので読み込めません。", MsgBoxStyle.Exclamation, G_Title & CstrProcName)
                    Exit Sub
                End If
                L_strAllText = ""
                Try
                    Using SR As StreamReader = New StreamReader(L_strSelectFileName,
                                                                mdlTssEngineOption_UtfBom_GetEncoding(L_intCodePage, ""))
                        L_strAllText = SR.ReadToEnd
                        SR.Close()
                        SR.Dispose()
                    End Using
                Catch ex As Exception
                    ' Any read error is reported with the same "not found" message, and the import
                    ' stops before the list is touched.
                    MsgBox(L_strSelectFileName & " が見つかりません", MsgBoxStyle.Exclamation, G_Title & CstrProcName)
                    Exit Sub
                End Try


                ' 貼り付け（上書）処理
                Call mdlClipBoard_PatternList_UNDO_SAVE()
                ListViewPattern.BeginUpdate()
                ' The whole file text is pasted with both flags False.
                Call mdlClipBoard_Paste(False, False, L_strAllText, CstrProcName)
                Call Set_LineNo()
                TssBar_PutMessage(CstrProcName & "しました。", Drawing.Color.Empty)
            End If

            ' These lines run whether or not a file was chosen, so the selection handler is
            ' refreshed even on cancel.
            PbleUser_ComboBoxType = True
            Call ListViewPattern_SelectedIndexChanged(sender, e)
            PbleUser_ComboBoxType = False
            ListViewPattern.EndUpdate()
        Catch ex As Exception
            ListViewPattern.EndUpdate()
            ' The refresh in the error path has its own Try so that a second failure cannot
            ' replace the original exception passed to mdlMain_Error.
            Try
                PbleUser_ComboBoxType = True
                ListViewPattern_SelectedIndexChanged(sender, e)
            Catch exInEx As Exception
            End Try
            PbleUser_ComboBoxType = False
            Call mdlMain_Error(Me, ex, CstrProcName)   ' エラー処理
        End Try
    End Sub

    ''' <summary>
    ''' パターンリストの右クリック表示処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ListViewPattern_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles ListViewPattern.MouseClick
        Dim CstrProcName As String = "パターンリストの右クリック"
        Call TssBar_PutMessageDef()
        Try
            ' The context menu opens only on a right-click while at least one row is selected. A
            ' right-click with no selection does nothing.
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If ListViewPattern.SelectedItems.Count = 0 Then
                Else
                    Me.ContextMenuStripPattern.Show(ListViewPattern, e.X, e.Y)
                End If
            End If
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)   ' エラー処理
        End Try
    End Sub

    ''' <summary>
    ''' 貼り付け処理
    ''' </summary>
    ''' <param name="bleClipboardMode"></param> TRUE-クリップボード FALSE-システム内
    ''' <param name="bleRowUpdate"></param> TRUE-上書き貼り付け FALSE-挿入貼り付け
    ''' <param name="strSubTitle"></param>
    Public Sub PasteProgram(ByRef bleClipboardMode As Boolean,
                            ByRef bleRowUpdate As Boolean,
                            ByVal strSubTitle As String,
                            sender As System.Object, e As System.EventArgs)
        Const strProcName As String = "検索と置換のパターンリストの"
        Dim strName As String = strProcName & strSubTitle
        Dim strMsg As String = ""
        Dim strColor As Color = Color.Empty
        Try
            ' An empty clipboard text skips the undo save and the paste, and instead reports an
            ' orange message. The refresh and message lines below run in both cases.
            If Windows.Forms.Clipboard.GetText() <> "" Then
                Call mdlClipBoard_PatternList_UNDO_SAVE()
                ListViewPattern.BeginUpdate()
                ' The two flags are passed through unchanged. strName joins the fixed prefix and
                ' the caller's subtitle, and the same text is used in the success message and in
                ' error reports.
                Call mdlClipBoard_Paste(bleClipboardMode, bleRowUpdate, Windows.Forms.Clipboard.GetText, strName)
                Call Set_LineNo()
                strMsg = strName & "しました。"
            Else
                strMsg = "クリップボードから貼り付けできませんでした。"
                strColor = Color.Orange
            End If

            ' The selection handler is re-run as a user action so that the detail fields follow
            ' the list after the paste.
            PbleUser_ComboBoxType = True    ' 1:利用者操作
            Call ListViewPattern_SelectedIndexChanged(sender, e)
            PbleUser_ComboBoxType = False   ' 0:システム操作
            Call TssBar_PutMessage(strMsg, strColor)
            Call ListViewPattern.EndUpdate()
        Catch ex As Exception
            ListViewPattern.EndUpdate()
            ' The refresh in the error path is wrapped so that its own failure cannot mask the
            ' paste error.
            Try
                PbleUser_ComboBoxType = True
                Call ListViewPattern_SelectedIndexChanged(sender, e)
            Catch exInEx As Exception
            End Try
            PbleUser_ComboBoxType = False
            Call mdlMain_Error(Me, ex, strName)
        End Try
    End Sub

    ''' <summary>
    ''' 改行マーク置換
    ''' </summary>
    Private Sub Put_3EnterMark(ByRef intIndex As Integer)
        Try
            ' This is always 0 here, which by the legend means drawing. Indexes 1 to 4 select the
            ' text box and its element of GblePutTextBoxEnterMark, and any other index does
            ' nothing.
            Dim L_intNoKeyupMark As Integer = 0 ' 0:描画 1:別の入力 2:（キーup, down）複数かも？ 3:（キーup, down）改行
            Select Case intIndex
                Case 1
                    Call PutTextBoxEnterMark(TextBoxSearch, GblePutTextBoxEnterMark(1), L_intNoKeyupMark)
                Case 2
                    Call PutTextBoxEnterMark(TextBoxSubst, GblePutTextBoxEnterMark(2), L_intNoKeyupMark)
                Case 3
                    Call PutTextBoxEnterMark(TextBoxTest, GblePutTextBoxEnterMark(3), L_intNoKeyupMark)
                Case 4
                    Call PutTextBoxEnterMark(TextBoxTestAns, GblePutTextBoxEnterMark(4), L_intNoKeyupMark)
            End Select
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, "改行マークの表示")
        End Try
    End Sub
    ''' <summary>
    ''' （文字列設定 設定画面の入力工程）検索した文字列表示改行マーク描画
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxSearch_Painted(sender As Object, e As PaintEventArgs) Handles TextBoxSearch.Painted
        ' Each text box redraws its marks after it is painted, after key release, on mouse down,
        ' and on mouse move while a button is held. The number passed selects the box in
        ' Put_3EnterMark.
        Call Put_3EnterMark(1)
    End Sub
    ''' <summary>
    ''' （文字列設定 設定画面の入力工程）置換後文字列描画
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxSubst_Painted(sender As Object, e As PaintEventArgs) Handles TextBoxSubst.Painted
        Call Put_3EnterMark(2)
    End Sub

    ''' <summary>
    ''' （文字列設定 設定画面の入力工程）置換前文字列表示改行描画
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxTest_Painted(sender As Object, e As PaintEventArgs) Handles TextBoxTest.Painted
        Call Put_3EnterMark(3)
    End Sub

    ''' <summary>
    ''' （文字列設定 設定画面の入力工程）置換後文字列表示改行描画
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxTestAns_Painted(sender As Object, e As PaintEventArgs) Handles TextBoxTestAns.Painted
        Call Put_3EnterMark(4)
    End Sub

    ''' <summary>
    ''' （文字列設定 設定画面の入力工程）検索した文字列表示改行描画up
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxSearch_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBoxSearch.KeyUp
        Call Put_3EnterMark(1)
    End Sub

    ''' <summary>
    ''' （文字列設定 設定画面の入力工程）置換後文字列描画
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxSubst_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBoxSubst.KeyUp
        Call Put_3EnterMark(2)
    End Sub

    ''' <summary>
    ''' （文字列設定 設定画面の入力工程）置換前文字列表示改行描画up
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxTest_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBoxTest.KeyUp
        Call Put_3EnterMark(3)
    End Sub

    ''' <summary>
    ''' （文字列設定 設定画面の入力工程）置換後文字列表示改行描画up
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxTestAns_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBoxTestAns.KeyUp
        Call Put_3EnterMark(4)
    End Sub

    ''' <summary>
    ''' （文字列設定 設定画面の入力工程）検索した文字列表示改行押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxSearch_MouseDown(sender As Object, e As MouseEventArgs) Handles TextBoxSearch.MouseDown
        Call Put_3EnterMark(1)
    End Sub

    ''' <summary>
    ''' （文字列設定 設定画面の入力工程）置換後文字列表示改行押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxSubst_MouseDown(sender As Object, e As MouseEventArgs) Handles TextBoxSubst.MouseDown
        Call Put_3EnterMark(2)
    End Sub

    ''' <summary>
    ''' （文字列設定 設定画面の入力工程）置換前文字列表示改行押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxTest_MouseDown(sender As Object, e As MouseEventArgs) Handles TextBoxTest.MouseDown
        Call Put_3EnterMark(3)
    End Sub

    ''' <summary>
    ''' （文字列設定 設定画面の入力工程）置換後文字列表示改行押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxTestAns_MouseDown(sender As Object, e As MouseEventArgs) Handles TextBoxTestAns.MouseDown
        Call Put_3EnterMark(4)
    End Sub

    ''' <summary>
    ''' （文字列設定 設定画面の入力工程）検索した文字列表示改行押下move
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxSearch_MouseMove(sender As Object, e As MouseEventArgs) Handles TextBoxSearch.MouseMove
        ' The redraw on mouse move happens only while a button is held, such as during a drag
        ' selection. Plain hovering does not trigger it.
        If e.Button <> MouseButtons.None Then
            Call Put_3EnterMark(1)
        End If
    End Sub

    ''' <summary>
    ''' （文字列設定 設定画面の入力工程）置換後文字列表示改行押下move
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxSubst_MouseMove(sender As Object, e As MouseEventArgs) Handles TextBoxSubst.MouseMove
        If e.Button <> MouseButtons.None Then
            Call Put_3EnterMark(2)
        End If
    End Sub

    ''' <summary>
    ''' （文字列設定 設定画面の入力工程）置換前文字列表示改行押下move
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxTest_MouseMove(sender As Object, e As MouseEventArgs) Handles TextBoxTest.MouseMove
        If e.Button <> MouseButtons.None Then
            Call Put_3EnterMark(3)
        End If
    End Sub

    ''' <summary>
    ''' （文字列設定 設定画面の入力工程）置換後文字列表示改行押下move
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBoxTestAns_MouseMove(sender As Object, e As MouseEventArgs) Handles TextBoxTestAns.MouseMove
        If e.Button <> MouseButtons.None Then
            Call Put_3EnterMark(4)
        End If
    End Sub

    ''' <summary>
    ''' 検索と置換の左右を入れ替える
    ''' </summary>
    Public Sub StringSetScreenSwap()
        Const strProcName As String = "検索と置換の文字列設定画面の左右を入れ替える"
        Try
            ' While the form is minimized, the method returns before any control is moved or
            ' resized.
            If Me.WindowState = FormWindowState.Minimized Then Exit Sub
            ' When the setting equals G_TssStr_False, the editor panes move to the left panel and
            ' the pattern list moves to the right. Otherwise the list goes left and the editor
            ' goes right. Both controls are removed first so that each panel is empty before the
            ' other control is added.
            If G_TssStr_StringSetScreenSwap = G_TssStr_False Then
                SplitContainerMain.Panel1.Controls.Remove(GroupBoxList)
                SplitContainerMain.Panel2.Controls.Remove(SplitContainerRight)
                ' 左:検索と置換('TextBoxSearch.Text)に入り中身を記述する
                SplitContainerMain.Panel1.Controls.Add(SplitContainerRight)
                ' 右:操作方法を記述する
                SplitContainerMain.Panel2.Controls.Add(GroupBoxList)
                GroupBoxList.Location = New Point(3, 3)
                ' The list box fills the right panel, which is the container width minus the
                ' splitter distance, less a 12-pixel margin scaled by DPI. For example, with width
                ' 1000, splitter 600 and DpiX 144, the width is 400 - 18 = 382.
                GroupBoxList.Width = CInt((SplitContainerMain.Size.Width - SplitContainerMain.SplitterDistance) - 12 * GetScreenDpiX() / 96)
                ' In both layouts the panel that holds GroupBoxList is made the fixed panel of
                ' SplitContainerMain. That panel is Panel2 here and Panel1 below, so the list
                ' keeps its width when the form is resized.
                SplitContainerRightUpDown.FixedPanel = FixedPanel.Panel1
                SplitContainer1.FixedPanel = FixedPanel.Panel1
                SplitContainerRight.FixedPanel = FixedPanel.Panel1
                SplitContainerMain.FixedPanel = FixedPanel.Panel2
            Else
                SplitContainerMain.Panel1.Controls.Remove(SplitContainerRight)
                SplitContainerMain.Panel2.Controls.Remove(GroupBoxList)
                ' 左:操作方法を記述する
                SplitContainerMain.Panel1.Controls.Add(GroupBoxList)
                ' 右:検索と置換('TextBoxSearch.Text)に入り中身を記述する
                SplitContainerMain.Panel2.Controls.Add(SplitContainerRight)
                GroupBoxList.Location = New Point(3, 3)
                ' With the list on the left, its width is the splitter distance less a 10-pixel
                ' margin scaled by DPI. For example, a splitter distance of 300 at DpiX 96 gives
                ' 290.
                GroupBoxList.Width = CInt((SplitContainerMain.SplitterDistance) - 10 * GetScreenDpiX() / 96)
                SplitContainerRightUpDown.FixedPanel = FixedPanel.Panel1
                SplitContainer1.FixedPanel = FixedPanel.Panel1
                SplitContainerRight.FixedPanel = FixedPanel.Panel1
                SplitContainerMain.FixedPanel = FixedPanel.Panel1
            End If
            ' The list view is a further 14 DPI-scaled pixels narrower than its group box. The
            ' combo box is an unscaled 5 pixels narrower than the list view.
            ListViewPattern.Width = CInt(GroupBoxList.Width - 14 * GetScreenDpiX() / 96)
            ComboBoxTextList.Width = ListViewPattern.Width - 5
            ' The form's resize handler is run with no sender or arguments so that the rest of the
            ' layout follows the new widths.
            Call Me.frmStringSet_Resize(Nothing, Nothing)
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, strProcName)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' 画面の横方向DPIを取得
    ''' </summary>
    Private Function GetScreenDpiX() As Single
        ' 96 is the baseline Windows DPI, so callers divide DpiX by 96 to get a scale factor, for
        ' example 120 / 96 = 1.25. A new Graphics object is created on each call and disposed by
        ' Using.
        Using g As Graphics = Me.CreateGraphics()
            Return g.DpiX
        End Using
    End Function

    ''' <summary>
    ''' The four text boxes share the font name with the search font size, and the pattern list uses
    ''' its own size. Both sizes are strings converted with CSng. If a conversion or font creation
    ''' throws, the error is swallowed, and controls after the failing line keep their old font.
    ''' </summary>
    Private Sub SetFontNameSize()
        Try
            TextBoxSearch.Font = New Font(G_TssStr_BaseFont_Name, CSng(G_TssStr_TextSearchFont_Size))
            TextBoxSubst.Font = New Font(G_TssStr_BaseFont_Name, CSng(G_TssStr_TextSearchFont_Size))
            TextBoxTest.Font = New Font(G_TssStr_BaseFont_Name, CSng(G_TssStr_TextSearchFont_Size))
            TextBoxTestAns.Font = New Font(G_TssStr_BaseFont_Name, CSng(G_TssStr_TextSearchFont_Size))
            ListViewPattern.Font = New Font(G_TssStr_BaseFont_Name, CSng(G_TssStr_PatternListFont_Size))
        Catch ex As Exception
        End Try
    End Sub
End Class
