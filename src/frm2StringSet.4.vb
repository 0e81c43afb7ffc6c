' Builds and maintains the search-and-replace settings window. The Load handler fills the type,
' encoding, special-conversion and open-with combo boxes and the clipboard-column checklist, reads
' the pattern-list file names, and then selects the stored list and row. Several controls keep in
' Tag a list whose positions line up with their items, so a selected index can be mapped back to a
' code page or label. Each handler stores a step name in PfrmProcesName and passes it to
' mdlMain_Error on an exception. Option Compare Text makes every = string comparison here,
' including the pattern-name match, a text comparison rather than a binary one.
Option Compare Text

Partial Public Class frm2StringSet
    Inherits System.Windows.Forms.Form

    Private Sub frmStringSet_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Set before any work so that the outer Catch reports failures under this step name.
        PfrmProcesName = "検索と置換の設定画面の起動"

        Try
            Dim TssInt_PgListCount As Integer
            Dim TssBle_PgOri As Boolean
            Dim TssVar As Object
            Dim TssInt As Integer

            ' The window title is the shared title from TextSSnet_FormTitle with this window's
            ' suffix appended.
            Me.Text = TextSSnet_FormTitle() & " - 検索と置換の文字列"

            SetFontNameSize()

            'ツールヒントの初期化
            mdlToolTip.mdlToolTip_FormSet(2)

            'フォームのアイコン設定
            mdlMain_IconSet(Me)

            ' The short labels are stored by position: the label for the item at index i is
            ' ComboBoxType_ToolTip(i). Adding or reordering an item needs the same change in this
            ' array, which is kept in ComboBoxType.Tag.
            Dim ComboBoxType_ToolTip(4) As String
            ComboBoxType.Items.Clear()
            ComboBoxType.Items.Add("文字列の置換(通常)")
            ComboBoxType_ToolTip(0) = "通常置換"
            ComboBoxType.Items.Add("文字列の置換(ワイルドカード)")
            ComboBoxType_ToolTip(1) = "ﾜｲﾙﾄﾞｶｰﾄﾞ"
            ComboBoxType.Items.Add("文字列の置換(正規表現)")
            ComboBoxType_ToolTip(2) = "正規表現"
            ComboBoxType.Items.Add("特殊変換")
            ComboBoxType_ToolTip(3) = "特殊変換"
            ComboBoxType.Items.Add("バイナリー置換")
            ComboBoxType_ToolTip(4) = "ﾊﾞｲﾅﾘｰ"
            ComboBoxType.Tag = ComboBoxType_ToolTip

            'ListViewヘッダー設定
            TssVar = ListViewPattern
            ' The list view goes through an Object variable and is assigned back afterwards, so
            ' whatever the helper leaves in TssVar becomes ListViewPattern.
            mdlListView_TextList_Initialize(TssVar)
            ListViewPattern = TssVar

            'チェックボックス+
            CheckedListBoxPattern.Items.Clear()
            ' Checklist entries map to list-view columns. Column 0 becomes entry 0, column 1 gets
            ' no entry, and every later column c becomes entry c-1. For example, column 4 sets
            ' entry 3 from G_TssStr_PatternClipBoard_Search.
            For TssInt_PgListCount = 0 To ListViewPattern.Columns.Count - 1
                'チェック制御
                TssBle_PgOri = False

                Select Case TssInt_PgListCount
                    Case 0
                        CheckedListBoxPattern.Items.Add("チェックボックス")
                        If G_TssStr_PatternClipBoard_Run = G_TssStr_True Then
                            TssBle_PgOri = True
                        Else
                            TssBle_PgOri = False
                        End If
                        CheckedListBoxPattern.SetItemChecked(TssInt_PgListCount, TssBle_PgOri)
                        ' Continue For skips the shared SetItemChecked below, because entry 0 has
                        ' already been set at index 0 rather than at the column index minus one.
                        Continue For

                    ' Column 1 adds no item and sets no check, which is why every later column is
                    ' shifted down by one.
                    Case 1

                    Case Else
                        CheckedListBoxPattern.Items.Add(ListViewPattern.Columns.Item(TssInt_PgListCount).Text)

                        'システム変数（ディフォルト）
                        If TssInt_PgListCount = 2 And G_TssStr_PatternClipBoard_Type = G_TssStr_True Then TssBle_PgOri = True
                        ' Each column index is tied to one clipboard setting, and a column whose
                        ' setting is not G_TssStr_True stays unchecked because the flag was reset
                        ' at the top of the loop.
                        If TssInt_PgListCount = 3 And G_TssStr_PatternClipBoard_Comment = G_TssStr_True Then TssBle_PgOri = True
                        If TssInt_PgListCount = 4 And G_TssStr_PatternClipBoard_Search = G_TssStr_True Then TssBle_PgOri = True
                        If TssInt_PgListCount = 5 And G_TssStr_PatternClipBoard_Subst = G_TssStr_True Then TssBle_PgOri = True
                        If TssInt_PgListCount = 6 And G_TssStr_PatternClipBoard_SearchOpt = G_TssStr_True Then TssBle_PgOri = True
                        If TssInt_PgListCount = 7 And G_TssStr_PatternClipBoard_SubstOpt = G_TssStr_True Then TssBle_PgOri = True

                        CheckedListBoxPattern.SetItemChecked(TssInt_PgListCount - 1, TssBle_PgOri)
                End Select
            Next TssInt_PgListCount
            ' This is raised only once the checklist is fully built and checked.
            PbleUser_CheckedListBoxPattern = True

            ' Called here so that the special-conversion controls exist before the encoding lists
            ' below are built.
            Set_Enhanc()

            Dim BinaryCp As ArrayList = New ArrayList
            Dim BinaryCp_long As ArrayList = New ArrayList

            ' A leading "0" keeps this list aligned with ComboBoxTestAnsCP, whose first item is
            ' the extra "Metaﾀｸﾞで判定" entry and has no code page of its own.
            BinaryCp_long.Add("0")

            ComboBoxBinCp.Items.Clear()
            ComboBoxBinCp.Visible = False

            ComboBoxTestAnsCP.Items.Clear()
            ComboBoxTestAnsCP.Items.Add("Metaﾀｸﾞで判定")
            ' The loop starts at 1, so element 0 of the encoding lists is never offered here. Item
            ' positions are therefore TssInt-1 in the three binary combos and TssInt in
            ' ComboBoxTestAnsCP.
            For TssInt = 1 To G_TssStrRef_EncodingOsAllList_CodePage.Count - 1
                BinaryCp.Add(G_TssStrRef_EncodingOsAllList_CodePage.Item(TssInt).ToString)
                BinaryCp_long.Add(G_TssStrRef_EncodingOsAllList_CodePage.Item(TssInt).ToString)

                ComboBoxBinCp.Items.Add(G_TssStrRef_EncodingOsAllList_WebName.Item(TssInt) & " (" & G_TssStrRef_EncodingOsAllList_CodePage.Item(TssInt).ToString & ")")
                ComboBoxBinSearch.Items.Add(G_TssStrRef_EncodingOsAllList_WebName.Item(TssInt) & " (" & G_TssStrRef_EncodingOsAllList_CodePage.Item(TssInt).ToString & ")")
                ComboBoxBinSubst.Items.Add(G_TssStrRef_EncodingOsAllList_WebName.Item(TssInt) & " (" & G_TssStrRef_EncodingOsAllList_CodePage.Item(TssInt).ToString & ")")
                ComboBoxTestAnsCP.Items.Add(G_TssStrRef_EncodingOsAllList_WebName.Item(TssInt) & " (" & G_TssStrRef_EncodingOsAllList_CodePage.Item(TssInt).ToString & ")")

                ' The string is compared numerically with 932. If 932 sits at list position 3, the
                ' binary combos select index 2 and ComboBoxTestAnsCP selects index 3.
                If G_TssStrRef_EncodingOsAllList_CodePage.Item(TssInt).ToString = 932 Then
                    ComboBoxBinCp.SelectedIndex = TssInt - 1
                    ComboBoxBinSearch.SelectedIndex = TssInt - 1
                    ComboBoxBinSubst.SelectedIndex = TssInt - 1
                    ComboBoxTestAnsCP.SelectedIndex = TssInt
                End If

            Next
            ' Each combo box gets its own new ArrayList copied from the same values, so its Tag
            ' can be read or changed without affecting the others.
            ComboBoxBinCp.Tag = New ArrayList(BinaryCp)
            ComboBoxBinSearch.Tag = New ArrayList(BinaryCp)
            ComboBoxBinSubst.Tag = New ArrayList(BinaryCp)
            ComboBoxTestAnsCP.Tag = New ArrayList(BinaryCp_long)

            ' The lost-focus handler is run directly once the list view and combos are ready.
            ListViewPattern_LostFocus(sender, e)

            Dim TssInt_PgListIndex As Integer = 0

            ' CreateDirectory does nothing if the folder already exists, so GetFiles below always
            ' has a folder to list.
            IO.Directory.CreateDirectory(mdlFileIO_GetAppPath_UserList)
            For Each fp In System.IO.Directory.GetFiles(mdlFileIO_GetAppPath_UserList, "*.tss", IO.SearchOption.TopDirectoryOnly)
                Dim fn As String = System.IO.Path.GetFileName(fp)
                ' The last four characters, the ".tss" extension, are dropped, so "abc.tss" is
                ' listed as "abc". That same trimmed name is compared with the stored pattern name
                ' to find the index to restore.
                ComboBoxTextList.Items.Add(fn.Substring(0, fn.Length - 4))
                If G_TssStr_EditStringPatternName = fn.Substring(0, fn.Length - 4) Then
                    TssInt_PgListIndex = ComboBoxTextList.Items.Count - 1
                End If
            Next
            If ComboBoxTextList.Items.Count > 0 Then
                'アプリは立ち上がったが、デュオコンボボックス変更により複数回呼ばれる
                PbleUser_ComboBoxTextListSave = False
                PbleUser_ComboBoxType = True
                Try
                    ComboBoxTextList.SelectedIndex = TssInt_PgListIndex
                Catch ex As Exception
                    TssInt_PgListIndex = 0
                    ComboBoxTextList.SelectedIndex = TssInt_PgListIndex
                End Try
                PbleUser_ComboBoxType = False
                PbleUser_ComboBoxTextListSave = True
            Else
                TssVar = ListViewPattern
                ' With no saved lists, the list view gets a placeholder line and the combo gets a
                ' default name, so there is still one list and one row to select.
                mdlListView_TextList_DummyLineAddIns(TssVar, True, 0)
                ListViewPattern = TssVar
                ComboBoxTextList.Items.Add("検索と置換のリスト")
                PbleUser_ComboBoxTextListSave = False
                PbleUser_ComboBoxTextListLoad = False
                ' Load and save flags are both cleared while index 0 is set, then restored. The
                ' row index is reset so that the selection below targets that first row.
                ComboBoxTextList.SelectedIndex = 0
                PbleUser_ComboBoxTextListLoad = True
                PbleUser_ComboBoxTextListSave = True
                G_TssInt_EditStringPatternIndex = 0
            End If

            PbleUser_ComboBoxType = True
            ' Selects the remembered row. If that index no longer exists, the index falls back to
            ' 0 and row 0 is selected.
            Try
                ListViewPattern.Items(G_TssInt_EditStringPatternIndex).Selected = True
            Catch ex As Exception
                G_TssInt_EditStringPatternIndex = 0
                ListViewPattern.Items(G_TssInt_EditStringPatternIndex).Selected = True
            End Try
            ' The row colours are applied while PbleUser_ComboBoxType is still True, before it is
            ' cleared.
            SetLineColor() '色初期値
            PbleUser_ComboBoxType = False

            mdlClipBoard_PatternEnsureVisible()

            mdlMain_TextBoxCount(Me.TextBoxSearch.Text, Me.LabelSearchCount.Text, Me.TextBoxSearch.Width)
            mdlMain_TextBoxCount(Me.TextBoxSubst.Text, Me.LabelSubstCount.Text, Me.TextBoxSubst.Width)
            mdlMain_TextBoxCount(Me.TextBoxTest.Text, Me.LabelTestCount.Text, Me.TextBoxTest.Width)
            mdlMain_TextBoxCount(Me.TextBoxTestAns.Text, Me.LabelTestAnsCount.Text, Me.TextBoxTestAns.Width)

            Me.ComboBoxOpen.Items.Clear()
            ComboBoxOpen.Items.Add("TextSS.netで開く")
            ComboBoxOpen.Items.Add("メモ帳で開く")
            ComboBoxOpen.Items.Add("ブラウザで開く")
            ComboBoxOpen.Items.Add("指定アプリ１で開く")
            ComboBoxOpen.Items.Add("指定アプリ２で開く")

            ' Index 0 makes "TextSS.netで開く" the default open target.
            ComboBoxOpen.SelectedIndex = 0

            mdlTssBar_Initialize()

            ' Run once at load, so the current location and size are stored and the splitters are
            ' laid out before the window first shows. Nothing is passed for sender and e because
            ' the handler does not read them.
            frmStringSet_Resize(Nothing, Nothing)

            StringSetScreenSwap()

            TssBar_PutMessageDef()

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the target-encoding combo and the 27-item special-conversion checklist. Each control
    ''' gets a parallel Tag list, and PbleUser_CheckedListBox is held True while they are built.
    ''' </summary>
    Private Sub Set_Enhanc()

        PfrmProcesName = "特殊変換の初期化"

        Try

            If PbleUser_CheckedListBox = True Then Exit Sub
            PbleUser_CheckedListBox = True

            Dim Enhanc As ArrayList = New ArrayList
            ComboBoxEnhanc.Items.Clear()
            ' Element 0 shows as "変更しない" and is stored as "0". For example, list [x, 65001, 932]
            ' gives items 変更しない, 65001 BOM有, 65001 BOM無 and 932, with Tag [0, 65001, 65001, 932].
            For TssInt As Integer = 0 To G_TssStrRef_EncodingOsAllList_CodePage.Count - 1
                Enhanc.Add(G_TssStrRef_EncodingOsAllList_CodePage.Item(TssInt).ToString)
                If TssInt <> 0 Then
                    Select Case G_TssStrRef_EncodingOsAllList_CodePage.Item(TssInt)
                        ' These code pages get two items, with and without a BOM, so their code
                        ' page is added to Enhanc a second time to keep Tag positions equal to
                        ' item positions.
                        Case 65001, 1200, 1201, 12000, 12001
                            ComboBoxEnhanc.Items.Add(G_TssStrRef_EncodingOsAllList_WebName.Item(TssInt) & " (" & G_TssStrRef_EncodingOsAllList_CodePage.Item(TssInt).ToString & ")" & " BOM有")
                            ComboBoxEnhanc.Items.Add(G_TssStrRef_EncodingOsAllList_WebName.Item(TssInt) & " (" & G_TssStrRef_EncodingOsAllList_CodePage.Item(TssInt).ToString & ")" & " BOM無")
                            Enhanc.Add(G_TssStrRef_EncodingOsAllList_CodePage.Item(TssInt).ToString)
                        Case Else
                            ComboBoxEnhanc.Items.Add(G_TssStrRef_EncodingOsAllList_WebName.Item(TssInt) & " (" & G_TssStrRef_EncodingOsAllList_CodePage.Item(TssInt).ToString & ")")
                    End Select
                Else
                    ComboBoxEnhanc.Items.Add("変更しない")
                End If
            Next
            ' Overwrites whatever element 0 of the code-page list held, so the "変更しない" entry
            ' always maps to "0".
            Enhanc.Item(0) = "0"
            ComboBoxEnhanc.Tag = Enhanc

            ComboBoxEnhanc.SelectedIndex = 0

            ' CheckArray(i) holds the short tag for checklist item i. Any item added, removed or
            ' reordered needs the same change here.
            Dim CheckArray As New ArrayList
            CheckedListBoxEnhanc.Items.Clear()
            CheckedListBoxEnhanc.Items.Add("01 半角英字の小文字を大文字    ab   ⇒ AB  ")
            CheckArray.Add("[abc⇒ABC]")
            CheckedListBoxEnhanc.Items.Add("02 半角英字の大文字を小文字    AB   ⇒ ab  ")
            CheckArray.Add("[ABC⇒abc]")
            CheckedListBoxEnhanc.Items.Add("03 半角英字を全角              Ab   ⇒ Ａｂ")
            CheckArray.Add("[Abc⇒Ａｂｃ]")
            CheckedListBoxEnhanc.Items.Add("04 全角英字の小文字を大文字    ａｂ ⇒ ＡＢ")
            CheckArray.Add("[ａｂｃ⇒ＡＢＣ]")
            CheckedListBoxEnhanc.Items.Add("05 全角英字の大文字を小文字    ＡＢ ⇒ ａｂ")
            CheckArray.Add("[ＡＢＣ⇒ａｂｃ]")
            CheckedListBoxEnhanc.Items.Add("06 全角英字を半角              Ａｂ ⇒ Ab  ")
            CheckArray.Add("[Ａｂｃ⇒Abc]")
            CheckedListBoxEnhanc.Items.Add("07 半角数字を全角数字          12   ⇒ １２")
            CheckArray.Add("[123⇒１２３]")
            CheckedListBoxEnhanc.Items.Add("08 全角数字を半角数字          １２ ⇒ 12  ")
            CheckArray.Add("[１２３⇒123]")
            CheckedListBoxEnhanc.Items.Add("09 半角ｶﾀｶﾅを全角カタカナ      ｱｲ   ⇒ アイ")
            CheckArray.Add("[ｱｲｳ ⇒アイウ]")
            CheckedListBoxEnhanc.Items.Add("10 半角ｶﾀｶﾅを全角ひらがな      ｱｲ   ⇒ あい")
            CheckArray.Add("[ｱｲｳ ⇒あいう]")
            CheckedListBoxEnhanc.Items.Add("11 全角カタカナを半角ｶﾀｶﾅ    　アイ ⇒ ｱｲ  ")
            CheckArray.Add("[アイウ⇒ｱｲｳ]")
            CheckedListBoxEnhanc.Items.Add("12 全角カタカナを全角ひらがな　アイ ⇒ あい")
            CheckArray.Add("[アイウ⇒あいう]")
            CheckedListBoxEnhanc.Items.Add("13 全角ひらがなを半角ｶﾀｶﾅ      あい ⇒ ｱｲ  ")
            CheckArray.Add("[あいう⇒ｱｲｳ]")
            CheckedListBoxEnhanc.Items.Add("14 全角ひらがなを全角カタカナ  あい ⇒ アイ")
            CheckArray.Add("[あいう⇒アイウ]")
            CheckedListBoxEnhanc.Items.Add("15 半角ASCII記号を全角記号     #$   ⇒ ＃＄")
            CheckArray.Add("[#$%⇒＃＄％]")
            CheckedListBoxEnhanc.Items.Add("16 全角記号を半角ASCII記号     ＃＄ ⇒ #$  ")
            CheckArray.Add("[＃＄％⇒#$%]")
            CheckedListBoxEnhanc.Items.Add("17 半角記号を全角記号          ﾞﾟ   ⇒ ゛゜")
            CheckArray.Add("[ﾞﾟ･⇒゛゜・]")
            CheckedListBoxEnhanc.Items.Add("18 全角記号を半角記号          ゛゜ ⇒ ﾞﾟ  ")
            CheckArray.Add("[゛゜・⇒ﾞﾟ･]")
            CheckedListBoxEnhanc.Items.Add("19 半角ｽﾍﾟｰｽを全角スペース     ﾛﾛ   ⇒ □□")
            CheckArray.Add("[ﾛﾛﾛ⇒□□□]")
            CheckedListBoxEnhanc.Items.Add("20 全角スペースを半角ｽﾍﾟｰｽ     □□ ⇒ ﾛﾛ  ")
            CheckArray.Add("[□□□⇒ﾛﾛﾛ]")
            CheckedListBoxEnhanc.Items.Add("21 日本語の康煕部首を通常字形  康煕 ⇒ 通常")
            CheckArray.Add("[康煕⇒一般]")
            CheckedListBoxEnhanc.Items.Add("22 日本語の通常字形を康煕部首  通常 ⇒ 康煕")
            CheckArray.Add("[一般⇒康煕]")
            CheckedListBoxEnhanc.Items.Add("23 中国語の繁体字を簡体字      言詞 ⇒ 言词")
            CheckArray.Add("[言詞⇒言词]")
            CheckedListBoxEnhanc.Items.Add("24 中国語の簡体字を繁体字      言词 ⇒ 言詞")
            CheckArray.Add("[言词⇒言詞]")
            CheckedListBoxEnhanc.Items.Add("25 改行コードを CrLf に変換")
            CheckArray.Add("[CrLf]")
            CheckedListBoxEnhanc.Items.Add("26 改行コードを Cr に変換")
            CheckArray.Add("[Cr]")
            CheckedListBoxEnhanc.Items.Add("27 改行コードを Lf に変換")
            CheckArray.Add("[Lf]")

            CheckedListBoxEnhanc.Tag = CheckArray

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)
        Finally
            ' The Finally clears the flag whether building finished or failed.
            PbleUser_CheckedListBox = False
        End Try

    End Sub

    Private Sub frmStringSet_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        PfrmProcesName = "フォームリサイズ"
        Try

            ' The bounds are recorded only in the Normal state, so a minimized or maximized window
            ' never overwrites the stored location and size.
            If Me.WindowState = FormWindowState.Normal Then
                PfrmLocation = Me.Location
                PfrmSize = Me.Size
            End If

            AllSplitterResize()

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    Private Sub frm2StringSet_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        On Error Resume Next
        ' While the user drags the border, Panel1 keeps its size and only Panel2 takes the change.
        ' Any error here is ignored.
        Me.SplitContainer1.FixedPanel = FixedPanel.Panel1
    End Sub

    Private Sub frm2StringSet_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        On Error Resume Next
        ' After the drag, Panel2 becomes the fixed panel again.
        Me.SplitContainer1.FixedPanel = FixedPanel.Panel2
    End Sub

    ''' <summary>
    ''' Runs on every activation, so settings changed in other windows take effect when this form
    ''' regains focus.
    ''' </summary>
    Private Sub frmStringSet_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        PfrmProcesName = "テキストボックスの制御"
        Try
            If G_TssStr_Text100kSafety = G_TssStr_True Then
                Me.TextBoxSearch.MaxLength = 100000
                Me.TextBoxSubst.MaxLength = 100000
                Me.TextBoxTest.MaxLength = 100000
                Me.TextBoxTestAns.MaxLength = 100000
            Else
                ' A MaxLength of 0 removes the 100000-character cap that the safety setting
                ' applies.
                Me.TextBoxSearch.MaxLength = 0
                Me.TextBoxSubst.MaxLength = 0
                Me.TextBoxTest.MaxLength = 0
                Me.TextBoxTestAns.MaxLength = 0
            End If

            If G_TssStr_TextTabKeyToTabCode = G_TssStr_True Then
                Me.TextBoxSearch.AcceptsTab = True
                Me.TextBoxSubst.AcceptsTab = True
                Me.TextBoxTest.AcceptsTab = True
                Me.TextBoxTestAns.AcceptsTab = True
            Else
                Me.TextBoxSearch.AcceptsTab = False
                Me.TextBoxSubst.AcceptsTab = False
                Me.TextBoxTest.AcceptsTab = False
                Me.TextBoxTestAns.AcceptsTab = False
            End If

            ' Only the value G_TssStr_False turns on wrapping with a vertical bar. Any other value
            ' gives both scroll bars and no wrapping.
            If G_TssStr_TextTest_Scroll = G_TssStr_False Then
                Me.TextBoxTest.ScrollBars = ScrollBars.Vertical
                Me.TextBoxTest.WordWrap = True
            Else
                Me.TextBoxTest.ScrollBars = ScrollBars.Both
                Me.TextBoxTest.WordWrap = False
            End If
            ' The answer box copies the test box, so both always scroll and wrap the same way.
            Me.TextBoxTestAns.ScrollBars = Me.TextBoxTest.ScrollBars
            Me.TextBoxTestAns.WordWrap = Me.TextBoxTest.WordWrap

            mdlMain_TssBar_TextEncodingPut(Me.TssBar_LabelTextEnc.Text, Me.TssBar_LabelEncMode.Text)

            StringSetScreenSwap()

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    Private Sub frmStringSet_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        PfrmProcesName = "フォームアンロード"
        Try

            ' Unless the global end flag is True, the close is cancelled and the back-button
            ' handler runs instead. The window only really closes when the application is ending.
            If G_TssBle_End = False Then
                e.Cancel = True
                TssBar_ButtonBack_Click(sender, e)
            End If

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

End Class
