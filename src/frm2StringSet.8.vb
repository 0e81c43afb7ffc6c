' Handles the buttons of a form that edits a list of search-and-replace patterns and tests them on
' sample text. The test buttons choose which pattern rows to check through PatternTestAndSet.
' Test_Run then sends the sample through a text replacement stage and a binary replacement stage
' and writes the outcome to the result box. The open button saves that result to a timestamped
' HTML file and hands it to a chosen program. Other handlers set the shared assist mode and title
' before showing the input-assist form, move a pattern row up or down, and create a new named
' pattern list; most steps report through PfrmProcesName, which titles their message boxes and
' error reports.
Option Compare Text
Option Explicit On  '個別箇所で警告を出すための設定

Partial Public Class frm2StringSet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the current test result text to an HTML file and opens it with the program picked in
    ''' ComboBoxOpen. The file name carries a timestamp to the second, so each click writes a new
    ''' file rather than overwriting an earlier one.
    ''' </summary>
    Private Sub ButtonOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpen.Click
        PfrmProcesName = ComboBoxOpen.Text & "で開く"      '処理名を記憶
        TssBar_PutMessageDef()  'デフォルトのメッセージを表示
        Try
            Dim bytCP As Integer
            Dim strFil As String
            Dim matches As System.Text.RegularExpressions.MatchCollection
            Dim strCharset As String
            Dim objEnc As System.Text.Encoding
            Dim ex As Exception
            Dim strMsg As String
            Dim c As Color

            strFil = ""
            PstrUser_TesFolder = "" '2020.03.29 つねにワークフォルダを使用するように修正
            If PstrUser_TesFolder = "" Then
                'デフォルトのテスト結果
                strFil = mdlFileIO_GetAppPath_Work() & "\TextSS.net テスト結果(" & Date.Now.ToString("yyyyMMddHHmmss") & ").html" 'UTF-8 BOM無
            Else
                'テスト対象ファイルのフォルダ
                strFil = System.IO.Path.GetDirectoryName(PstrUser_TesFolder) & "\TextSS.net テスト結果(" & Date.Now.ToString("yyyyMMddHHmmss") & ").html" 'UTF-8 BOM無
            End If
            ' ComboBoxTestAnsCP.Tag holds the code pages in the same order as the combo items, so
            ' SelectedIndex picks the matching one. Index 0 is the automatic entry, which is
            ' resolved from the HTML itself below.
            bytCP = CInt(ComboBoxTestAnsCP.Tag(ComboBoxTestAnsCP.SelectedIndex)) 'テスト結果のコードページ取得
            If ComboBoxTestAnsCP.SelectedIndex = 0 Then
                'テスト結果が[自動判定]の場合、<head>タグのcharset取得し、コードページを求める
                bytCP = 0
                ' Only the first match is used. For example, content="text/html;
                ' charset=Shift_JIS" captures Shift_JIS, and the closing quote satisfies the
                ' trailing character class before the >.
                matches = System.Text.RegularExpressions.Regex.Matches(Trim(TextBoxTestAns.Text), "<meta[\s\t]+[^>]*charset[\s\t]*=[""\s\t]*([\w()-]+)[""\s\t\w()=-]+>", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                strCharset = "" 'charset
                If matches.Count > 0 Then
                    strCharset = matches.Item(0).Groups(1).Value
                    Try
                        ' An unknown charset name makes GetEncoding throw; the empty catch leaves
                        ' bytCP at 0, so the warning below fires instead of an exception.
                        objEnc = System.Text.Encoding.GetEncoding(strCharset)
                        bytCP = objEnc.WindowsCodePage
                    Catch ex
                    End Try
                End If
                ' Reached with 0 only in the automatic case: either no meta tag matched or its
                ' charset name could not be turned into a code page. The method stops before any
                ' file is written.
                If bytCP = 0 Then
                    strMsg = "Metaタグでコードページが判定できません。" & vbCrLf & "[ charset = " & strCharset & " ]"
                    MsgBox(strMsg, MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                    c = System.Drawing.Color.Red
                    Call TssBar_PutMessage(strMsg, c)
                    Return
                End If
            End If

            Try
                'テスト結果ファイル
                Using sw As New IO.StreamWriter(strFil, False, mdlTssEngineOption_UtfBom_GetEncoding(bytCP, " BOM無"))
                    sw.Write(TextBoxTestAns.Text)
                End Using
            Catch ex
                ' If the first write fails, the file is written again into the work folder under a
                ' fresh timestamp. A second failure is not caught here and goes to the outer
                ' handler.
                strFil = mdlFileIO_GetAppPath_Work() & "\TextSS.net テスト結果(" & Date.Now.ToString("yyyyMMddHHmmss") & ").html"
                Using sw As New IO.StreamWriter(strFil, False, mdlTssEngineOption_UtfBom_GetEncoding(bytCP, " BOM無"))
                    sw.Write(TextBoxTestAns.Text)
                End Using
            End Try
            '終了処理で削除するファイル名をArrayListに追加(ArrayListでないと複雑な処理になる)
            ' It is added before the program is chosen, so the early returns below leave no file behind.
            G_TssStr_CannotDeletefile.Add(strFil)

            Dim blnOK As Boolean
            blnOK = False
            ' The selected index picks the opener; an index outside 0 to 4 writes the file and
            ' opens nothing.
            Select Case ComboBoxOpen.SelectedIndex
                Case 0  '0=[TextSSで開く]
                    ' The path is handed over through the shared G_TssTssOpen_FileName before
                    ' Show, so frmText can find it when it opens. The new form takes this form's
                    ' position, size and window state.
                    G_TssTssOpen_FileName = strFil
                    frmText.Location = New System.Drawing.Point(Me.Location.X, Me.Location.Y)
                    frmText.Size = New System.Drawing.Point(Me.Size.Width, Me.Size.Height)
                    frmText.WindowState = Me.WindowState
                    frmText.Show()
                    frmText.Focus()
                Case 1  '1=[メモ帳で開く]
                    ' The path is wrapped in double quotes (Chr(34)) because the generated name
                    ' contains spaces and parentheses.
                    System.Diagnostics.Process.Start("notepad.exe", Chr(34) & strFil & Chr(34))
                Case 2  '2=[標準関連付けで開く]
                    System.Diagnostics.Process.Start(Chr(34) & strFil & Chr(34))
                Case 3  '3=[ユーザー指定アプリケーション１で開く]
                    ' Each user application is checked twice: first that a path is configured,
                    ' then that the file exists. Either failure returns after the file has already
                    ' been written and listed.
                    If G_TssStr_RclickUserApp1 = "" Then
                        MsgBox("ユーザー指定のアプリケーション１が設定されていません。", MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                        Return
                    End If
                    If System.IO.File.Exists(G_TssStr_RclickUserApp1) = False Then
                        MsgBox("ユーザー指定のアプリケーション１が存在しません。", MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                        Return
                    End If
                    System.Diagnostics.Process.Start(G_TssStr_RclickUserApp1, Chr(34) & strFil & Chr(34))
                Case 4  '4=[ユーザー指定アプリケーション２で開く]
                    If G_TssStr_RclickUserApp2 = "" Then
                        MsgBox("ユーザー指定のアプリケーション２が設定されていません。", MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                        Return
                    End If
                    If System.IO.File.Exists(G_TssStr_RclickUserApp2) = False Then
                        MsgBox("ユーザー指定のアプリケーション２が存在しません。", MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                        Return
                    End If
                    System.Diagnostics.Process.Start(G_TssStr_RclickUserApp2, Chr(34) & strFil & Chr(34))
            End Select
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the shared G_Assist_Mode and G_Assist_Title from the replacement type text, then
    ''' reopens the assist form. Types not listed leave both globals as they were from the last
    ''' call.
    ''' </summary>
    Private Sub ButtonSearchHojyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearchHojyo.Click
        PfrmProcesName = "入力補助(検索する文字列)"      '処理名を記憶
        TssBar_PutMessageDef()  'デフォルトのメッセージを表示
        Try
            Select Case ComboBoxType.Text
                Case "文字列の置換(ワイルドカード)"                    '3
                    G_Assist_Mode = 3
                    G_Assist_Title = "入力補助 検索側ワイルドカード"
                Case "文字列の置換(正規表現)"                              '6
                    G_Assist_Mode = 6
                    G_Assist_Title = "入力補助 検索パターン"
                Case "バイナリー置換"                                  '8
                    G_Assist_Mode = 8
                    G_Assist_Title = "入力補助 検索側バイナリー書式"
            End Select
            'デバックモードでエラーが発生しないように、すでに開いている場合は、一度閉じてから開く
            Try
                ' Close and Dispose sit in their own empty catch, so a failure here does not stop
                ' the Show that follows.
                frmAssist.Close()
                frmAssist.Dispose()
            Catch ex As Exception
            End Try
            frmAssist.Show()
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    ''' <summary>
    ''' Works like the search-side assist button, except that each mode is one higher than its
    ''' search-side value (4, 7, 9 against 3, 6, 8), which selects the replacement-side variant.
    ''' Unlike the search button, it does not reset the status bar message first.
    ''' </summary>
    Private Sub ButtonSubstHojyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSubstHojyo.Click
        PfrmProcesName = "入力補助(置換する文字列)"      '処理名を記憶
        Try
            Select Case ComboBoxType.Text
                Case "文字列の置換(ワイルドカード)"                        '3
                    G_Assist_Mode = 4
                    G_Assist_Title = "入力補助 置換側ワイルドカード"
                Case "文字列の置換(正規表現)"                              '6
                    G_Assist_Mode = 7
                    G_Assist_Title = "入力補助 置換パターン"
                Case "バイナリー置換"                                  '8
                    G_Assist_Mode = 9
                    G_Assist_Title = "入力補助 置換側バイナリー書式"
            End Select
            'デバックモードでエラーが発生しないように、すでに開いている場合は、一度閉じてから開く
            Try
                frmAssist.Close()
                frmAssist.Dispose()
            Catch ex As Exception
            End Try
            frmAssist.Show()
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    ''' <summary>
    ''' Tests only the selected row: it is passed as both the first and last index. Test_Run runs
    ''' only when PatternTestAndSet reports success.
    ''' </summary>
    Private Sub ButtonTestRun_EditPattern_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonTestRun_EditPattern.Click
        PfrmProcesName = "編集中のパターンでテスト"
        TssBar_PutMessageDef()  'デフォルトのメッセージを表示
        Try
            If ListViewPattern.SelectedItems.Count = 0 Then
                MsgBox("検索と置換のパターンリストの行を選択してください。", MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                Return
            End If
            Dim SearchPtnIndexFm As Integer
            Dim SearchPtnIndexTo As Integer
            Dim blnSearch As Boolean
            Dim strErrorMsg As String

            SearchPtnIndexFm = ListViewPattern.SelectedItems.Item(0).Index
            SearchPtnIndexTo = ListViewPattern.SelectedItems.Item(0).Index
            blnSearch = True
            strErrorMsg = ""
            If PatternTestAndSet(SearchPtnIndexFm, SearchPtnIndexTo, blnSearch, strErrorMsg) Then
                Call Test_Run() '編集中のパターンでテスト
            End If
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        Finally
            ' Restores the normal cursor whether the test succeeds, fails or throws.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub ButtonTestRun_AllPattern_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonTestRun_AllPattern.Click
        PfrmProcesName = "パターンリストのすべてをテスト"
        TssBar_PutMessageDef()  'デフォルトのメッセージを表示
        Try
            ' The whole pattern list is saved before testing, using the code page from the test
            ' result combo's Tag.
            Call mdlFileIO_UserStringList_Save(ComboBoxTextList.Text, ListViewPattern, TextBoxTest.Text, PstrUser_SrcFolder, PstrUser_SubFolder, PstrUser_TesFolder, Me, PbleUser_BeginningOption1, PbleUser_BeginningOption2, PbleUser_BeginningOption3, ComboBoxTestAnsCP.Tag(ComboBoxTestAnsCP.SelectedIndex))

            Dim blnSearch As Boolean
            Dim strErrorMsg As String
            blnSearch = True
            strErrorMsg = ""
            ' Passes -1 as the start and the last row index as the end to cover the whole list.
            If PatternTestAndSet(-1, ListViewPattern.Items.Count - 1, blnSearch, strErrorMsg) Then
                ' If no pattern ended up in either the text list or the binary list, there is
                ' nothing to test and a warning is shown instead.
                If TRstr_StringPatternList1_Index.Count + TRstr_StringPatternList2_Index.Count = 0 Then
                    MsgBox(PfrmTssBarComment4, MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                    Return
                End If
                Call Test_Run() 'すべてのパターンをテスト
            End If
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, PfrmProcesName)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Needs PatternTestAndSet to have filled the TRstr_ pattern lists first. The text stage
    ''' (ReplaceFile1) runs before the binary stage (ReplaceFile2), and the binary stage runs only
    ''' if the text stage returns True.
    ''' </summary>
    Private Sub Test_Run()
        '
        '   処理概要：テスト実行
        '   特記事項：パターン指定タイプを展開し検索と置換のテストを実行する。
        '
        Dim TestString_Type() As String
        Dim TestString_Index() As String
        Dim TestString_Type2() As String
        Dim TestString_Index2() As String
        Dim SwOption2 As Boolean
        Dim SrcStr As New System.Text.StringBuilder
        Dim strErrorMsg As String
        Dim TestAnsCP As Integer
        Dim TestAnsCP2 As Integer
        Dim TestAns2BOM As String
        Dim TestAns2BOM2 As String
        Dim c As Color
        Dim strMsg As String
        Dim strMsg2 As String

        If TRstr_StringPatternList2_Index.Count > 0 And TRstr_StringPatternList1_Index.Count > 0 Then
            ' Binary patterns must come after every text pattern. For example, text rows 0 and 3
            ' with a binary row at 2 give 3 > 2, so the test is refused. The check needs both
            ' lists to be non-empty.
            If Integer.Parse(TRstr_StringPatternList1_Index(TRstr_StringPatternList1_Index.Count - 1).ToString) > Integer.Parse(TRstr_StringPatternList2_Index(0).ToString) Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                My.Application.DoEvents()
                strMsg = "バイナリー置換は検索と置換のパターンリストの一番最後に登録してください。"
                MsgBox(strMsg, MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                strMsg2 = "指定した検索条件では置換できませんでした。" '2020.05.23
                c = System.Drawing.Color.Red
                Call TssBar_PutMessage(strMsg2, c)
                Return
            End If
        End If

        ' ReDim takes an upper bound, so a list of 3 entries gives arrays of 4 elements (0 to 3).
        ' The arrays are passed to the engine calls below.
        ReDim TestString_Type(TRstr_StringPatternList1_Type.Count)
        ReDim TestString_Index(TRstr_StringPatternList1_Type.Count)

        ReDim TestString_Type2(TRstr_StringPatternList2_Type.Count)
        ReDim TestString_Index2(TRstr_StringPatternList2_Type.Count)

        Dim i As Integer
        SwOption2 = False
        ' Turns on SwOption2 if any text pattern has [改行合せ] in either its search or its replace
        ' options. The first match ends the loop.
        For i = 0 To TRstr_StringPatternList1_Type.Count - 1
            If TRstr_StringPatternList1_SearchOpt.Item(i).ToString.IndexOf("[改行合せ]") >= 0 Or TRstr_StringPatternList1_SubstOpt.Item(i).ToString.IndexOf("[改行合せ]") >= 0 Then
                SwOption2 = True   '[改行合せ]フラグをON
                Exit For
            End If
        Next i
        'テストする前の文字列の設定
        SrcStr.Length = 0
        SrcStr.Append(TextBoxTest.Text)
        TextBoxTestAns.Text = ""
        strErrorMsg = ""
        ' Both code pages start at 65001 with the BOM-less suffix. TestAnsCP2 is read again after
        ' the engine calls to decide whether the result is re-encoded.
        TestAnsCP = 65001 'UTF-8 BOM無
        TestAnsCP2 = 65001 'UTF-8 BOM無
        TestAns2BOM = " BOM無"
        TestAns2BOM2 = " BOM無"
        If mdlTssEngine_ReplaceFile1(SrcStr, strErrorMsg, False, TestAnsCP, TestAnsCP2, TestString_Type, TestString_Index, SwOption2, TestAns2BOM, TestAns2BOM2) = True Then 'UTF-8 BOM無
            Dim bytbuf3() As Byte
            Dim BytBuf4() As Byte
            Dim SwBinaryMode As Boolean
            ' The text-stage result is turned into bytes with the code page stored in
            ' ComboBoxBinCp's Tag, so the binary patterns act on that byte form.
            bytbuf3 = mdlTssEngineOption_UtfBom_GetEncoding(Integer.Parse(CStr(ComboBoxBinCp.Tag(ComboBoxBinCp.SelectedIndex))), "").GetBytes(SrcStr.ToString)
            BytBuf4 = Nothing
            SwBinaryMode = False
            If mdlTssEngine_ReplaceFile2(bytbuf3, BytBuf4, strErrorMsg, SwBinaryMode, TestString_Type2, TestString_Index2, False) = True Then 'バイナリー置換
                'バイナリーモードは[読み込み - バイナリー置換 - 書き込み]
                'BytBuf4はバイナリー置換時に書き換えられたものを保持する
                If SwBinaryMode = True Then
                    'モード切替のためクリア
                    SrcStr.Length = 0
                    'バイナリー変換データがあれば文字列に反映させる
                    If BytBuf4 IsNot Nothing Then
                        ' The same code page is used to decode the bytes back to text. If binary
                        ' mode was set but BytBuf4 is Nothing, SrcStr stays empty.
                        SrcStr.Append(mdlTssEngineOption_UtfBom_GetEncoding(Integer.Parse(CStr(ComboBoxBinCp.Tag(ComboBoxBinCp.SelectedIndex))), "").GetString(BytBuf4))
                    End If
                End If
                'テスト結果のコードページに変換
                If TestAnsCP2 > 0 Then
                    '削除以外の場合で、文字コードセットで指定している場合
                    Dim BytBuf5() As Byte
                    ' A round trip through the result code page, so the preview shows only the
                    ' text that survives being encoded in that code page.
                    BytBuf5 = mdlTssEngineOption_UtfBom_GetEncoding(TestAnsCP2, "").GetBytes(SrcStr.ToString)
                    SrcStr.Length = 0
                    SrcStr.Append(mdlTssEngineOption_UtfBom_GetEncoding(TestAnsCP2, "").GetString(BytBuf5))
                End If
                ' An ordinal comparison is needed because Option Compare Text would make = ignore
                ' case. With it, replacing "abc" with "ABC" still counts as a change.
                If TextBoxTest.Text.Equals(SrcStr.ToString, StringComparison.Ordinal) = False Then
                    TextBoxTestAns.Text = SrcStr.ToString
                    strMsg = "置換に成功しました。テスト結果を参照してください。" '2020.05.23
                    Call TssBar_PutMessage(strMsg)
                Else
                    TextBoxTestAns.Text = "※置換に成功しましたが文字列に変化がありません。"
                    strMsg = "指定した検索条件では置換できませんでした。" '2020.05.23
                    c = Color.Orange
                    Call TssBar_PutMessage(strMsg, c)
                End If
                ' Return keeps a successful run from reaching the error display below, which runs
                ' only when one of the two engine calls returned False.
                Return
            End If
        End If
        'エラーメッセージが返る
        c = System.Drawing.Color.Red
        ' The engine's own message shows briefly in the status bar. It is then replaced by the
        ' general message at the end, while the result box keeps the detailed text, fully
        ' selected.
        Call TssBar_PutMessage(strErrorMsg, c)
        strErrorMsg = "※次のエラーにより置換できませんでした。" & vbCrLf & strErrorMsg   '2020.05.23
        TextBoxTestAns.Text = strErrorMsg
        TextBoxTestAns.Focus()
        TextBoxTestAns.SelectionStart = 0
        TextBoxTestAns.SelectionLength = TextBoxTestAns.Text.Length
        strMsg = "エラーが発生したため、置換できませんでした。テスト結果を参照してください。"
        c = System.Drawing.Color.Red
        Call TssBar_PutMessage(strMsg, c)
    End Sub

    Private Sub ButtonPatternUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPatternUp.Click
        TssBar_PutMessageDef()  'デフォルトのメッセージを表示
        ButtonPatternUptDown(-1, "上")
    End Sub

    Private Sub ButtonPatternDownn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPatternDown.Click
        TssBar_PutMessageDef()  'デフォルトのメッセージを表示
        ButtonPatternUptDown(1, "下")
    End Sub

    ''' <summary>
    ''' intLineMove is -1 for up and 1 for down. It removes the selected item and inserts a rebuilt
    ''' copy one place away. For example, moving row 2 down removes it, so the list shrinks, and
    ''' then inserts it at 3, after the row that used to be 3.
    ''' </summary>
    Private Sub ButtonPatternUptDown(ByVal intLineMove As Integer, ByVal strMsg As String)
        '
        '   処理概要：リストビューの行を上げる・下げるコントロールがクリックされたときの処理
        '   特記事項：なし
        '
        Dim BufItems(8) As String
        Dim j As Integer
        Dim strFrmName_ButtonPatternUptDown As String
        strFrmName_ButtonPatternUptDown = "検索と置換のパターンリストの行を" & strMsg & "に移動" '2020.05.23
        Try
            If ListViewPattern.SelectedItems.Count = 0 Then
                MsgBox("検索と置換のパターンリストの行を選択してください。", MsgBoxStyle.Exclamation, G_Title & strFrmName_ButtonPatternUptDown)
                Return
            End If
            If intLineMove = -1 Then
                If ListViewPattern.SelectedItems.Item(0).Index = 0 Then
                    '開始行の場合、上に上がらない
                    MsgBox("これ以上、" & strMsg & "に移動できません。", MsgBoxStyle.Exclamation, G_Title & strFrmName_ButtonPatternUptDown)
                    Return
                End If
            Else
                If ListViewPattern.SelectedItems.Item(0).Index = ListViewPattern.Items.Count - 1 Then
                    '最終行の場合、下に下がらない
                    MsgBox("これ以上、" & strMsg & "に移動できません。", MsgBoxStyle.Exclamation, G_Title & strFrmName_ButtonPatternUptDown)
                    Return
                End If
            End If
            ' The shared PintUser_PatternSelectIndex is set to the new position, and the moved row
            ' is selected again there.
            PintUser_PatternSelectIndex = ListViewPattern.SelectedItems.Item(0).Index
            For j = 0 To 7  'リストビュー(7コラム)
                If j = 0 Then
                    If ListViewPattern.SelectedItems.Item(0).Checked = True Then
                        BufItems(j) = "True"
                    Else
                        BufItems(j) = "False"
                    End If
                Else
                    BufItems(j) = ListViewPattern.SelectedItems.Item(0).SubItems(j).Text
                End If
            Next j
            ListViewPattern.BeginUpdate()
            ListViewPattern.Items.RemoveAt(PintUser_PatternSelectIndex)
            PintUser_PatternSelectIndex = PintUser_PatternSelectIndex + intLineMove
            ListViewPattern.Items.Insert(PintUser_PatternSelectIndex, New System.Windows.Forms.ListViewItem(BufItems))
            ' A ListViewItem built from strings starts unchecked, so the check state is restored
            ' from slot 0.
            If BufItems(0) = "True" Then
                ListViewPattern.Items.Item(PintUser_PatternSelectIndex).Checked = True
            End If
            ListViewPattern.Items(PintUser_PatternSelectIndex).Selected = True
            Dim c As Color
            ' c is never assigned, so the default Color value is passed.
            Call TssBar_PutMessage(strFrmName_ButtonPatternUptDown & "しました。", c) '2020.05.23
            Call Set_LineNo()
            Call mdlClipBoard_PatternEnsureVisible()
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, strFrmName_ButtonPatternUptDown)
        Finally
            ListViewPattern.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the current list, then asks for a name until the user gives a non-blank one or
    ''' cancels. An input of only spaces, or a refused input, shows the warning and asks again.
    ''' </summary>
    Private Sub ButtonTextListMake_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTextListMake.Click
        Const strFrmName_ButtonTextListMake As String = "検索と置換のパターンリストの新規作成"
        TssBar_PutMessageDef()  'デフォルトのメッセージを表示
        Try
            Dim blnOK As Boolean
            Dim strNewName As String
            PbleUser_ComboBoxTextListSave = True
            '新規作成時は一旦保存してから
            Call mdlFileIO_UserStringList_Save(ComboBoxTextList.Text, ListViewPattern, TextBoxTest.Text, PstrUser_SrcFolder, PstrUser_SubFolder, PstrUser_TesFolder, Me, PbleUser_BeginningOption1, PbleUser_BeginningOption2, PbleUser_BeginningOption3, ComboBoxTestAnsCP.Tag(ComboBoxTestAnsCP.SelectedIndex))

            strNewName = ""
            While (True)
                blnOK = mdlFileIO_InputBox(strNewName, "作成する名前を入力してください。", strFrmName_ButtonTextListMake)
                'キャンセル時
                If strNewName = "" And blnOK = True Then
                    Return
                End If
                If Trim(strNewName) <> "" And blnOK = True Then
                    'リストビューのクリア
                    ListViewPattern.Items.Clear()
                    mdlListView_TextList_DummyLineAddIns(ListViewPattern, True, 0)
                    ComboBoxTextList.Items.Add(strNewName)
                    ' Both flags are off while the new name is selected, then turned back on at
                    ' once. The save right after then stores the new, cleared list under that
                    ' name.
                    PbleUser_ComboBoxTextListSave = False
                    PbleUser_ComboBoxTextListLoad = False
                    ComboBoxTextList.SelectedIndex = ComboBoxTextList.Items.Count - 1
                    PbleUser_ComboBoxTextListSave = True
                    PbleUser_ComboBoxTextListLoad = True
                    Call LeftScreenClear(True)  'テスト文字列をクリア
                    Call Make_ComboBoxType()    '置換の仕方のコンボボックスの作成
                    'すぐに保存
                    PbleUser_ComboBoxTextListSave = True
                    Call mdlFileIO_UserStringList_Save(ComboBoxTextList.Text, ListViewPattern, TextBoxTest.Text, PstrUser_SrcFolder, PstrUser_SubFolder, PstrUser_TesFolder, Me, PbleUser_BeginningOption1, PbleUser_BeginningOption2, PbleUser_BeginningOption3, ComboBoxTestAnsCP.Tag(ComboBoxTestAnsCP.SelectedIndex))

                    Dim strMsg As String 'より詳細なメッセージを作る
                    strMsg = "検索と置換のパターンリストに " & strNewName & " を新規作成しました。"
                    Dim c As Color
                    Call TssBar_PutMessage(strMsg, c) '2020.05.23
                    Return
                Else
                    MsgBox("使用できない文字、または既存の名前が入力されています。もう一度入力してください。", MsgBoxStyle.Exclamation, G_Title & strFrmName_ButtonTextListMake)
                End If
            End While
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, strFrmName_ButtonTextListMake)
        Finally
            ' Puts both flags back to True even if an exception left them off during the selection
            ' change.
            PbleUser_ComboBoxTextListSave = True
            PbleUser_ComboBoxTextListLoad = True
        End Try
    End Sub

End Class
