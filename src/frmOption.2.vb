' Fills an options dialog with its current settings. On load, the font combos are filled from the
' installed font families and a fixed size list. The global encoding lists are rebuilt, narrowed
' to Japanese code pages if that option is on. The encoding, browser-emulation, encode-judgment
' and double-click combos each keep display text in Items and the stored key in a parallel
' ArrayList in Tag at the same index. A saved setting is found with Tag.IndexOf, falling back to
' index 0. The filtered encoding lists must be rebuilt before Farst_Screen_Initialize, which reads
' them.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.Web.WebView2.Core
Imports Microsoft.WindowsAPICodePack.Shell
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Security.Principal
Imports TextSS.net.mdlApi32
Imports TextSS.net.mdlSubClass
Imports TextSS.net.mdlWebVies2

Partial Public Class frmOption
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs every step inside one Try, so a failure in any step, including the helpers it calls,
    ''' stops the rest and is reported through mdlMain_Error under the frmProcesName label.
    ''' </summary>
    Public Sub frmOption_Load(sender As Object, e As EventArgs) Handles Me.Load
        frmProcesName = "オプション設定画面の起動"
        Try
            Me.Text = TextSSnet_FormTitle() & " - 設定"
            ' With OwnerDrawFixed the control no longer paints tab headers itself; they are
            ' painted through the DrawItem event.
            TabControl1.DrawMode = TabDrawMode.OwnerDrawFixed

            '共通アイコン設定
            Call mdlMain_IconSet(Me)

            'システムフォント名称データ取得
            G_TssStrRef_FontNames.Clear()
            ComboBoxBaseFontName.Items.Clear()
            Using CheckedListOpt1.CreateGraphics()
                Dim fonts() As FontFamily = FontFamily.Families 'システムフォントリスト
                For Each fFamily As FontFamily In fonts
                    G_TssStrRef_FontNames.Add(fFamily.Name)
                Next
            End Using

            'フォント名称コンボボックスセット
            Dim intFontNameSelectedIndex As Integer = 0
            ' Names already present are skipped, so a repeated family name appears once. The
            ' selected index is therefore taken from the combo's count, not from idx. Option
            ' Compare Text makes the name match case-insensitive, and if the saved font is absent
            ' the first font stays selected.
            For idx As Integer = 0 To G_TssStrRef_FontNames.Count - 1
                If ComboBoxBaseFontName.Items.IndexOf(G_TssStrRef_FontNames(idx)) = -1 Then
                    ComboBoxBaseFontName.Items.Add(G_TssStrRef_FontNames(idx)) 'フォント名セット
                    If G_TssStrRef_FontNames(idx) = G_TssStr_BaseFont_Name Then
                        intFontNameSelectedIndex = ComboBoxBaseFontName.Items.Count - 1
                    End If
                End If
            Next

            '表示フォントサイズコンボボックスセット
            ComboBoxPreviewFontSize.Items.Clear()
            ComboBoxSearchFontSize.Items.Clear()
            ComboBoxPatternListFontSize.Items.Clear()
            ' Sizes are matched as text, not numbers, so a saved value of "10.5" selects the
            ' fourth entry, while "10.50" matches nothing and leaves index 0 ("8").
            Dim strTmpFusizes() As String = {"8", "9", "10", "10.5", "11", "12", "13", "14", "16", "18"} '表示フォントサイズ
            Dim intFpIdx As Integer = 0
            Dim intFsIdx As Integer = 0
            Dim intFpList As Integer = 0
            ' One loop fills all three size combos from the same array, so a given index means the
            ' same size in each.
            For idx As Integer = 0 To strTmpFusizes.Length - 1
                ComboBoxPreviewFontSize.Items.Add(strTmpFusizes(idx)) 'プレビューフォントサイズ
                If strTmpFusizes(idx) = G_TssStr_TextPreviewFont_Size Then
                    intFpIdx = idx
                End If

                ComboBoxSearchFontSize.Items.Add(strTmpFusizes(idx)) '検索窓フォントサイズ(Substrings)
                If strTmpFusizes(idx) = G_TssStr_TextSearchFont_Size Then
                    intFsIdx = idx
                End If

                ComboBoxPatternListFontSize.Items.Add(strTmpFusizes(idx)) 'パターンリストフォントサイズ
                If strTmpFusizes(idx) = G_TssStr_PatternListFont_Size Then
                    intFpList = idx
                End If
            Next

            '文字表示フォント名
            ComboBoxBaseFontName.SelectedIndex = intFontNameSelectedIndex
            '選択フォント名該当データセット
            ComboBoxPreviewFontSize.SelectedIndex = intFpIdx
            ComboBoxSearchFontSize.SelectedIndex = intFsIdx
            ComboBoxPatternListFontSize.SelectedIndex = intFpList
            '初回フォントサイズ・画面
            ComboBoxBaseFontNameChanged(ComboBoxBaseFontName, ComboBoxPreviewFontSize) 'フォント名コンボボックスの選択が発生します。


            '日本語のみの場合
            G_TssStrRef_EncodingOsAllList_CodePage.Clear()
            G_TssStrRef_EncodingOsAllList_WebName.Clear()
            G_TssStrRef_EncodingOsAllList_DisplayName.Clear()
            ' The CodePage, WebName and DisplayName lists are rebuilt in step, so one index refers
            ' to the same encoding in all three. Entry 0 is always kept (srtI = 0) because later
            ' code treats it specially. Exit For stops at the first match, so each encoding is
            ' added at most once.
            For srtI As Integer = 0 To G_TssStrRef_EncodingOsAllList_CodePageAll.Count - 1
                If G_TssStr_JapaneseCodePageOnly = G_TssStr_True Then
                    For stsJ As Integer = 0 To G_TssStr_JapaneseCodePageList.Count - 1
                        If G_TssStr_JapaneseCodePageList(stsJ).ToString = G_TssStrRef_EncodingOsAllList_CodePageAll(srtI).ToString Or srtI = 0 Then
                            G_TssStrRef_EncodingOsAllList_CodePage.Add(G_TssStrRef_EncodingOsAllList_CodePageAll(srtI).ToString)
                            G_TssStrRef_EncodingOsAllList_WebName.Add(G_TssStrRef_EncodingOsAllList_WebNameAll(srtI).ToString)
                            G_TssStrRef_EncodingOsAllList_DisplayName.Add(G_TssStrRef_EncodingOsAllList_DisplayNameAll(srtI).ToString)
                            Exit For
                        End If
                    Next
                Else
                    G_TssStrRef_EncodingOsAllList_CodePage.Add(G_TssStrRef_EncodingOsAllList_CodePageAll(srtI).ToString)
                    G_TssStrRef_EncodingOsAllList_WebName.Add(G_TssStrRef_EncodingOsAllList_WebNameAll(srtI).ToString)
                    G_TssStrRef_EncodingOsAllList_DisplayName.Add(G_TssStrRef_EncodingOsAllList_DisplayNameAll(srtI).ToString)
                End If
            Next

            '初回画面
            Farst_Screen_Initialize()

            'オプションチェックデータセット
            Call CheckedListOption_Initialize()

            '各データ設定値を画面にセット
            Call Option_LoadtoScreen()

            'バージョン設定
            LabelTextSSver.Text = TextSSnet_Ver(True) & " (" & Application.ProductVersion & ")"
            ' IntPtr.Size is 4 in a 32-bit process and 8 in a 64-bit one, giving "32bit" or
            ' "64bit".
            LabelTextSSbit.Text = (IntPtr.Size * 8).ToString & "bit"
            LabelTextSScpu.Text = mdlMain_GetCpu.ToString
            LabelCopyright.Text = My.Application.Info.ProductName & "   " & My.Application.Info.Copyright

            '初回起動時間の表示
            LabelStartFirstTimeDay.Text = G_TssStr_StartFirstTimeDay
            '起動回数の表示
            LabelStartFrequencyTotal.Text = G_TssInt_StartFrequencyTotal.ToString

            'DPIの表示
            Using g As Graphics = Me.CreateGraphics()
                ' Shows the horizontal and vertical DPI of the form's screen, e.g. "96:96" at 100%
                ' scaling.
                LabelDPIxy.Text = g.DpiX.ToString & ":" & g.DpiY.ToString
            End Using

            'タイトル表示
            LabelTitleTime.Text = G_TssInt_TitleTime.ToString("###,##0")
            LabelTitleTime.BackColor = SystemColors.Control
            If G_TssBle_GrpLost = True Then
                LabelTitleTime.BackColor = Color.IndianRed
            End If

            '文字コードデータセット
            Dim tmpWebNames As New ArrayList()
            ComboBoxCsvLogCodePage.Items.Clear()
            ' Starts at 1 to leave out entry 0, so combo index i refers to list index i+1. For
            ' example, a saved code page at list position 3 sits at Tag position 2 and is selected
            ' there.
            For intI As Integer = 1 To G_TssStrRef_EncodingOsAllList_CodePage.Count - 1
                tmpWebNames.Add(G_TssStrRef_EncodingOsAllList_CodePage(intI).ToString)
                ComboBoxCsvLogCodePage.Items.Add(G_TssStrRef_EncodingOsAllList_WebName(intI) & " (" & G_TssStrRef_EncodingOsAllList_CodePage(intI).ToString & ")")
            Next
            ComboBoxCsvLogCodePage.Tag = New ArrayList(tmpWebNames) 'タグデータ
            ' Tag is typed Object, so IndexOf is resolved late under Option Strict Off. A miss
            ' gives -1, which the next lines turn into 0.
            ComboBoxCsvLogCodePage.SelectedIndex = ComboBoxCsvLogCodePage.Tag.indexof(G_TssInt_CsvLogCodePage.ToString) '一致するデータを選択
            If ComboBoxCsvLogCodePage.SelectedIndex < 0 Then '該当データが無い場合
                ComboBoxCsvLogCodePage.SelectedIndex = 0 '先頭を選択
            End If

            'html描画バージョン
            With ComboBoxIEver 'テキストデータセット
                ' Each .Items.Add is paired with the tmpDatas.Add just before it, so the display
                ' text and stored key share an index. Reordering one without the other would save
                ' the wrong setting.
                Dim tmpDatas As New ArrayList()
                .Items.Clear()

                tmpDatas.Add("WebView2")
                .Items.Add("Microsoft Edge (Chromium)")
                tmpDatas.Add("11001")
                .Items.Add("IE11 (Edgeﾓｰﾄﾞ)") '暫定Edgeﾓｰﾄﾞ指定
                tmpDatas.Add("11000")
                .Items.Add("IE11")
                tmpDatas.Add("10001")
                .Items.Add("IE10 (Standardsﾓｰﾄﾞ)")
                tmpDatas.Add("10000")
                .Items.Add("IE10 (!DOCTYPE指定はStandardsﾓｰﾄﾞ)")
                tmpDatas.Add("9999")
                .Items.Add("IE9 (Standardsﾓｰﾄﾞ)")
                tmpDatas.Add("9000")
                .Items.Add("IE9 (!DOCTYPE指定はStandardsﾓｰﾄﾞ)")
                tmpDatas.Add("8888")
                .Items.Add("IE8 (Standardsﾓｰﾄﾞ)")
                tmpDatas.Add("8000")
                .Items.Add("IE8 (!DOCTYPE指定はStandardsﾓｰﾄﾞ)")
                tmpDatas.Add("7000")
                .Items.Add("IE7 (!DOCTYPE指定はStandardsﾓｰﾄﾞ)")

                .Tag = New ArrayList(tmpDatas) 'タグデータ
                .SelectedIndex = .Tag.indexof(G_TssStr_BROWSER_EMULATION.ToString) '一致するデータを選択
                If .SelectedIndex < 0 Then
                    .SelectedIndex = 0
                End If
            End With
            ' Records the display text of whatever ended up selected, including the first entry
            ' when the stored value was not found.
            G_TssStr_BROWSER_EMULATION_Name = CType(ComboBoxIEver.SelectedItem, String)


            'ファイルエンコード判定オプション
            With ComboBoxCodeJudgmentVer 'テキストデータセット
                Dim tmpDatas As New ArrayList()
                .Items.Clear()

                tmpDatas.Add("500")
                .Items.Add("Ver 5.00")
                tmpDatas.Add("530")
                .Items.Add("Ver 5.30")

                .Tag = New ArrayList(tmpDatas) 'タグデータ
                ' The saved version number is compared as text against "500" and "530"; any other
                ' value falls back to "Ver 5.00".
                .SelectedIndex = .Tag.indexof(G_TssInt_EncodingMode1_Version.ToString) '一致するデータを選択
                If .SelectedIndex < 0 Then
                    .SelectedIndex = 0
                End If
            End With

            ' Close does not leave this method, so the tooltip and resize steps below still run
            ' during boot.
            If G_TssBle_Boot = True Then '起動時
                Me.Close()
            End If

            '画面タイトル設定
            Call mdlToolTip_FormSet(14)

            'すべてコントロールサイズをセット
            Call frmOption_Resize(sender, e)

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, frmProcesName)
        End Try
    End Sub

    ''' <summary>
    ''' Every resize, including the explicit call at the end of Load, goes through
    ''' AllSplitterResize; errors are reported rather than thrown.
    ''' </summary>
    Private Sub frmOption_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Try
            Call AllSplitterResize()
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, "フォームリサイズ")
        End Try
    End Sub

    ''' <summary>
    ''' Depends on the filtered encoding lists that Load rebuilds just before calling it, since
    ''' EncodingComboBox_Initialize reads them.
    ''' </summary>
    Sub Farst_Screen_Initialize()
        '除外リストデータセット
        Call mdlListView_Exclusion_Initialize(ListViewExclusionFolder, ListViewExclusionFile)

        '文字コードコンボボックス初期化
        Call EncodingComboBox_Initialize()

        '文字コードリスト初期化
        Call mdlListView_EncodingList_Initialize(ListViewEncoding)

        'ファイルリストダブルクリック時コマンドコンボボックス初期化
        Dim TmpEnumerator As New ArrayList()
        ' Tag holds the key hint for each action, e.g. "(Shift+T)" for opening the backup in
        ' TextSS.net. G_TssStr_FilesDoubleClick is matched against these keys, and an unknown key
        ' selects the first action.
        With ComboBoxFilesDblClick 'テキストデータセット
            .Items.Clear()

            .Items.Add("ファイルをTextSS.netで開く")
            TmpEnumerator.Add("(T)")
            .Items.Add("ファイルをメモ帳で開く")
            TmpEnumerator.Add("(N)")
            .Items.Add("ファイルを関連アプリケーションで開く")
            TmpEnumerator.Add("(A)")
            .Items.Add("ファイルをユーザー指定のアプリケーション１で開く")
            TmpEnumerator.Add("(P)")
            .Items.Add("ファイルをユーザー指定のアプリケーション２で開く")
            TmpEnumerator.Add("(R)")
            .Items.Add("フォルダを開く")
            TmpEnumerator.Add("(F)")

            .Items.Add("バックアップをTextSS.netで開く")
            TmpEnumerator.Add("(Shift+T)")
            .Items.Add("バックアップをメモ帳で開く")
            TmpEnumerator.Add("(Shift+N)")
            .Items.Add("バックアップを関連アプリケーションで開く")
            TmpEnumerator.Add("(Shift+A)")
            .Items.Add("バックアップをユーザー指定のアプリケーション１で開く")
            TmpEnumerator.Add("(Shift+P)")
            .Items.Add("バックアップをユーザー指定のアプリケーション２で開く")
            TmpEnumerator.Add("(Shift+R)")

            .Items.Add("ファイルとバックアップをWinMergeで比較する")
            TmpEnumerator.Add("(W)")

            .Items.Add("選択しているファイルをバックアップする")
            TmpEnumerator.Add("(Shift+B)")
            .Items.Add("選択しているファイルを復元する")
            TmpEnumerator.Add("(Shift+U)")

            .Items.Add("選択しているファイルをファイルリストから削除する")
            TmpEnumerator.Add("(DEL)")

            .Tag = TmpEnumerator 'タグデータ
            .SelectedIndex = .Tag.indexof(G_TssStr_FilesDoubleClick) '一致するデータを選択
            If .SelectedIndex < 0 Then
                .SelectedIndex = 0
            End If
        End With
    End Sub

    Sub EncodingComboBox_Initialize()
        ' Sized from the filtered list, so an empty list makes the array empty and the StrArray(0)
        ' assignment throws. That error is caught by the Load handler's Try.
        Dim StrArray(mdlCommonVariable.G_TssStrRef_EncodingOsAllList_CodePage.Count - 1) As String
        Dim TmpArr As New ArrayList()
        Dim TmpArr2 As New ArrayList()
        For intI As Integer = 0 To mdlCommonVariable.G_TssStrRef_EncodingOsAllList_CodePage.Count - 1
            ' PadRight(5) pads shorter code pages with spaces so the colons line up, e.g. a
            ' three-digit code page gets two trailing spaces.
            StrArray(intI) = mdlCommonVariable.G_TssStrRef_EncodingOsAllList_CodePage(intI).ToString.PadRight(5) & ": " & mdlCommonVariable.G_TssStrRef_EncodingOsAllList_WebName(intI).ToString

            TmpArr.Add(mdlCommonVariable.G_TssStrRef_EncodingOsAllList_CodePage(intI).ToString)
            TmpArr2.Add(mdlCommonVariable.G_TssStrRef_EncodingOsAllList_CodePage(intI).ToString)
        Next
        TmpArr(0) = "0"

        StrArray(0) = "指定なし"


        Call ComboBoxCodeJudgment3.Items.AddRange(StrArray)
        ' Item 0 and TmpArr2(0) are removed together, so combo index i and Tag index i both refer
        ' to encoding-list index i+1.
        ComboBoxCodeJudgment3.Items.RemoveAt(0)
        TmpArr2.RemoveAt(0)

        ComboBoxCodeJudgment3.Tag = TmpArr2
    End Sub

End Class
