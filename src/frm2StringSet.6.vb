' Rebuilds the search and substitution option lists and the control layout of the pattern editor
' whenever the conversion type changes. It also prunes the selected pattern row's stored option
' tags so they match the new lists. The rest of the code keeps the pattern list consistent: it
' forces a selection when the list loses focus, records the selected index, renumbers rows and
' paints selected rows by hand. Make_ComboBoxType builds a parallel string array of bracketed
' tags, one per checked-list item in the same order, and stores it in each list's Tag. Option
' Compare Text makes string comparisons with = and <> text-based and culture-aware rather than
' binary.
Option Compare Text

Partial Public Class frm2StringSet
    Inherits System.Windows.Forms.Form

    'オプション選択による置換ボックスの再構築（変換タイプボックスの変更で呼び出し）
    Public Sub Make_ComboBoxType()

        ' The Catch hands this name to mdlMain_Error, so each handler sets it first to label any
        ' error it reports.
        PfrmProcesName = "置換方法変更時のオプション設定再構築"
        Try
            Dim Source As String
            Dim Subst As String

            ' Sub-items 6 and 7 of the selected pattern row hold its search and substitution
            ' option tags as one concatenated string. With no row selected, both start empty and
            ' the write-back further down is skipped.
            If ListViewPattern.SelectedItems.Count > 0 Then
                ' SelectedItems(0) is only read behind the Count check, because indexing an empty
                ' selection throws.
                Source = ListViewPattern.SelectedItems(0).SubItems(6).Text
                Subst = ListViewPattern.SelectedItems(0).SubItems(7).Text
            Else
                Source = ""
                Subst = ""
            End If

            ' Both lists are emptied before the Select Case. Each branch adds its own items from
            ' scratch, so nothing left from the previous type survives.
            CheckedListBoxSearch.Items.Clear()
            CheckedListBoxSubst.Items.Clear()
            Dim intTagIndex As Integer

            ' Each array has 31 slots (indices 0 to 30). The longest branches fill 30, so adding
            ' more than one extra item to a branch throws IndexOutOfRangeException, which the
            ' Catch reports.
            Dim cobSearchTag(30) As String
            Dim cobSubstTag(30) As String

            ' Each case index selects one layout. Case 0 is plain text and case 1 adds wildcards.
            ' Case 2 offers regex-style options, case 3 is the special-conversion setup and case 4
            ' is binary. Any other index, including -1 with nothing chosen, matches no case: the
            ' lists stay empty and only the write-back below runs.
            Select Case ComboBoxType.SelectedIndex

                ' Every Items.Add is paired with a tag written at the same intTagIndex. Item n of
                ' the checked list therefore matches tag n of the array, and the pairs must be
                ' added or removed together.
                Case 0, 1
                    intTagIndex = 0
                    CheckedListBoxSearch.Items.Add("テキストボックスの横スクロールを行う")
                    cobSearchTag(intTagIndex) = "[横ｽｸﾛｰﾙ]"
                    intTagIndex += 1
                    CheckedListBoxSearch.Items.Add("大文字小文字を区別せずに照合を行う")
                    cobSearchTag(intTagIndex) = "[英字大小区別無]"
                    intTagIndex += 1

                    If ComboBoxType.SelectedIndex = 1 Then  'ワイルドカード関連は正規表現のタイプの時のみ
                        CheckedListBoxSearch.Items.Add("ワイルドカードの * を最長マッチにする")
                        cobSearchTag(intTagIndex) = "[WC最長ﾏｯﾁ]"
                        intTagIndex += 1
                        CheckedListBoxSearch.Items.Add("ワイルドカードの * を単一行のみとする")
                        cobSearchTag(intTagIndex) = "[WC単一行]"
                        intTagIndex += 1
                    End If

                    ' The line-ending option comes after the wildcard options, so its position
                    ' depends on the type. It is item 2 for case 0 and item 4 for case 1.
                    CheckedListBoxSearch.Items.Add("改行コードを置換するファイルに合わせる")
                    cobSearchTag(intTagIndex) = "[改行合せ]"
                    intTagIndex += 1
                    ' The array is trimmed to the number of tags actually written, so its Length
                    ' equals the item count. Case 0 gives 3 and case 1 gives 5.
                    System.Array.Resize(cobSearchTag, intTagIndex)
                    ' The trimmed array is kept in the list's Tag, so code holding only the list
                    ' can map a checked index back to its tag string.
                    CheckedListBoxSearch.Tag = cobSearchTag

                    ' The counter restarts at zero because the substitution array is filled
                    ' independently of the search array.
                    intTagIndex = 0
                    CheckedListBoxSubst.Items.Add("テキストボックスの横スクロールを行う")
                    cobSubstTag(intTagIndex) = "[横ｽｸﾛｰﾙ]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("改行コードを置換するファイルに合わせる")
                    cobSubstTag(intTagIndex) = "[改行合せ]"
                    intTagIndex += 1

                    If ComboBoxType.SelectedIndex = 1 Then  'ワイルドカード関連は正規表現のタイプの時のみ
                        'キャプチャーの変換
                        CheckedListBoxSubst.Items.Add("↓マッチ文字列 $xx の特殊変換は下記を選択")
                        ' This item is a heading for the $xx conversions listed after it. It still
                        ' receives its own "[*]" tag, so every item, the heading included, keeps a
                        ' matching tag slot.
                        cobSubstTag(intTagIndex) = "[*]"
                        intTagIndex += 1
                        ' Conversions 01 to 27 occupy items 3 to 29. With the two general options
                        ' and the heading, case 1 gives the substitution list 30 items.
                        CheckedListBoxSubst.Items.Add("01 半角英字の小文字を大文字   ab   ⇒ AB  ")
                        cobSubstTag(intTagIndex) = "[abc⇒ABC]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("02 半角英字の大文字を小文字   AB   ⇒ ab  ")
                        cobSubstTag(intTagIndex) = "[ABC⇒abc]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("03 半角英字を全角             Ab   ⇒ Ａｂ")
                        cobSubstTag(intTagIndex) = "[Abc⇒Ａｂｃ]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("04 全角英字の小文字を大文字   ａｂ ⇒ ＡＢ")
                        cobSubstTag(intTagIndex) = "[ａｂｃ⇒ＡＢＣ]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("05 全角英字の大文字を小文字   ＡＢ ⇒ ａｂ")
                        cobSubstTag(intTagIndex) = "[ＡＢＣ⇒ａｂｃ]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("06 全角英字を半角             Ａｂ ⇒ Ab  ")
                        cobSubstTag(intTagIndex) = "[Ａｂｃ⇒Abc]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("07 半角数字を全角数字         12   ⇒ １２")
                        cobSubstTag(intTagIndex) = "[123⇒１２３]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("08 全角数字を半角数字         １２ ⇒ 12  ")
                        cobSubstTag(intTagIndex) = "[１２３⇒123]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("09 半角ｶﾀｶﾅを全角カタカナ     ｱｲ   ⇒ アイ")
                        cobSubstTag(intTagIndex) = "[ｱｲｳ ⇒アイウ]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("10 半角ｶﾀｶﾅを全角ひらがな     ｱｲ   ⇒ あい")
                        cobSubstTag(intTagIndex) = "[ｱｲｳ ⇒あいう]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("11 全角カタカナを半角ｶﾀｶﾅ     アイ ⇒ ｱｲ  ")
                        cobSubstTag(intTagIndex) = "[アイウ⇒ｱｲｳ]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("12 全角カタカナを全角ひらがな アイ ⇒ あい")
                        cobSubstTag(intTagIndex) = "[アイウ⇒あいう]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("13 全角ひらがなを半角ｶﾀｶﾅ     あい ⇒ ｱｲ  ")
                        cobSubstTag(intTagIndex) = "[あいう⇒ｱｲｳ]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("14 全角ひらがなを全角カタカナ あい ⇒ アイ")
                        cobSubstTag(intTagIndex) = "[あいう⇒アイウ]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("15 半角ASCII記号を全角記号    #$   ⇒ ＃＄")
                        cobSubstTag(intTagIndex) = "[#$%⇒＃＄％]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("16 全角記号を半角ASCII記号    ＃＄ ⇒ #$  ")
                        cobSubstTag(intTagIndex) = "[＃＄％⇒#$%]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("17 半角記号を全角記号         ﾞﾟ   ⇒ ゛゜")
                        cobSubstTag(intTagIndex) = "[ﾞﾟ･⇒゛゜・]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("18 全角記号を半角記号         ゛゜ ⇒ ﾞﾟ  ")
                        cobSubstTag(intTagIndex) = "[゛゜・⇒ﾞﾟ･]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("19 半角ｽﾍﾟｰｽを全角スペース    ﾛﾛ   ⇒ □□")
                        cobSubstTag(intTagIndex) = "[ﾛﾛﾛ⇒□□□]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("20 全角スペースを半角ｽﾍﾟｰｽ    □□ ⇒ ﾛﾛ  ")
                        cobSubstTag(intTagIndex) = "[□□□⇒ﾛﾛﾛ]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("21 日本語の康煕部首を通常字形 康煕 ⇒ 通常")
                        cobSubstTag(intTagIndex) = "[康煕⇒一般]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("22 日本語の通常字形を康煕部首 通常 ⇒ 康煕")
                        cobSubstTag(intTagIndex) = "[一般⇒康煕]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("23 中国語の繁体字を簡体字     言詞 ⇒ 言词")
                        cobSubstTag(intTagIndex) = "[言詞⇒言词]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("24 中国語の簡体字を繁体字     言词 ⇒ 言詞")
                        cobSubstTag(intTagIndex) = "[言词⇒言詞]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("25 改行コードを CrLf に変換")
                        cobSubstTag(intTagIndex) = "[CrLf]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("26 改行コードを Cr に変換")
                        cobSubstTag(intTagIndex) = "[Cr]"
                        intTagIndex += 1
                        CheckedListBoxSubst.Items.Add("27 改行コードを Lf に変換")
                        cobSubstTag(intTagIndex) = "[Lf]"
                        intTagIndex += 1

                    End If
                    ' After trimming, Length is 2 for case 0 and 30 for case 1.
                    System.Array.Resize(cobSubstTag, intTagIndex)
                    CheckedListBoxSubst.Tag = cobSubstTag

                    'ボタン等の表示
                    '置換範囲のタイプのラベル
                    GroupBoxSearc.Text = "検索する文字列"
                    ' Only the wildcard type gets the longer caption that lists the usable
                    ' wildcard characters.
                    If ComboBoxType.SelectedIndex = 1 Then
                        GroupBoxSearc.Text = "検索する文字列（ワイルドカード * ? # [ ] 及びグループ化として ( ) が使用可能）"
                    End If
                    TextBoxSearch.Visible = True
                    CheckedListBoxSearch.Visible = True
                    ' The helper button is hidden first and shown again only for case 1. This
                    ' resets it when switching from 1 back to 0.
                    ButtonSearchHojyo.Visible = False
                    If ComboBoxType.SelectedIndex = 1 Then
                        ButtonSearchHojyo.Visible = True
                    End If
                    ButtonSearchLoad.Visible = True
                    ButtonSearchReload.Visible = True
                    ButtonSearchClear.Visible = True
                    LabelSearchCount.Visible = True
                    ' The special-conversion controls and the binary code-page combo are hidden
                    ' here. They are shown only by cases 3 and 4.
                    CheckedListBoxEnhanc.Visible = False
                    LabelEnhanc.Visible = False
                    ComboBoxEnhanc.Visible = False
                    ComboBoxBinSearch.Visible = False
                    GroupBoxSubst.Text = "置換する文字列"
                    If ComboBoxType.SelectedIndex = 1 Then
                        GroupBoxSubst.Text = "置換する文字列（検索側のワールドカードのマッチ文字列として $xx を指定可能）"
                    End If
                    TextBoxSubst.Visible = True
                    CheckedListBoxSubst.Visible = True
                    ButtonSubstHojyo.Visible = False
                    If ComboBoxType.SelectedIndex = 1 Then
                        ButtonSubstHojyo.Visible = True
                    End If
                    ButtonSubstLoad.Visible = True
                    ButtonSubstReload.Visible = True
                    ButtonSubstClear.Visible = True
                    LabelSubstCount.Visible = True
                    ' Both binary combos are hidden in text mode, undoing case 4 if it was the
                    ' previous type.
                    ComboBoxBinCp.Visible = False
                    ComboBoxBinSubst.Visible = False
                    '置換パターン表示可否
                    TextBoxSubst.Enabled = True
                    ' Everything on the substitution side is re-enabled here, undoing case 3,
                    ' which disables it.
                    CheckedListBoxSubst.Enabled = True
                    ButtonSubstHojyo.Enabled = True
                    ButtonSubstLoad.Enabled = True
                    ButtonSubstReload.Enabled = True
                    ButtonSubstClear.Enabled = True
                    LabelSubstCount.Enabled = True

                ' The regex-style type always offers the $xx capture conversions. Its search list
                ' has 6 options and its substitution list 30, the same as case 1.
                Case 2
                    intTagIndex = 0
                    CheckedListBoxSearch.Items.Add("テキストボックスの横スクロールを行う")
                    cobSearchTag(intTagIndex) = "[横ｽｸﾛｰﾙ]"
                    intTagIndex += 1
                    CheckedListBoxSearch.Items.Add("大文字小文字を区別せずに照合を行う")
                    cobSearchTag(intTagIndex) = "[英字大小区別無]"
                    intTagIndex += 1
                    ' This option, together with the multiline and ECMAScript options, replaces
                    ' the wildcard options of case 1. When the type changes between 1 and 2, the
                    ' wildcard tags and these tags are therefore dropped from the row.
                    CheckedListBoxSearch.Items.Add(". の意味を変更し、\n を含めて一致させる")
                    cobSearchTag(intTagIndex) = "[ﾋﾟﾘｵﾄﾞ変更]"
                    intTagIndex += 1
                    CheckedListBoxSearch.Items.Add("^ と $ を行単位処理する(OFFはﾌｧｲﾙ単位)")
                    cobSearchTag(intTagIndex) = "[複数行ﾓｰﾄﾞ]"
                    intTagIndex += 1
                    CheckedListBoxSearch.Items.Add("ECMAScript準拠の動作とする")
                    cobSearchTag(intTagIndex) = "[ECMAScript]"
                    intTagIndex += 1
                    CheckedListBoxSearch.Items.Add("改行コードを置換するファイルに合わせる")
                    cobSearchTag(intTagIndex) = "[改行合せ]"
                    intTagIndex += 1
                    ' Six search tags were written, so the array is trimmed to Length 6.
                    System.Array.Resize(cobSearchTag, intTagIndex)
                    CheckedListBoxSearch.Tag = cobSearchTag

                    intTagIndex = 0
                    CheckedListBoxSubst.Items.Add("テキストボックスの横スクロールを行う")
                    cobSubstTag(intTagIndex) = "[横ｽｸﾛｰﾙ]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("改行コードを置換するファイルに合わせる")
                    cobSubstTag(intTagIndex) = "[改行合せ]"
                    intTagIndex += 1
                    'キャプチャーの変換
                    CheckedListBoxSubst.Items.Add("↓マッチ文字列 $xx の特殊変換は下記を選択")
                    ' The heading tag and conversions 01 to 27 repeat case 1 exactly. Keeping the
                    ' two tag lists identical is what lets these tags survive a switch between
                    ' types 1 and 2.
                    cobSubstTag(intTagIndex) = "[*]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("01 半角英字の小文字を大文字   ab   ⇒ AB  ")
                    cobSubstTag(intTagIndex) = "[abc⇒ABC]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("02 半角英字の大文字を小文字   AB   ⇒ ab  ")
                    cobSubstTag(intTagIndex) = "[ABC⇒abc]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("03 半角英字を全角             Ab   ⇒ Ａｂ")
                    cobSubstTag(intTagIndex) = "[Abc⇒Ａｂｃ]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("04 全角英字の小文字を大文字   ａｂ ⇒ ＡＢ")
                    cobSubstTag(intTagIndex) = "[ａｂｃ⇒ＡＢＣ]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("05 全角英字の大文字を小文字   ＡＢ ⇒ ａｂ")
                    cobSubstTag(intTagIndex) = "[ＡＢＣ⇒ａｂｃ]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("06 全角英字を半角             Ａｂ ⇒ Ab  ")
                    cobSubstTag(intTagIndex) = "[Ａｂｃ⇒Abc]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("07 半角数字を全角数字         12   ⇒ １２")
                    cobSubstTag(intTagIndex) = "[123⇒１２３]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("08 全角数字を半角数字         １２ ⇒ 12  ")
                    cobSubstTag(intTagIndex) = "[１２３⇒123]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("09 半角ｶﾀｶﾅを全角カタカナ     ｱｲ   ⇒ アイ")
                    cobSubstTag(intTagIndex) = "[ｱｲｳ ⇒アイウ]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("10 半角ｶﾀｶﾅを全角ひらがな     ｱｲ   ⇒ あい")
                    cobSubstTag(intTagIndex) = "[ｱｲｳ ⇒あいう]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("11 全角カタカナを半角ｶﾀｶﾅ     アイ ⇒ ｱｲ  ")
                    cobSubstTag(intTagIndex) = "[アイウ⇒ｱｲｳ]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("12 全角カタカナを全角ひらがな アイ ⇒ あい")
                    cobSubstTag(intTagIndex) = "[アイウ⇒あいう]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("13 全角ひらがなを半角ｶﾀｶﾅ     あい ⇒ ｱｲ  ")
                    cobSubstTag(intTagIndex) = "[あいう⇒ｱｲｳ]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("14 全角ひらがなを全角カタカナ あい ⇒ アイ")
                    cobSubstTag(intTagIndex) = "[あいう⇒アイウ]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("15 半角ASCII記号を全角記号    #$   ⇒ ＃＄")
                    cobSubstTag(intTagIndex) = "[#$%⇒＃＄％]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("16 全角記号を半角ASCII記号    ＃＄ ⇒ #$  ")
                    cobSubstTag(intTagIndex) = "[＃＄％⇒#$%]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("17 半角記号を全角記号         ﾞﾟ   ⇒ ゛゜")
                    cobSubstTag(intTagIndex) = "[ﾞﾟ･⇒゛゜・]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("18 全角記号を半角記号         ゛゜ ⇒ ﾞﾟ  ")
                    cobSubstTag(intTagIndex) = "[゛゜・⇒ﾞﾟ･]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("19 半角ｽﾍﾟｰｽを全角スペース    ﾛﾛ   ⇒ □□")
                    cobSubstTag(intTagIndex) = "[ﾛﾛﾛ⇒□□□]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("20 全角スペースを半角ｽﾍﾟｰｽ    □□ ⇒ ﾛﾛ  ")
                    cobSubstTag(intTagIndex) = "[□□□⇒ﾛﾛﾛ]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("21 日本語の康煕部首を通常字形 康煕 ⇒ 通常")
                    cobSubstTag(intTagIndex) = "[康煕⇒一般]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("22 日本語の通常字形を康煕部首 通常 ⇒ 康煕")
                    cobSubstTag(intTagIndex) = "[一般⇒康煕]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("23 中国語の繁体字を簡体字     言詞 ⇒ 言词")
                    cobSubstTag(intTagIndex) = "[言詞⇒言词]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("24 中国語の簡体字を繁体字     言词 ⇒ 言詞")
                    cobSubstTag(intTagIndex) = "[言词⇒言詞]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("25 改行コードを CrLf に変換")
                    cobSubstTag(intTagIndex) = "[CrLf]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("26 改行コードを Cr に変換")
                    cobSubstTag(intTagIndex) = "[Cr]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("27 改行コードを Lf に変換")
                    cobSubstTag(intTagIndex) = "[Lf]"
                    intTagIndex += 1
                    System.Array.Resize(cobSubstTag, intTagIndex)
                    CheckedListBoxSubst.Tag = cobSubstTag

                    'ボタン等の表示
                    '置換範囲のタイプのラベル
                    GroupBoxSearc.Text = "検索パターン"
                    ' Unlike cases 0 and 1, this type always shows both helper buttons and uses
                    ' short fixed captions.
                    TextBoxSearch.Visible = True
                    CheckedListBoxSearch.Visible = True
                    ButtonSearchHojyo.Visible = True
                    ButtonSearchLoad.Visible = True
                    ButtonSearchReload.Visible = True
                    ButtonSearchClear.Visible = True
                    LabelSearchCount.Visible = True
                    CheckedListBoxEnhanc.Visible = False
                    LabelEnhanc.Visible = False
                    ComboBoxEnhanc.Visible = False
                    ComboBoxBinSearch.Visible = False
                    GroupBoxSubst.Text = "置換パターン"
                    TextBoxSubst.Visible = True
                    CheckedListBoxSubst.Visible = True
                    ButtonSubstHojyo.Visible = True
                    ButtonSubstLoad.Visible = True
                    ButtonSubstReload.Visible = True
                    ButtonSubstClear.Visible = True
                    LabelSubstCount.Visible = True
                    ComboBoxBinCp.Visible = False
                    ComboBoxBinSubst.Visible = False
                    '置換パターン表示可否
                    TextBoxSubst.Enabled = True
                    CheckedListBoxSubst.Enabled = True
                    ButtonSubstHojyo.Enabled = True
                    ButtonSubstLoad.Enabled = True
                    ButtonSubstReload.Enabled = True
                    ButtonSubstClear.Enabled = True
                    LabelSubstCount.Enabled = True

                ' Special conversion adds no items and writes no Tag arrays, so both checked lists
                ' stay empty. cobSearchTag and cobSubstTag remain 31 unset slots, and the pruning
                ' loop below is skipped for this type.
                Case 3
                    'ボタン等の表示
                    '置換範囲のタイプのラベル
                    GroupBoxSearc.Text = "特殊変換の設定"
                    ' The search text box and its buttons are hidden. The special-conversion list,
                    ' label and combo take their place.
                    TextBoxSearch.Visible = False
                    CheckedListBoxSearch.Visible = False
                    ButtonSearchHojyo.Visible = False
                    ButtonSearchLoad.Visible = False
                    ButtonSearchReload.Visible = False
                    ButtonSearchClear.Visible = False
                    LabelSearchCount.Visible = False
                    ' These three controls are shown only for this type. Every other case hides
                    ' them.
                    CheckedListBoxEnhanc.Visible = True
                    LabelEnhanc.Visible = True
                    ComboBoxEnhanc.Visible = True
                    ComboBoxBinSearch.Visible = False
                    ' The substitution group's caption is cleared, and its controls stay visible
                    ' but are disabled below.
                    GroupBoxSubst.Text = ""
                    TextBoxSubst.Visible = True
                    CheckedListBoxSubst.Visible = True
                    ButtonSubstHojyo.Visible = True
                    ButtonSubstLoad.Visible = True
                    ButtonSubstReload.Visible = True
                    ButtonSubstClear.Visible = True
                    LabelSubstCount.Visible = True
                    ComboBoxBinCp.Visible = False
                    ComboBoxBinSubst.Visible = False
                    '置換パターン表示可否
                    TextBoxSubst.Enabled = False
                    CheckedListBoxSubst.Enabled = False
                    ButtonSubstHojyo.Enabled = False
                    ButtonSubstLoad.Enabled = False
                    ButtonSubstReload.Enabled = False
                    ButtonSubstClear.Enabled = False
                    LabelSubstCount.Enabled = False

                ' The binary type offers only scrolling and byte-wise hex entry on each side, so
                ' each tag array is trimmed to Length 2.
                Case 4
                    intTagIndex = 0
                    CheckedListBoxSearch.Items.Add("テキストボックスの横スクロールを行う")
                    cobSearchTag(intTagIndex) = "[横ｽｸﾛｰﾙ]"
                    intTagIndex += 1
                    CheckedListBoxSearch.Items.Add("16進数を1ﾊﾞｲﾄ毎に入力する")
                    cobSearchTag(intTagIndex) = "[16進数入力]"
                    intTagIndex += 1
                    ' Two search tags were written, so Length becomes 2.
                    System.Array.Resize(cobSearchTag, intTagIndex)
                    CheckedListBoxSearch.Tag = cobSearchTag

                    intTagIndex = 0
                    CheckedListBoxSubst.Items.Add("テキストボックスの横スクロールを行う")
                    cobSubstTag(intTagIndex) = "[横ｽｸﾛｰﾙ]"
                    intTagIndex += 1
                    CheckedListBoxSubst.Items.Add("16進数を1ﾊﾞｲﾄ毎に入力する")
                    cobSubstTag(intTagIndex) = "[16進数入力]"
                    intTagIndex += 1
                    System.Array.Resize(cobSubstTag, intTagIndex)
                    CheckedListBoxSubst.Tag = cobSubstTag

                    'ボタン等の表示
                    '置換範囲のタイプのラベル
                    GroupBoxSearc.Text = "検索するバイナリー書式"
                    TextBoxSearch.Visible = True
                    CheckedListBoxSearch.Visible = True
                    ButtonSearchHojyo.Visible = True
                    ButtonSearchLoad.Visible = True
                    ButtonSearchReload.Visible = True
                    ButtonSearchClear.Visible = True
                    ' The character-count labels are hidden on both sides in binary mode, and the
                    ' substitution one is also disabled below.
                    LabelSearchCount.Visible = False
                    CheckedListBoxEnhanc.Visible = False
                    LabelEnhanc.Visible = False
                    ComboBoxEnhanc.Visible = False
                    ' The search code-page combo and the two substitution combos are shown only
                    ' for this type.
                    ComboBoxBinSearch.Visible = True
                    GroupBoxSubst.Text = "置換するバイナリー書式"
                    TextBoxSubst.Visible = True
                    CheckedListBoxSubst.Visible = True
                    ButtonSubstHojyo.Visible = True
                    ButtonSubstLoad.Visible = True
                    ButtonSubstReload.Visible = True
                    ButtonSubstClear.Visible = True
                    LabelSubstCount.Visible = False
                    ComboBoxBinCp.Visible = True
                    ComboBoxBinSubst.Visible = True
                    '置換パターン表示可否
                    TextBoxSubst.Enabled = True
                    CheckedListBoxSubst.Enabled = True
                    ButtonSubstHojyo.Enabled = True
                    ButtonSubstLoad.Enabled = True
                    ButtonSubstReload.Enabled = True
                    ButtonSubstClear.Enabled = True
                    LabelSubstCount.Enabled = False

            End Select

            ' The stored options of the selected row are updated only when a row is selected.
            ' Otherwise the rebuild affects only the controls.
            If ListViewPattern.SelectedItems.Count > 0 Then
                ' Text types (0 to 2) prune the row's tags to those the new lists offer. Types 3
                ' and 4 take the Else branch, which only fills in defaults.
                If Not (ComboBoxType.SelectedIndex = 3) AndAlso
                   Not (ComboBoxType.SelectedIndex = 4) Then
                    Dim AfterSearchSelectOption As String = ""                 '検索のタグの更新値格納用
                    Dim AfterSubstSelectOption As String = ""                 '置換のタグの更新値格納用
                    ' The loop scans the new tag array in order and keeps each tag that appears
                    ' anywhere in the row's old string. The result follows the new list's order,
                    ' not the old string's. Example: switching from 1 to 0 with
                    ' "[横ｽｸﾛｰﾙ][WC最長ﾏｯﾁ][改行合せ]" keeps "[横ｽｸﾛｰﾙ][改行合せ]" and drops the wildcard tag.
                    For i As Integer = 0 To cobSearchTag.Length - 1
                        If Not IsNothing(cobSearchTag(i)) Then
                            ' IndexOf returns -1 when the tag is absent. Any other position counts
                            ' as present, however many times the tag occurs, so duplicates in the
                            ' old string collapse to one.
                            If Not (Source.IndexOf(cobSearchTag(i)) = -1) Then
                                AfterSearchSelectOption = String.Concat(AfterSearchSelectOption, cobSearchTag(i))
                            End If
                        End If
                    Next
                    ' The same pruning runs on the substitution tags. Switching from 1 to 0
                    ' therefore removes every $xx conversion tag, because case 0 lists only the
                    ' two general options.
                    For i As Integer = 0 To cobSubstTag.Length - 1
                        If Not IsNothing(cobSubstTag(i)) Then
                            If Not (Subst.IndexOf(cobSubstTag(i)) = -1) Then
                                AfterSubstSelectOption = String.Concat(AfterSubstSelectOption, cobSubstTag(i))
                            End If
                        End If
                    Next
                    ' The pruned strings overwrite sub-items 6 and 7. If no old tag is still
                    ' offered, the result is an empty string.
                    ListViewPattern.SelectedItems(0).SubItems(6).Text = AfterSearchSelectOption
                    ListViewPattern.SelectedItems(0).SubItems(7).Text = AfterSubstSelectOption
                Else
                    ' For special conversion, an empty search string is filled from the first
                    ' element of ComboBoxEnhanc.Tag. Non-empty strings are kept exactly as stored,
                    ' with no pruning. And does not short-circuit, so both comparisons are always
                    ' evaluated.
                    If Source = "" And ComboBoxType.SelectedIndex = 3 Then Source = ComboBoxEnhanc.Tag(0).ToString
                    ' For binary mode, empty strings default to "[CP_" plus the first Tag element
                    ' of the matching code-page combo, plus "]". The search side uses
                    ' ComboBoxBinSearch and the substitution side uses ComboBoxBinSubst.
                    If Source = "" And ComboBoxType.SelectedIndex = 4 Then Source = "[CP_" & ComboBoxBinSearch.Tag(0).ToString & "]"
                    If Subst = "" And ComboBoxType.SelectedIndex = 4 Then Subst = "[CP_" & ComboBoxBinSubst.Tag(0).ToString & "]"
                    ' Both sub-items are written even when unchanged, so the row always holds the
                    ' values decided above.
                    ListViewPattern.SelectedItems(0).SubItems(6).Text = Source
                    ListViewPattern.SelectedItems(0).SubItems(7).Text = Subst
                End If
            End If
            ' The text list is reloaded after the controls and the row's tags are settled, so the
            ' reload sees the final state.
            ListViewTextList_Load()

        Catch ex As Exception
            ' Any exception, including one from indexing the tag arrays, ends the method here. The
            ' controls are left as far as the rebuild had reached.
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    ''' <summary>
    ''' When the pattern list loses focus with rows present but none selected, the last row is
    ''' selected. This keeps a current pattern in place for the other controls.
    ''' </summary>
    Private Sub ListViewPattern_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewPattern.LostFocus
        PfrmProcesName = "置換リストのロストフォーカス"
        Try
            ' An empty list is left alone, because there would be no row to select.
            If ListViewPattern.Items.Count > 0 Then                                         'ユーザー設定有りの時
                If ListViewPattern.SelectedItems.Count = 0 Then
                    ' With 4 rows and nothing selected, Items(3) is selected and 3 is stored in
                    ' PintUser_PatternSelectIndex.
                    ListViewPattern.Items(ListViewPattern.Items.Count - 1).Selected = True
                    PintUser_PatternSelectIndex = ListViewPattern.SelectedItems(0).Index
                End If
            End If
            ' Colours are repainted every time, whether or not a selection was forced, so the
            ' highlight matches the Selected flags.
            SetLineColor()                                                                  '行毎のカラー設定

        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    ''' <summary>
    ''' On every change of selection, the text list is reloaded with PbleUser_ComboBoxType raised,
    ''' and the new index and row colours are recorded.
    ''' </summary>
    Private Sub ListViewPattern_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewPattern.SelectedIndexChanged
        PfrmProcesName = "置換リストのカーソル移動"

        ' This call runs before Try, so an exception from it is not handled by this method's
        ' Catch.
        TssBar_PutMessageDef()
        Try
            ' The flag is True only while ListViewTextList_Load runs. If the load throws, the
            ' reset is skipped and the flag stays True.
            PbleUser_ComboBoxType = True
            ListViewTextList_Load()
            PbleUser_ComboBoxType = False
            ' SelectedIndexChanged also fires when the selection is cleared. The index is stored
            ' only when a row is selected, so the last recorded index is kept in that case.
            If ListViewPattern.SelectedItems.Count > 0 Then                      'ユーザー設定有りの時
                PintUser_PatternSelectIndex = ListViewPattern.SelectedItems(0).Index
            End If
            SetLineColor()                                                      '行毎のカラー設定
        Catch ex As Exception
            mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

    ''' <summary>
    ''' Writes each row's 1-based position into sub-item 1, following the list's current order. With
    ''' three rows, the values become "1", "2" and "3".
    ''' </summary>
    Private Sub Set_LineNo()                                                    '行番号の再設定

        For intNo As Integer = 0 To ListViewPattern.Items.Count - 1
            ' The number is derived from the position at the time of the call, so rows must be
            ' renumbered after any change to their order.
            ListViewPattern.Items(intNo).SubItems(1).Text = (intNo + 1).ToString
        Next
    End Sub

    ''' <summary>
    ''' Sets row colours explicitly from each item's Selected flag. Selected rows use the system
    ''' highlight colours and all others use the window colours, whichever control has focus.
    ''' </summary>
    Private Sub SetLineColor()                                  '行毎のカラー設定

        ' BeginUpdate and EndUpdate suspend repainting, so the list redraws once instead of once
        ' per row.
        ListViewPattern.BeginUpdate()
        For Each ltmLineColor As ListViewItem In ListViewPattern.Items
            ' Every row is set one way or the other, so a row that has just been deselected loses
            ' its highlight colours.
            If ltmLineColor.Selected Then
                ltmLineColor.BackColor = SystemColors.Highlight
                ltmLineColor.ForeColor = SystemColors.HighlightText
            Else
                ltmLineColor.BackColor = SystemColors.Window
                ltmLineColor.ForeColor = SystemColors.WindowText
            End If
        Next
        ListViewPattern.EndUpdate()
    End Sub

    ''' <summary>
    ''' Every mouse move over the pattern list is forwarded to mdlToolTip__MouseMove, together with
    ''' ToolTip_Files and ToolTip_Files_LastSubItem.
    ''' </summary>
    Private Sub ListViewPattern_MouseMove(sender As Object, e As MouseEventArgs) Handles ListViewPattern.MouseMove
        mdlToolTip__MouseMove(ListViewPattern, ToolTip_Files, ToolTip_Files_LastSubItem)

    End Sub

End Class
