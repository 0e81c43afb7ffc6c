' Sets up WinForms ToolTips in three ways: shared timing settings for a ToolTip, fixed Japanese
' help texts attached to the controls of one form chosen by a numeric mode, and a ListView tooltip
' that follows the subitem under the mouse. The per-form routine and the ListView handler both
' first compare the tooltip setting with the false value and do nothing on a match; under Option
' Compare Text that string comparison ignores case. The per-form routine creates and fills its own
' ToolTip. The ListView handler works on a ToolTip and a last-seen subitem that the caller owns
' and keeps between mouse events.
Option Compare Text

Module mdlToolTip
    ''' <summary>
    ''' Only timing and visibility are set here; no text is assigned, so callers still attach texts
    ''' with SetToolTip afterwards, as mdlToolTip_FormSet does right after calling this.
    ''' </summary>
    Public Sub mdlToolTip_Initialization(ByRef objToolTip As ToolTip)
        ' Delays are in milliseconds: a tip appears 200 ms after the pointer comes to rest on a
        ' control, and the next tip shows 200 ms after the pointer moves on to another control.
        objToolTip.InitialDelay = 200
        objToolTip.ReshowDelay = 200
        ' A long help text stays readable for a while before the tip hides itself.
        objToolTip.AutoPopDelay = 30000     '単位:msec 30seconds
        ' ShowAlways lets tips appear even when the form that owns the controls is not the active
        ' window.
        objToolTip.ShowAlways = True
    End Sub

    ''' <summary>
    ''' Attaches help texts to one form's controls, chosen by intMode: 1, 2 and 3, or 11 to 14, each
    ''' mapped to the form named in its case. Any other value still creates a ToolTip but assigns no
    ''' text. Each call builds a new ToolTip, so calling it twice for the same form puts two ToolTip
    ''' components on the same controls. Forms are reached through their default instances, so only
    ''' those instances get the texts; a form created separately with New receives none from here.
    ''' </summary>
    Public Sub mdlToolTip_FormSet(intMode As Integer)
        Try
            ' When the setting matches the false value, no ToolTip is created at all. Turning the
            ' setting back on therefore only has an effect the next time this routine runs for
            ' that form.
            If G_TssStr_ToolTip = G_TssStr_False Then Exit Sub '設定確認

            ' The ToolTip lives only in this local variable and is not disposed here;
            ' mdlToolTip_Initialization gives it the common timing before any text is set.
            Dim tltControl As New ToolTip
            mdlToolTip_Initialization(tltControl) '初期化

            ' Every text in a branch goes through the same ToolTip, and a mode with no matching
            ' case leaves the Select without touching any control.
            Select Case intMode
                ' Mode 1 covers the shared TssBar_ toolbar, the extension and file-list buttons,
                ' the file count, the colour legend and the preview tab.
                Case 1 'frm1Files
                    With frm1Files
                        ' The five TssBar_ texts here are repeated word for word in mode 2, and in
                        ' mode 3 except for the Next button, so a wording change has to be made in
                        ' each branch.
                        tltControl.SetToolTip(.TssBar_LabelTextEnc,
                                              "TextSS.net でファイルのコードページを判別する方法を表示しています。")
                        tltControl.SetToolTip(.TssBar_ButtonSetting,
                                              "設定画面を表示します。すぐ反映されるものと、次回起動時から有効になるものがあります。Shiftキーを" _
                                              & "押下しながらクリックすると設定を初期化します。")
                        tltControl.SetToolTip(.TssBar_ButtonHelp,
                                              "ヘルプを表示します。")
                        tltControl.SetToolTip(.TssBar_ButtonBack,
                                              "前の画面に戻ります。")
                        tltControl.SetToolTip(.TssBar_ButtonNext,
                                              "次の画面に進みます。")
                        tltControl.SetToolTip(.ButtonExtensionSave,
                                              "入力した拡張子を登録し、下のリストボックスに登録します。")
                        tltControl.SetToolTip(.ButtonExtensionLoad,
                                              "リストボックスに登録した拡張子を削除します。削除するものを選択してから押下します。")
                        tltControl.SetToolTip(.ComboBoxExtension,
                                              "登録済みの拡張子を選択するか、任意で拡張子を入力してください。")
                        tltControl.SetToolTip(.ButtonFolder,
                                              "フォルダを選択し、拡張子が該当するファイルを一括登録します。サブフォルダの検索有無は右側のチェッ" _
                                              & "クボックスで指定できます。")
                        tltControl.SetToolTip(.ButtonFile,
                                              "拡張子が該当するファイルを登録します。ダイアログで Ctrl で複数選択、Shift で範囲選択して複数ファイル" _
                                              & "の登録も行えます。")
                        tltControl.SetToolTip(.ButtonClear,
                                              "ファイルリストを初期化します。ファイル自体を削除するわけではありません。バックアップの復元もできな" _
                                              & "くなるので注意してください。")
                        tltControl.SetToolTip(.ButtonBackup,
                                              "チェックボックスがONのファイルすべてをバックアップします。")
                        tltControl.SetToolTip(.ButtonRestoration,
                                              "チェックボックスがONのファイルすべてを復元します。")
                        tltControl.SetToolTip(.ButtonRestoration,
                                              "チェックボックスがONのファイルすべてを復元します。")
                        tltControl.SetToolTip(.ButtonSite,
                                              "TextSS.net の公式サイトをブラウザで表示します。")
                        tltControl.SetToolTip(.ButtonSpecialOperation,
                                              "特殊操作（拡張子 .bak の削除やゴミ箱の強制削除など）を行います。")
                        tltControl.SetToolTip(.LabelFileCount,
                                              "登録しているファイル数を表示します。")
                        ' LabelColorHelp1 to LabelColorHelp5 describe the file-list row colours in
                        ' order: normal, replaced and written, replaced but not written, warning,
                        ' and error.
                        tltControl.SetToolTip(.LabelColorHelp1,
                                              "正常なファイルです。")
                        tltControl.SetToolTip(.LabelColorHelp2,
                                              "置換に成功し、ファイルの出力も成功したことを示します。")
                        tltControl.SetToolTip(.LabelColorHelp3,
                                              "置換に成功し、ファイルの出力は行わなかったことを示します。（画面上で保存しないを選択した場合）")
                        tltControl.SetToolTip(.LabelColorHelp4,
                                              "警告が発生したことを示します。コードページの判定結果に問題がある場合、バックアップや復元できなかっ" _
                                              & "た場合に表示されます。")
                        tltControl.SetToolTip(.LabelColorHelp5,
                                              "エラーが発生したことを示します。コードページの判定結果に問題がある場合、置換処理に失敗した場合、フ" _
                                              & "ァイルに書き込みできなかった場合に表示されます。")
                        tltControl.SetToolTip(.TabControlPreview,
                                              "プレビュー結果を表示します。")
                    End With

                ' Mode 2 opens with the same toolbar texts as mode 1, then covers the search,
                ' substitution and test input areas, the test result area, the pattern list
                ' buttons and the pattern list selector.
                Case 2 'frm2StringSet
                    With frm2StringSet
                        tltControl.SetToolTip(.TssBar_LabelTextEnc,
                              "TextSS.net でファイルのコードページを判別する方法を表示しています。")
                        tltControl.SetToolTip(.TssBar_ButtonSetting,
                                              "設定画面を表示します。すぐ反映されるものと、次回起動時から有効になるものがあります。Shiftキーを" _
                                              & "押下しながらクリックすると設定を初期化します。")
                        tltControl.SetToolTip(.TssBar_ButtonHelp,
                                              "ヘルプを表示します。")
                        tltControl.SetToolTip(.TssBar_ButtonBack,
                                              "前の画面に戻ります。")
                        tltControl.SetToolTip(.TssBar_ButtonNext,
                                              "次の画面に進みます。")
                        ' Texts are set on every control of the form, whatever replacement type is
                        ' selected in this combo box at the time.
                        tltControl.SetToolTip(.ComboBoxType,
                                              "置換方法を指定します。目的に応じて文字列の置換(通常/ワイルドカード/正規表現)、特殊変換、バイナリー" _
                                              & "置換を選択します。")
                        tltControl.SetToolTip(.TextBoxComment,
                                              "置換内容を後からわかるように短文のコメントを入力します。")

                        tltControl.SetToolTip(.ButtonSearchHojyo,
                              "置換方法に応じた検索する文字列に対する簡単な説明を表示します。")
                        tltControl.SetToolTip(.ButtonSearchLoad,
                              "検索する文字列にファイルを読み込みます。")
                        tltControl.SetToolTip(.ButtonSearchReload,
                              "検索する文字列で直前に読み込んだファイルを再読み込みします。")
                        tltControl.SetToolTip(.ButtonSearchClear,
                              "検索する文字列をクリアします。")
                        ' Per their texts, ComboBoxBinSearch, ComboBoxBinSubst and ComboBoxBinCp
                        ' each choose the code page used to turn typed text into bytes, for
                        ' searching, substituting and test replacement respectively.
                        tltControl.SetToolTip(.ComboBoxBinSearch,
                              "検索するバイナリー書式に入力した文字列を指定したコードページに変換して検索処理をします。")
                        tltControl.SetToolTip(.CheckedListBoxSearch,
                              "検索する文字列に対するオプションを指定します。")
                        tltControl.SetToolTip(.LabelSearchCount,
                              "入力した文字数と改行コードの数を表示します。")
                        ' The search, substitution and test texts mention the Ctrl+R and Ctrl+N
                        ' keys. This routine only describes those keys and registers no key
                        ' handling of its own.
                        tltControl.SetToolTip(.TextBoxSearch,
                              "検索する文字列を入力します。Ctrl+R で Cr 、Ctrl+N で Lf コードを入力するこ" _
                              & "とができます。")

                        tltControl.SetToolTip(.CheckedListBoxEnhanc,
                              "特殊変換する内容を選択します。上から順番に実行するので、順番を変えるときは別の置換パターンとして登録してください。")
                        tltControl.SetToolTip(.ComboBoxEnhanc,
                              "ファイルに保存するときのコードページを指定します。")

                        tltControl.SetToolTip(.ButtonSubstHojyo,
                              "置換方法に応じた置換する文字列に対する簡単な説明を表示します。")
                        tltControl.SetToolTip(.ButtonSubstLoad,
                              "置換する文字列にファイルを読み込みます。")
                        tltControl.SetToolTip(.ButtonSubstReload,
                              "置換する文字列で直前に読み込んだファイルを再読み込みします。")
                        tltControl.SetToolTip(.ButtonSubstClear,
                              "置換する文字列をクリアします。")
                        tltControl.SetToolTip(.ComboBoxBinSubst,
                              "置換するバイナリー書式に入力した文字列を指定したコードページに変換して置換処理をします。")
                        tltControl.SetToolTip(.CheckedListBoxSubst,
                              "置換する文字列に対するオプションを指定します。")
                        tltControl.SetToolTip(.LabelSubstCount,
                              "入力した文字数と改行コードの数を表示します。")
                        tltControl.SetToolTip(.TextBoxSubst,
                              "置換する文字列を入力します。Ctrl+R で Cr 、Ctrl+N で Lf コードを入力するこ" _
                              & "とができます。")

                        tltControl.SetToolTip(.ButtonTestRun_EditPattern,
                              "画面上部に入力した１つの置換をテスト置換します。結果は画面下部に表示されます。")
                        tltControl.SetToolTip(.ButtonTestRun_AllPattern,
                              "画面右部の検索と置換のパターンリストに登録されているチェックボックスがON" _
                              & "のすべての置換をテスト置換します。結果は画面下部に表示されます。")
                        tltControl.SetToolTip(.ComboBoxBinCp,
                              "テストする文字列に入力した文字列を指定したコードページに変換してテスト置換を行います。")
                        tltControl.SetToolTip(.ButtonTestLoad,
                              "テストする文字列にファイルを読み込みます。")
                        tltControl.SetToolTip(.ButtonTestReload,
                              "テストする文字列で直前に読み込んだファイルを再読み込みします。")
                        tltControl.SetToolTip(.ButtonTestClear,
                              "テストする文字列をクリアします。")
                        tltControl.SetToolTip(.LabelTestCount,
                              "入力した文字数と改行コードの数を表示します。")
                        tltControl.SetToolTip(.TextBoxTest,
                              "テストする文字列を入力します。Ctrl+R で Cr 、Ctrl+N で Lf コードを入力す" _
                              & "ることができます。")

                        tltControl.SetToolTip(.TextBoxTestAns,
                            "テスト結果が表示されます。また、文字列を入力することもできます。Ctrl+R で Cr 、Ctrl+N で Lf コードを入力することができます。")
                        tltControl.SetToolTip(.ComboBoxOpen,
                            "テスト結果を開く方法を指定します。ブラウザやメモ帳など、好きな方法でテスト結果を確認することができます。")
                        tltControl.SetToolTip(.ButtonOpen,
                            "テスト結果を指定した方法で開きます。ブラウザやメモ帳など、好きな方法でテスト結果を確認することができます。")
                        tltControl.SetToolTip(.ComboBoxTestAnsCP,
                            "テスト結果を開くときのコードページを指定します。")
                        tltControl.SetToolTip(.LabelTestAnsCount,
                            "テスト結果の文字数と改行コードの数を表示します。")

                        ' The Up and Down button texts state that the order of the rows is the
                        ' order in which replacements run.
                        tltControl.SetToolTip(.ButtonPatternNew,
                            "検索と置換のパターンリストに新しい行を追加し、別のパターンを登録できるようにします。")
                        tltControl.SetToolTip(.ButtonPatternDelete,
                            "検索と置換のパターンリストの選択している行を削除します。")
                        tltControl.SetToolTip(.ButtonPatternUp,
                            "検索と置換のパターンリストの選択している行を上に移動します。置換の順番の変更することができます。")
                        tltControl.SetToolTip(.ButtonPatternDown,
                            "検索と置換のパターンリストの選択している行を下に移動します。置換の順番の変更することができます。")
                        tltControl.SetToolTip(.CheckedListBoxPattern,
                            "パターンリストをコピー＆ペーストするときに、対象となる列を選択します。コピーとペーストでは同じ列を指定してください。エクスポートとインポートはこの設定にかかわらずすべての列を対象にします。")
                        tltControl.SetToolTip(.ButtonPatternCopyPaste_Copy,
                            "検索と置換のパターンリストのすべての行をクリップボードにコピーします。列はタブで区切ります。")
                        tltControl.SetToolTip(.ButtonPatternCopyPaste_Insert,
                            "検索と置換のパターンリストにクリップボードから貼り付け(挿入)を行います。選択行の下に新規行として挿入します。")
                        tltControl.SetToolTip(.ButtonPatternCopyPaste_Update,
                            "検索と置換のパターンリストにクリップボードから貼り付け(上書)を行います。選択行を含めて上書きし、行数が足りなければ追加します。")

                        tltControl.SetToolTip(.ComboBoxTextList,
                            "検索と置換のパターンリストの名前を表示しています。複数登録している場合は別のパターンリストに切り替えることができます。")
                        tltControl.SetToolTip(.ButtonTextListMake,
                            "検索と置換のパターンリストを新規作成します。目的に応じて複数作成し、必要なときにそれを呼び出すことができます。")
                        tltControl.SetToolTip(.ButtonTextListDelete,
                            "検索と置換のパターンリストを削除します。")
                        tltControl.SetToolTip(.ButtonTextListRename,
                            "検索と置換のパターンリストの名称を変更します。")
                        tltControl.SetToolTip(.ButtonTextListCopy,
                            "検索と置換のパターンリストを別名としてコピーします。")
                    End With

                ' Mode 3 reuses the toolbar texts, except that TssBar_ButtonNext is described as
                ' starting the replacement rather than moving to the next screen.
                Case 3 'frm3Beginning
                    With frm3Beginning
                        tltControl.SetToolTip(.TssBar_LabelTextEnc,
                                              "TextSS.net でファイルのコードページを判別する方法を表示しています。")
                        tltControl.SetToolTip(.TssBar_ButtonSetting,
                                              "設定画面を表示します。すぐ反映されるものと、次回起動時から有効になるものがあります。Shiftキーを" _
                                              & "押下しながらクリックすると設定を初期化します。")
                        tltControl.SetToolTip(.TssBar_ButtonHelp,
                                              "ヘルプを表示します。")
                        tltControl.SetToolTip(.TssBar_ButtonBack,
                                              "前の画面に戻ります。")
                        tltControl.SetToolTip(.TssBar_ButtonNext,
                                              "置換を開始します。")
                        tltControl.SetToolTip(.RadioButtonMethod1,
                                              "前画面左側に入力した１つの検索と置換内容で置換処理を行います。")
                        tltControl.SetToolTip(.RadioButtonMethod2,
                                              "前画面の右側の検索と置換のパターンリストのチェックボックスがONのパターンを置換処理を行います。")
                        tltControl.SetToolTip(.RadioButtonSave1,
                                              "置換結果を保存します。")
                        tltControl.SetToolTip(.RadioButtonSave2,
                                              "置換結果を保存しません。検索のみ行い、置換対象のファイル数や置換数を確認する場合に選択します。")
                        tltControl.SetToolTip(.RadioButtonConfirm1,
                                              "置換候補を見つけたときに、画面に表示します。その度に置換するかしないかを選択できます。ただし、特殊変換とバイナリー置換は表示せず、一括置換します。")
                        tltControl.SetToolTip(.RadioButtonConfirm2,
                                              "置換候補を画面に表示せず、一括置換します。")
                        ' These five buttons are the choices offered for each candidate when
                        ' confirmation is on, per the RadioButtonConfirm1 text. They run from
                        ' replacing one candidate up to cancelling everything.
                        tltControl.SetToolTip(.ButtonYes,
                                              "画面に表示された置換を実行し、次の候補検索を行います。")
                        tltControl.SetToolTip(.ButtonNo,
                                              "画面に表示された置換を実行せず、次の候補検索を行います。")
                        tltControl.SetToolTip(.ButtonNexFileRun,
                                              "画面に表示された置換を実行し、ファイル内の置換は候補確認せず一括置換します。別のファイルで再び置換候補を表示します。")
                        tltControl.SetToolTip(.ButtonFileCancel,
                                              "画面に表示された置換を実行せず、ファイル内の置換をキャンセルします。別のファイルで再び置換候補を表示します。")
                        tltControl.SetToolTip(.ButtonAllCancel,
                                              "すべての置換をキャンセルします。バックアップしている場合は自動的にファイルの復元を開始します。")
                        tltControl.SetToolTip(.TextBoxForward,
                                              "置換候補の前方を参考情報として表示します。ファイルのどの部分が検索条件に該当したのか確認することができます。")
                        tltControl.SetToolTip(.TextBoxSearch,
                                              "検索条件に該当した文字列を表示します。")
                        tltControl.SetToolTip(.TextBoxBack,
                                              "置換候補の後方を参考情報として表示します。ファイルのどの部分が検索条件に該当したのか確認することができます。")
                        tltControl.SetToolTip(.TextBoxSubst,
                                              "置換後の文字列を表示しています。検索条件に該当した文字列をここに表示された内容で置換します。編集可" _
                                              & "能なので、置換内容を変更することもできます。")
                        tltControl.SetToolTip(.LabelFile,
                                              "置換処理しているファイル名を表示します。")

                    End With

                ' Modes 11 to 14 cover smaller forms and leave out the shared toolbar texts; only
                ' frmText in mode 13 gets the TssBar_ButtonHelp text.
                Case 11 'frmAssist
                    With frmAssist
                        tltControl.SetToolTip(.ComboBoxBinType,
                                              "変換方法を指定します。文字列を16進数に変換、16進数を文字列を選択します。")
                        tltControl.SetToolTip(.ComboBoxBinCodeType,
                                              "変換を行うときのコードページを指定します。")
                        tltControl.SetToolTip(.TextBoxBefore,
                                              "変換元の文字列を入力します。16進数は 00～FF を入力し、スペースで区切って複数指定できます。")
                        tltControl.SetToolTip(.TextBoxAfter,
                                              "変換結果が表示されます。")
                        tltControl.SetToolTip(.ButtonBinCnv,
                                              "変換を実行します。")
                        tltControl.SetToolTip(.ButtonBinPaste,
                                              "変換結果を検索するバイナリー書式または置換するバイナリー書式に貼り付けます。")
                        tltControl.SetToolTip(.TextBoxHelp,
                                              "置換方法に応じた簡単な説明です。詳細はヘルプを参照してください。")
                    End With

                ' Every control named in mode 12 carries the _1 suffix.
                Case 12 'frmSpecialOperation
                    With frmSpecialOperation
                        tltControl.SetToolTip(.CheckBox1_1,
                                              "サブフォルダ（フォルダの中のフォルダ）を含めてバックアップを検索するかを指定します。")
                        tltControl.SetToolTip(.CheckBox1_2,
                                              "ゴミ箱に移動させる場合はON、物理的に削除する場合はOFFを指定します。")
                        tltControl.SetToolTip(.ButtonFolder_1,
                                              "フォルダを指定し、バックアップファイル(*.bak)を検索します。")
                        tltControl.SetToolTip(.ButtonRun_1,
                                              "リストに表示されているバックアップファイルを削除（またはゴミ箱に移動）します。")
                        tltControl.SetToolTip(.ButtonHelp_1,
                                              "ヘルプを表示します。")
                    End With

                Case 13 'frmText
                    With frmText
                        tltControl.SetToolTip(.LabelFileName,
                                              "開いているファイル名をフルパスで表示します。")
                        tltControl.SetToolTip(.ComboBoxCodePage,
                                              "ファイルを開いたときにコードページを判別し、それを表示します。正しく判別できない場合は手動で変更することができます。")
                        tltControl.SetToolTip(.LabelCount,
                                              "開いたファイルの文字数と改行コードの数を表示します。")
                        tltControl.SetToolTip(.TssBar_ButtonHelp,
                                              "ヘルプを表示します。")
                        tltControl.SetToolTip(.TextBox,
                                              "ファイルの内容を表示します。設定画面で高速化のために約10万文字に制限している場合は完全に表示され" _
                                              & "ない場合があります。")
                        tltControl.SetToolTip(.CheckBoxScroll,
                                              "横スクロールを行うか設定します。")
                    End With

                ' Mode 14 only attaches texts to labels that show status values, not to any input
                ' control.
                Case 14 'frmOption
                    With frmOption
                        tltControl.SetToolTip(.LabelTextSSver,
                                              "正式なバージョンを表示しています。")
                        tltControl.SetToolTip(.LabelTextSSbit,
                                              "TextSS.net が動作しているＣＰＵのビット数を示します。")
                        tltControl.SetToolTip(.LabelTextSScpu,
                                              "Windowsが認識しているＣＰＵの数を示しています。")
                        tltControl.SetToolTip(.LabelStartFirstTimeDay,
                                              "初回起動日時を示しています。設定を初期化するとクリアされます。")
                        tltControl.SetToolTip(.LabelStartFrequencyTotal,
                                              "累積起動解答を示しています。設定を初期化するとクリアされます。")
                        tltControl.SetToolTip(.LabelWorkingSet64,
                                              "使用しているワーキングメモリを表示しています。タスクマネージャより正確に表示します。")
                        tltControl.SetToolTip(.LabelDPIxy,
                                              "Windowsが認識しているＤＰＩを表示します。")
                        ' The 500 ms threshold mentioned in this text is only described here;
                        ' nothing in this routine measures or tests it.
                        tltControl.SetToolTip(.LabelTitleTime,
                                              "タイトルの表示にかかった時間を表示しています。500ﾐﾘ秒以上は低速グラフィックと判断され、描画を簡素化して高速化します。")
                    End With

            End Select

        Catch ex As Exception
            '何もしない
        End Try
    End Sub


    ''' <summary>
    ''' Call this on each mouse move over the ListView. The ToolTip is attached to the whole
    ''' ListView and only its text is swapped, so one ToolTip serves every subitem. lvsLastSubItem
    ''' must be the same variable on every call, since it carries the previous subitem; it starts as
    ''' Nothing.
    ''' </summary>
    Public Sub mdlToolTip__MouseMove(lssListView As ListView, ByRef ttpListView As ToolTip, ByRef lvsLastSubItem As ListViewItem.ListViewSubItem)

        Try
            ' When the setting is off, this exit leaves the ToolTip's current text and Active
            ' state as they were.
            If G_TssStr_ToolTip = G_TssStr_False Then Exit Sub '設定確認

            ' マウスカーソルの下のアイテムを取得する
            If ttpListView Is Nothing = False Then
                ' Control.MousePosition is in screen coordinates, so PointToClient converts it
                ' before HitTest. SubItem is Nothing when the cursor is over empty space rather
                ' than over an item.
                Dim lvsSubItem As ListViewItem.ListViewSubItem = lssListView.HitTest(lssListView.PointToClient(Control.MousePosition)).SubItem
                ' Is compares references, so the tip is only rebuilt when the cursor crosses into
                ' a different subitem object. Example: moving within column 1 of a row does
                ' nothing, while stepping into column 2 of the same row refreshes the text.
                If lvsSubItem Is lvsLastSubItem = False Then
                    ' アクティブならいったん非アクティブにする（メッセージの切り替え時にチラつきを抑える）
                    If ttpListView.Active = True Then
                        ' Deactivating first also hides the old tip when the cursor moves onto
                        ' empty space, because the branch below only reactivates it for a real
                        ' subitem.
                        ttpListView.Active = False
                    End If
                    ' 内容を設定してアクティブにする
                    If lvsSubItem Is Nothing = False Then
                        ' Texts longer than 1000 characters are cut to their first 1000; a text of
                        ' exactly 1000 characters is shown whole.
                        If lvsSubItem.Text.Length > 1000 Then '長い場合はカット
                            ttpListView.SetToolTip(lssListView, lvsSubItem.Text.Substring(0, 1000))
                        Else
                            ttpListView.SetToolTip(lssListView, lvsSubItem.Text)
                        End If
                        ttpListView.Active = True
                    End If
                    ' This is stored even when it is Nothing, so leaving the ListView items and
                    ' coming back to the same subitem counts as a change and shows the tip again.
                    lvsLastSubItem = lvsSubItem
                End If
            End If

        Catch ex As Exception
            '何もしない
        End Try
    End Sub

End Module
