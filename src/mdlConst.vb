Imports System.Text

''' <summary>
''' 定数などの定義ファイル
''' </summary>
''' <summary>
''' Shared constants and settings keys for the whole program. A VB Module is shared, so every member
''' here is reachable without qualification from code in this namespace.
''' </summary>
Module mdlConst
    ''' <summary>アプリケーションのタイトル</summary>
    Public G_Title As String = My.Application.Info.AssemblyName & " - "

    '*********************************************************************************
    '定数等のモジュール
    '*********************************************************************************

    ''' <summary>環境設定ファイル</summary>
    Public Const GC_FileOption As String = "設定情報.tss"
    ''' <summary>ファイルの拡張子 .tss</summary>
    Public Const GC_FileExtensionTSS As String = ".tss"


    ''' <summary>TextSS.net公式URL</summary>
    Public Const GC_TextSS_WebURL As String = "https://textss.example/"
    ''' <summary>TextSS.net公式URL(サポートページ)</summary>
    Public Const GC_TextSS_Support As String = "https://textss.example/support.html"

    '-----------------------------------------------------------------------

    ''' <summary>オンラインヘルプ(ファイル操作)</summary>
    Public Const GC_Online_Files As String = "https://textss.example/onlinehelp3.html"

    ''' <summary>オンラインヘルプ(文字列設定)</summary>
    Public Const GC_Online_StringSet As String = "https://textss.example/onlinehelp4.html"

    ''' <summary>オンラインヘルプ(起動オプション)</summary>
    Public Const GC_Online_Beginning As String = "https://textss.example/onlinehelp5.html"

    ''' <summary>オンラインヘルプ(環境設定画面)</summary>
    Public Const GC_Online_Option As String = "https://textss.example/onlinehelp6-basic1.html"

    ''' <summary>オンラインヘルプ(特殊処理)</summary>
    Public Const GC_Online_Special3 As String = "https://textss.example/onlinehelp3-upperspecial1.html"

    ''' <summary>オンラインヘルプ(特殊文字)</summary>
    Public Const GC_Online_Special1 As String = "https://textss.example/onlinehelp3-upperspecial2.html"

    ''' <summary>オンラインヘルプ(テキストエディター)</summary>
    Public Const GC_Online_Text As String = "https://textss.example/onlinehelp3-middletssopen.html"

    '-----------------------------------------------------------------------
    ''' <summary>ファイルの拡張子 .bak</summary>
    Public Const GC_FileExtensionBAK As String = ".bak"
    ''' <summary>ダミーのBAK</summary>
    Public Const GC_BackupOpenDummy As String = "TextSS.net ﾊﾞｯｸｱｯﾌﾟ"


    '文字列数関連
    ''' <summary>10万文字</summary>
    Public Const GC_100000 As Integer = 100000

    '-----------------------------------------------------------------------
    ''' <summary>正常測定用に使われる文字列</summary>
    Public Const GC_TextSS_Test_String As String = "TextSSは1998年にZenrorex-Yが開発したフリーソフトウェアです。" & vbCrLf & "かなり古くなってしまったので、今回新しくリニューアルすることになりました。"

    '-----------------------------------------------------------------------
    'エンコーディング関連
    ''' <summary>UTF-8(BOM有)での表示テキスト</summary>
    Public Const GC_UTF_BOM As String = " BOM有"

    ''' <summary>UTF-8(BOM無)での表示テキスト</summary>
    Public Const GC_UTF_NoBOM As String = " BOM無"

    ''' <summary>UTF8 BOM無算出用</summary>
    Public GC_UTF8_NoBOM As New UTF8Encoding(False)

    ''' <summary>UTF8 BOM有算出用</summary>
    Public GC_UTF8_BOM As New UTF8Encoding(True)

    ''' <summary>UTF16 BE BOM無算出用</summary>
    Public GC_UTF16BE_NoBOM As New UnicodeEncoding(True, False)

    ''' <summary>UTF16 BE BOM有算出用</summary>
    Public GC_UTF16BE_BOM As New UnicodeEncoding(True, True)

    ''' <summary>UTF16 LE BOM無算出用</summary>
    Public GC_UTF16LE_NoBOM As New UnicodeEncoding(False, False)

    ''' <summary>UTF16 LE BOM有算出用</summary>
    Public GC_UTF16LE_BOM As New UnicodeEncoding(False, True)

    ''' <summary>UTF32 BE BOM無算出用</summary>
    Public GC_UTF32BE_NoBOM As New UTF32Encoding(True, False)

    ''' <summary>UTF32 BE BOM有算出用</summary>
    Public GC_UTF32BE_BOM As New UTF32Encoding(True, True)

    ''' <summary>UTF32 LE BOM無算出用</summary>
    Public GC_UTF32LE_NoBOM As New UTF32Encoding(False, False)

    ''' <summary>UTF32 LE BOM有算出用</summary>
    Public GC_UTF32LE_BOM As New UTF32Encoding(False, True)


    '-----------------------------------------------------------------------
    'ファイル画面関連
    ''' <summary>ファイル画面_列番号(実行)</summary>
    Public Const GC_ColFiles_Run As Integer = 0
    ''' <summary>ファイル画面_列番号(番号)</summary>
    Public Const GC_ColFiles_No As Integer = 1
    ''' <summary>ファイル画面_列番号(ファイル)</summary>
    Public Const GC_ColFiles_File As Integer = 2
    ''' <summary>ファイル画面_列番号(状態)</summary>
    Public Const GC_ColFiles_State As Integer = 3
    ''' <summary>ファイル画面_列番号(バックアップ)</summary>
    Public Const GC_ColFiles_Backup As Integer = 4
    ''' <summary>ファイル画面_列番号(コードページ)</summary>
    Public Const GC_ColFiles_CodePage As Integer = 5
    ''' <summary>ファイル画面_列番号(改行コード)</summary>
    Public Const GC_ColFiles_CrLf As Integer = 6

    ''' <summary>ファイル画面_列数(MAX)</summary>
    Public Const GC_ColFiles_MAX As Integer = GC_ColFiles_CrLf


    '保存オプション

    ''' <summary>ノーマル_ｶﾗﾑ自動幅設定のタグ</summary>
    Public Const GC_Files_ColAuto As String = "[ColAuto]"

    ''' <summary>ノーマル_サブフォルダー追加のタグ</summary>
    Public Const GC_Files_SubFldAdd As String = "[SubFldAdd]"

    ''' <summary>除外処理のタグ</summary>
    Public Const GC_Files_Exclusion As String = "[Exclusion]"

    ''' <summary>プレビュー表示のタグ</summary>
    Public Const GC_Files_Preview As String = "[Preview]"

    ''' <summary>プレビュー テキストボックスの横スクロール</summary>
    Public Const GC_Files_PreviewTextScrolling As String = "[TScr]"


    'ClipBoard画面関連

    ''' <summary>ClipBoard画面_列番号(実行)</summary>
    Public Const GC_ColTextList_Run As Integer = 0
    ''' <summary>ClipBoard画面_列番号(番号)</summary>
    Public Const GC_ColTextList_No As Integer = 1
    ''' <summary>ClipBoard画面_列番号(種別)</summary>
    Public Const GC_ColTextList_Type As Integer = 2
    ''' <summary>ClipBoard画面_列番号(コメント)</summary>
    Public Const GC_ColTextList_Comment As Integer = 3
    ''' <summary>ClipBoard画面_列番号(検索文字列)</summary>
    Public Const GC_ColTextList_Search As Integer = 4
    ''' <summary>ClipBoard画面_列番号(置換文字列)</summary>
    Public Const GC_ColTextList_Subst As Integer = 5
    ''' <summary>ClipBoard画面_列番号(検索オプション)</summary>
    Public Const GC_ColTextList_SearchOpt As Integer = 6
    ''' <summary>ClipBoard画面_列番号(置換オプション)</summary>
    Public Const GC_ColTextList_SubstOpt As Integer = 7

    ''' <summary>ClipBoard画面_列数(MAX)</summary>
    Public Const GC_ColTextList_MAX As Integer = GC_ColTextList_SubstOpt

    'ClipBoard画面のサブオプション

    ''' <summary>ClipBoard画面_文字列の置換(通常)</summary>
    Public Const GC_SrcSubTypeNo_Text As Integer = 0
    ''' <summary>ClipBoard画面_文字列の置換(ワイルドカード)</summary>
    Public Const GC_SrcSubTypeNo_Text_WildCard As Integer = 1
    ''' <summary>ClipBoard画面_文字列の置換(正規表現)</summary>
    Public Const GC_SrcSubTypeNo_Text_NetFreg As Integer = 2
    ''' <summary>ClipBoard画面_文字列の置換(特殊変換)</summary>
    Public Const GC_SrcSubTypeNo_Enhanc As Integer = 3
    ''' <summary>ClipBoard画面_バイナリー置換</summary>
    Public Const GC_SrcSubTypeNo_Binary As Integer = 4

    ''' <summary>拡張オプション番号MAX</summary>
    Public Const GC_SrcSubTypeNo_MAX As Integer = GC_SrcSubTypeNo_Binary

    '-----------------------------------------------------------------------
    ''' <summary>ClipBoard画面_文字列の置換(通常)</summary>
    Public Const GC_SrcSubTypeName_Text As String = "文字列の置換(通常)"

    ''' <summary>ClipBoard画面_文字列の置換(ワイルドカード)</summary>
    Public Const GC_SrcSubTypeName_Text_WildCard As String = "文字列の置換(ワイルドカード)"

    ''' <summary>ClipBoard画面_文字列の置換(正規表現)</summary>
    Public Const GC_SrcSubTypeName_Text_NetFreg As String = "文字列の置換(正規表現)"

    ''' <summary>ClipBoard画面_文字列の置換(特殊変換)</summary>
    Public Const GC_SrcSubTypeName_Enhanc As String = "特殊変換"

    ''' <summary>ClipBoard画面_バイナリー置換</summary>
    Public Const GC_SrcSubTypeName_Binary As String = "バイナリー置換"

    '-----------------------------------------------------------------------
    ''' <summary>ClipBoard画面_文字列の置換(通常)</summary>
    Public Const GC_SrcSubTypeTag_Text As String = "通常置換"

    ''' <summary>ClipBoard画面_文字列の置換(ワイルドカード)</summary>
    Public Const GC_SrcSubTypeTag_Text_WildCard As String = "ﾜｲﾙﾄﾞｶｰﾄﾞ"

    ''' <summary>ClipBoard画面_文字列の置換(正規表現)</summary>
    Public Const GC_SrcSubTypeTag_Text_NetFreg As String = "正規表現"

    ''' <summary>ClipBoard画面_文字列の置換(特殊変換)</summary>
    Public Const GC_SrcSubTypeTag_Enhanc As String = "特殊変換"

    ''' <summary>ClipBoard画面_バイナリー置換</summary>
    Public Const GC_SrcSubTypeTag_Binary As String = "ﾊﾞｲﾅﾘｰ"

    '-----------------------------------------------------------------------
    'サブオプション用(真ん中下)

    ''' <summary>オプション横ｽｸﾛｰﾙ文字列</summary>
    Public Const GC_SrcSubOptionName_Scroll As String = "テキストボックスの横スクロールを行う"

    ''' <summary>オプションWC最長マッチ文字列</summary>
    Public Const GC_SrcSubOptionName_WC_Longest As String = "ワイルドカードの * を最長マッチにする"

    ''' <summary>オプションWC単一行文字列</summary>
    Public Const GC_SrcSubOptionName_WC_1line As String = "ワイルドカードの * を単一行のみとする"

    ''' <summary>オプション大文字小文字を区別しない文字列</summary>
    Public Const GC_SrcSubOptionName_RG_IgnoreCase As String = "大文字小文字を区別せずに照合を行う"

    ''' <summary>オプションシングルライン Regex.Singleline </summary>
    Public Const GC_SrcSubOptionName_RG_Singleline As String = ". の意味を変更し、\n を含めて一致させる"

    ''' <summary>オプション マルチラインモード Regex.Multiline</summary>
    Public Const GC_SrcSubOptionName_RG_Multiline As String = "^ と $ を行単位処理する(OFFはﾌｧｲﾙ単位)"

    ''' <summary>オプション ECMA スクリプト動作を設定する Regex.ECMAScript</summary>
    Public Const GC_SrcSubOptionName_RG_ECMAScript As String = "ECMAScript準拠の動作とする"

    ''' <summary>ClipBoard->サブオプション文字列 「AutoCrlf」</summary>
    Public Const GC_SrcSubOptionName_AutoCrlf As String = "改行コードを置換するファイルに合わせる"

    'バイナリーは左上部のカーソル移動で半角数値文字列を入れるとＸＸバイトに
    ''' <summary>ClipBoard->サブオプション文字列 「16進数を1ﾊﾞｲﾄずつ入力」</summary>
    Public Const GC_SrcSubOptionName_Binary_16 As String = "16進数を1ﾊﾞｲﾄ毎に入力する"

    '-----------------------------------------------------------------------
    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_↓マッチ文字列 $xx の特殊変換は下記を選択_(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_HelpHelp_00 As String = "↓マッチ文字列 $xx の特殊変換は下記を選択"

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_半角英字の小文字を大文字.・・・・・・・ab   ⇒ AB   _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_NarrAlpU_01 As String = "01 半角英字の小文字を大文字   ab   ⇒ AB  "

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_半角英字の大文字を小文字.・・・・・・・AB   ⇒ ab   _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_NarrAlpL_02 As String = "02 半角英字の大文字を小文字   AB   ⇒ ab  "

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_半角英字を全角.・・・・・・・・・・・・Ab   ⇒ Ａｂ _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_NarrAlpW_03 As String = "03 半角英字を全角             Ab   ⇒ Ａｂ"

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_全角英字の小文字を大文字.・・・・・・・ａｂ ⇒ ＡＢ  _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_WideAlpU_04 As String = "04 全角英字の小文字を大文字   ａｂ ⇒ ＡＢ"

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_全角英字の大文字を小文字.・・・・・・・ＡＢ ⇒ ａｂ  _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_WideAlpL_05 As String = "05 全角英字の大文字を小文字   ＡＢ ⇒ ａｂ"

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_全角英字を半角.・・・・・・・・・・・・Ａｂ ⇒ Ab   _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_WideAlpN_06 As String = "06 全角英字を半角             Ａｂ ⇒ Ab  "

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_半角数字を全角数字.・・・・・・・・・・12   ⇒ １２  _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_NarrNumW_07 As String = "07 半角数字を全角数字         12   ⇒ １２"

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_全角数字を半角数字.・・・・・・・・・・１２ ⇒ 12   _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_WideNumN_08 As String = "08 全角数字を半角数字         １２ ⇒ 12  "

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_半角ｶﾀｶﾅを全角カタカナ.・・・・・・・ｱｲ   ⇒ アイ  _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_NarKanaW_09 As String = "09 半角ｶﾀｶﾅを全角カタカナ     ｱｲ   ⇒ アイ"

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_半角ｶﾀｶﾅを全角ひらがな.・・・・・・・ｱｲ   ⇒ あい  _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_NarKanaH_10 As String = "10 半角ｶﾀｶﾅを全角ひらがな     ｱｲ   ⇒ あい"

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_全角カタカナを半角ｶﾀｶﾅ.・・・・・・・アイ ⇒ ｱｲ   _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_WidKanaN_11 As String = "11 全角カタカナを半角ｶﾀｶﾅ     アイ ⇒ ｱｲ  "

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_全角カタカナを全角ひらがな.・・・・・・・アイ ⇒ あい  _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_WidKanaH_12 As String = "12 全角カタカナを全角ひらがな アイ ⇒ あい"

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_全角ひらがなを半角ｶﾀｶﾅ.・・・・・・・あい ⇒ ｱｲ   _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_WidHiraN_13 As String = "13 全角ひらがなを半角ｶﾀｶﾅ     あい ⇒ ｱｲ  "

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_全角ひらがなを全角カタカナ.・・・・・・・あい ⇒ アイ  _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_WidHiraK_14 As String = "14 全角ひらがなを全角カタカナ あい ⇒ アイ"

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_半角ASCII記号を全角記号.・・・・・・・#$   ⇒ ＃＄  _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_AsciiNar_15 As String = "15 半角ASCII記号を全角記号    #$   ⇒ ＃＄"

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_全角記号を半角ASCII記号.・・・・・・・＃＄ ⇒ #$   _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_AsciiWid_16 As String = "16 全角記号を半角ASCII記号    ＃＄ ⇒ #$  "

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_半角記号を全角記号.・・・・・・・・・・ﾞﾟ   ⇒ ゛゜  _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_KigouNar_17 As String = "17 半角記号を全角記号         ﾞﾟ   ⇒ ゛゜"

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_全角記号を半角記号.・・・・・・・・・・゛゜ ⇒ ﾞﾟ   _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_KigouWid_18 As String = "18 全角記号を半角記号         ゛゜ ⇒ ﾞﾟ  "

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_半角ｽﾍﾟｰｽを全角スペース.・・・・・・・ﾛﾛ   ⇒ □□  _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_SpaceNar_19 As String = "19 半角ｽﾍﾟｰｽを全角スペース    ﾛﾛ   ⇒ □□"

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_全角スペースを半角ｽﾍﾟｰｽ.・・・・・・・□□ ⇒ ﾛﾛ   _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_SpaceWid_20 As String = "20 全角スペースを半角ｽﾍﾟｰｽ    □□ ⇒ ﾛﾛ  "

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_日本語の康煕部首を通常字形.・・・・・・・康煕 ⇒ 通常  _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_KgxToPan_21 As String = "21 日本語の康煕部首を通常字形 康煕 ⇒ 通常"

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_日本語の通常字形を康煕部首.・・・・・・・通常 ⇒ 康煕  _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_PanToKgx_22 As String = "22 日本語の通常字形を康煕部首 通常 ⇒ 康煕"

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_中国語の繁体字を簡体字.・・・・・・・・・・・・・・言詞 ⇒ 言词  _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_SimplChi_23 As String = "23 中国語の繁体字を簡体字     言詞 ⇒ 言词"

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_中国語の簡体字を繁体字.・・・・・・・・・・・・・・言词 ⇒ 言詞  _(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_TradiChi_24 As String = "24 中国語の簡体字を繁体字     言词 ⇒ 言詞"

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_改行コードを CrLf に変換_(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_CRcnCrLf_25 As String = "25 改行コードを CrLf に変換"

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_改行コードを Cr に変換_(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_CRconvCr_26 As String = "26 改行コードを Cr に変換"

    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_改行コードを Lf に変換_(テキスト無し)</summary>
    Public Const GC_SrcSubOptionName_WCRG_CRconvLf_27 As String = "27 改行コードを Lf に変換"
    '-----------------------------------------------------------------------
    ''' <summary>文字列設定_特殊変換_半角英字の小文字を大文字.・・・・・・・・・・・・ab   ⇒ AB  _(テキスト無し)</summary>
    Public Const GC_EnhancOpt_NarrAlpU_01 As String = "01 半角英字の小文字を大文字    ab   ⇒ AB  "

    ''' <summary>文字列設定_特殊変換_半角英字の大文字を小文字.・・・・・・・・・・・・AB   ⇒ ab  _(テキスト無し)</summary>
    Public Const GC_EnhancOpt_NarrAlpL_02 As String = "02 半角英字の大文字を小文字    AB   ⇒ ab  "

    ''' <summary>文字列設定_特殊変換_半角英字を全角.・・・・・・・・・・・・・・・・・・Ab   ⇒ Ａｂ_(テキスト無し)</summary>
    Public Const GC_EnhancOpt_NarrAlpW_03 As String = "03 半角英字を全角              Ab   ⇒ Ａｂ"

    ''' <summary>文字列設定_特殊変換_全角英字の小文字を大文字.・・・・・・・・・・・・・・ａｂ ⇒ ＡＢ _(テキスト無し)</summary>
    Public Const GC_EnhancOpt_WideAlpU_04 As String = "04 全角英字の小文字を大文字    ａｂ ⇒ ＡＢ"

    ''' <summary>文字列設定_特殊変換_全角英字の大文字を小文字.・・・・・・・・・・・・・・ＡＢ ⇒ ａｂ _(テキスト無し)</summary>
    Public Const GC_EnhancOpt_WideAlpL_05 As String = "05 全角英字の大文字を小文字    ＡＢ ⇒ ａｂ"

    ''' <summary>文字列設定_特殊変換_全角英字を半角.・・・・・・・・・・・・・・・・・・Ａｂ ⇒ Ab  _(テキスト無し)</summary>
    Public Const GC_EnhancOpt_WideAlpN_06 As String = "06 全角英字を半角              Ａｂ ⇒ Ab  "

    ''' <summary>文字列設定_特殊変換_半角数字を全角数字.・・・・・・・・・・・・・・・・・12   ⇒ １２  _(テキスト無し)</summary>
    Public Const GC_EnhancOpt_NarrNumW_07 As String = "07 半角数字を全角数字          12   ⇒ １２"

    ''' <summary>文字列設定_特殊変換_全角数字を半角数字.・・・・・・・・・・・・・・・・・１２ ⇒ 12   _(テキスト無し)</summary>
    Public Const GC_EnhancOpt_WideNumN_08 As String = "08 全角数字を半角数字          １２ ⇒ 12  "

    ''' <summary>文字列設定_特殊変換_半角ｶﾀｶﾅを全角カタカナ.・・・・・・・・・・・・・・ｱｲ   ⇒ アイ _(テキスト無し)</summary>
    Public Const GC_EnhancOpt_NarKanaW_09 As String = "09 半角ｶﾀｶﾅを全角カタカナ      ｱｲ   ⇒ アイ"

    ''' <summary>文字列設定_特殊変換_半角ｶﾀｶﾅを全角ひらがな.・・・・・・・・・・・・・・ｱｲ   ⇒ あい _(テキスト無し)</summary>
    Public Const GC_EnhancOpt_NarKanaH_10 As String = "10 半角ｶﾀｶﾅを全角ひらがな      ｱｲ   ⇒ あい"

    ''' <summary>文字列設定_特殊変換_全角カタカナを半角ｶﾀｶﾅ.・・・・・・・・・・・・・・アイ ⇒ ｱｲ  _(テキスト無し)</summary>
    Public Const GC_EnhancOpt_WidKanaN_11 As String = "11 全角カタカナを半角ｶﾀｶﾅ    　アイ ⇒ ｱｲ  "

    ''' <summary>文字列設定_特殊変換_全角カタカナを全角ひらがな.・・・・・・・・・・・・・・アイ ⇒ あい _(テキスト無し)</summary>
    Public Const GC_EnhancOpt_WidKanaH_12 As String = "12 全角カタカナを全角ひらがな　アイ ⇒ あい"

    ''' <summary>文字列設定_特殊変換_全角ひらがなを半角ｶﾀｶﾅ.・・・・・・・・・・・・・・あい ⇒ ｱｲ  _(テキスト無し)</summary>
    Public Const GC_EnhancOpt_WidHiraN_13 As String = "13 全角ひらがなを半角ｶﾀｶﾅ      あい ⇒ ｱｲ  "

    ''' <summary>文字列設定_特殊変換_全角ひらがなを全角カタカナ.・・・・・・・・・・・・・・あい ⇒ アイ _(テキスト無し)</summary>
    Public Const GC_EnhancOpt_WidHiraK_14 As String = "14 全角ひらがなを全角カタカナ  あい ⇒ アイ"

    ''' <summary>文字列設定_特殊変換_半角ASCII記号を全角記号.・・・・・・・・・・・・・・#$   ⇒ ＃＄_(テキスト無し)</summary>
    Public Const GC_EnhancOpt_AsciiNar_15 As String = "15 半角ASCII記号を全角記号     #$   ⇒ ＃＄"

    ''' <summary>文字列設定_特殊変換_全角記号を半角ASCII記号.・・・・・・・・・・・・・・＃＄ ⇒ #$  _(テキスト無し)</summary>
    Public Const GC_EnhancOpt_AsciiWid_16 As String = "16 全角記号を半角ASCII記号     ＃＄ ⇒ #$  "

    ''' <summary>文字列設定_特殊変換_半角記号を全角記号.・・・・・・・・・・・・・・・・ﾞﾟ   ⇒ ゛゜_(テキスト無し)</summary>
    Public Const GC_EnhancOpt_KigouNar_17 As String = "17 半角記号を全角記号          ﾞﾟ   ⇒ ゛゜"

    ''' <summary>文字列設定_特殊変換_全角記号を半角記号.・・・・・・・・・・・・・・・・゛゜ ⇒ ﾞﾟ  _(テキスト無し)</summary>
    Public Const GC_EnhancOpt_KigouWid_18 As String = "18 全角記号を半角記号          ゛゜ ⇒ ﾞﾟ  "

    ''' <summary>文字列設定_特殊変換_半角ｽﾍﾟｰｽを全角スペース.・・・・・・・・・・・・・・ﾛﾛ   ⇒ □□_(テキスト無し)</summary>
    Public Const GC_EnhancOpt_SpaceNar_19 As String = "19 半角ｽﾍﾟｰｽを全角スペース     ﾛﾛ   ⇒ □□"

    ''' <summary>文字列設定_特殊変換_全角スペースを半角ｽﾍﾟｰｽ.・・・・・・・・・・・・・・□□ ⇒ ﾛﾛ  _(テキスト無し)</summary>
    Public Const GC_EnhancOpt_SpaceWid_20 As String = "20 全角スペースを半角ｽﾍﾟｰｽ     □□ ⇒ ﾛﾛ  "

    ''' <summary>文字列設定_特殊変換_日本語の康煕部首を通常字形.・・・・・・・・・・・・・・康煕 ⇒ 通常_(テキスト無し)</summary>
    Public Const GC_EnhancOpt_KgxToPan_21 As String = "21 日本語の康煕部首を通常字形  康煕 ⇒ 通常"
    ''' <summary>文字列設定_特殊変換_日本語の通常字形を康煕部首.・・・・・・・・・・・・・・通常 ⇒ 康煕_(テキスト無し)</summary>
    Public Const GC_EnhancOpt_PanToKgx_22 As String = "22 日本語の通常字形を康煕部首  通常 ⇒ 康煕"

    ''' <summary>文字列設定_特殊変換_中国語の繁体字を簡体字.・・・・・・・・・・・・・・・言詞 ⇒ 言词_(テキスト無し)</summary>
    Public Const GC_EnhancOpt_SimplChi_23 As String = "23 中国語の繁体字を簡体字      言詞 ⇒ 言词"
    ''' <summary>文字列設定_特殊変換_中国語の簡体字を繁体字.・・・・・・・・・・・・・・・言词 ⇒ 言詞_(テキスト無し)</summary>
    Public Const GC_EnhancOpt_TradiChi_24 As String = "24 中国語の簡体字を繁体字      言词 ⇒ 言詞"

    ''' <summary>文字列設定_特殊変換_改行コードを CrLf に変換　_(テキスト無し)</summary>
    Public Const GC_EnhancOpt_CRcnCrLf_25 As String = "25 改行コードを CrLf に変換"

    ''' <summary>文字列設定_特殊変換_改行コードを Cr に変換()_(テキスト無し)</summary>
    Public Const GC_EnhancOpt_CRconvCr_26 As String = "26 改行コードを Cr に変換"

    ''' <summary>文字列設定_特殊変換_改行コードを Lf に変換_(テキスト無し)</summary>
    Public Const GC_EnhancOpt_CRconvLf_27 As String = "27 改行コードを Lf に変換"

    '-----------------------------------------------------------------------
    'サブオプション用(ファイル名)

    '文字列設定_サブオプションにて使うタグの定数、S2で初期化
    ''' <summary>オプション横ｽｸﾛｰﾙ タグ</summary>
    Public Const GC_SrcSubOptionTag_Scroll As String = "[横ｽｸﾛｰﾙ]"

    ''' <summary>オプションWC最長マッチ</summary>
    Public Const GC_SrcSubOptionTag_WC_Longest As String = "[WC最長ﾏｯﾁ]"

    ''' <summary>オプションWC単一行</summary>
    Public Const GC_SrcSubOptionTag_WC_1line As String = "[WC単一行]"

    ''' <summary>オプション大文字小文字を区別しない</summary>
    Public Const GC_SrcSubOptionTag_RG_IgnoreCase As String = "[英字大小区別無]"

    ''' <summary>オプションシングルライン Regex.Singleline</summary>
    Public Const GC_SrcSubOptionTag_RG_Singleline As String = "[ﾋﾟﾘｵﾄﾞ変更]"

    ''' <summary>オプション マルチラインモード Regex.Multiline</summary>
    Public Const GC_SrcSubOptionTag_RG_Multiline As String = "[複数行ﾓｰﾄﾞ]"

    ''' <summary>オプション ECMA スクリプト動作を設定する Regex.ECMAScript</summary>
    Public Const GC_SrcSubOptionTag_RG_ECMAScript As String = "[ECMAScript]"

    ''' <summary>ClipBoard->サブオプション文字列 「AutoCrlf」</summary>
    Public Const GC_SrcSubOptionTag_AutoCrlf As String = "[改行合せ]"

    'バイナリーは左上部のカーソル移動で半角数値文字列を入れるとＸＸバイトに
    ''' <summary>ClipBoard->サブオプション文字列 「16進数を1ﾊﾞｲﾄずつ入力」</summary>
    Public Const GC_SrcSubOptionTag_Binary_16 As String = "[16進数入力]"

    '-----------------------------------------------------------------------
    ''' <summary>文字列設定_ワイルドカード置換_特殊変換_↓マッチ文字列 $xx の特殊変換は下記を選択_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_HelpHelp_00 As String = "[*]"

    ''' <summary>文字列設定_特殊変換_半角英字の小文字を大文字.・・・・・・・・・・・・abc⇒ABC_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_NarrAlpU_01 As String = "[abc⇒ABC]"

    ''' <summary>文字列設定_特殊変換_半角英字の大文字を小文字.・・・・・・・・・・・・ABC⇒abc_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_NarrAlpL_02 As String = "[ABC⇒abc]"

    ''' <summary>文字列設定_特殊変換_半角英字を全角.・・・・・・・・・・・・・・・・・・Abc⇒Ａｂｃ_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_NarrAlpW_03 As String = "[Abc⇒Ａｂｃ]"

    ''' <summary>文字列設定_特殊変換_全角英字の小文字を大文字.・・・・・・・・・・・・・・ａｂｃ⇒ＡＢＣ_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_WideAlpU_04 As String = "[ａｂｃ⇒ＡＢＣ]"

    ''' <summary>文字列設定_特殊変換_全角英字の大文字を小文字.・・・・・・・・・・・・・・ＡＢＣ⇒ａｂｃ_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_WideAlpL_05 As String = "[ＡＢＣ⇒ａｂｃ]"

    ''' <summary>文字列設定_特殊変換_全角英字を半角.・・・・・・・・・・・・・・・・・・Ａｂｃ⇒Abc_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_WideAlpN_06 As String = "[Ａｂｃ⇒Abc]"

    ''' <summary>文字列設定_特殊変換_半角数字を全角数字.・・・・・・・・・・・・・・・・・123⇒１２３_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_NarrNumW_07 As String = "[123⇒１２３]"

    ''' <summary>文字列設定_特殊変換_全角数字を半角数字.・・・・・・・・・・・・・・・・・１２３⇒123_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_WideNumN_08 As String = "[１２３⇒123]"

    ''' <summary>文字列設定_特殊変換_半角ｶﾀｶﾅを全角カタカナ.・・・・・・・・・・・・・・ｱｲｳ ⇒アイウ_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_NarKanaW_09 As String = "[ｱｲｳ ⇒アイウ]"

    ''' <summary>文字列設定_特殊変換_半角ｶﾀｶﾅを全角ひらがな.・・・・・・・・・・・・・・ｱｲｳ ⇒あいう_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_NarKanaH_10 As String = "[ｱｲｳ ⇒あいう]"

    ''' <summary>文字列設定_特殊変換_全角カタカナを半角ｶﾀｶﾅ.・・・・・・・・・・・・・・アイウ⇒ｱｲｳ_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_WidKanaN_11 As String = "[アイウ⇒ｱｲｳ]"

    ''' <summary>文字列設定_特殊変換_全角カタカナを全角ひらがな.・・・・・・・・・・・・・・アイウ⇒あいう_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_WidKanaH_12 As String = "[アイウ⇒あいう]"

    ''' <summary>文字列設定_特殊変換_全角ひらがなを半角ｶﾀｶﾅ.・・・・・・・・・・・・・・あいう⇒ｱｲｳ_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_WidHiraN_13 As String = "[あいう⇒ｱｲｳ]"

    ''' <summary>文字列設定_特殊変換_全角ひらがなを全角カタカナ.・・・・・・・・・・・・・・あいう⇒アイウ_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_WidHiraK_14 As String = "[あいう⇒アイウ]"

    ''' <summary>文字列設定_特殊変換_半角ASCII記号を全角記号.・・・・・・・・・・・・・・#$%⇒＃＄％_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_AsciiNar_15 As String = "[#$%⇒＃＄％]"

    ''' <summary>文字列設定_特殊変換_全角記号を半角ASCII記号.・・・・・・・・・・・・・・＃＄％⇒#$%_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_AsciiWid_16 As String = "[＃＄％⇒#$%]"

    ''' <summary>文字列設定_特殊変換_半角記号を全角記号.・・・・・・・・・・・・・・・・ﾞﾟ･⇒゛゜・_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_KigouNar_17 As String = "[ﾞﾟ･⇒゛゜・]"

    ''' <summary>文字列設定_特殊変換_全角記号を半角記号.・・・・・・・・・・・・・・・・゛゜・⇒ﾞﾟ･_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_KigouWid_18 As String = "[゛゜・⇒ﾞﾟ･]"

    ''' <summary>文字列設定_特殊変換_半角ｽﾍﾟｰｽを全角スペース.・・・・・・・・・・・・・・ﾛﾛﾛ  ⇒□□□_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_SpaceNar_19 As String = "[ﾛﾛﾛ⇒□□□]"

    ''' <summary>文字列設定_特殊変換_全角スペースを半角ｽﾍﾟｰｽ.・・・・・・・・・・・・・・□□□⇒ﾛﾛﾛ_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_SpaceWid_20 As String = "[□□□⇒ﾛﾛﾛ]"

    ''' <summary>文字列設定_特殊変換_日本語の康煕部首を通常字形.・・・・・・・・・・・・・・康煕 ⇒ 通常_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_KgxToPan_21 As String = "[康煕⇒一般]"
    ''' <summary>文字列設定_特殊変換_日本語の通常字形を康煕部首.・・・・・・・・・・・・・・通常 ⇒ 康煕_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_PanToKgx_22 As String = "[一般⇒康煕]"

    ''' <summary>文字列設定_特殊変換_中国語の繁体字を簡体字.・・・・・・・・・・・・・・・言詞 ⇒ 言词_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_SimplChi_23 As String = "[言詞⇒言词]"
    ''' <summary>文字列設定_特殊変換_中国語の簡体字を繁体字.・・・・・・・・・・・・・・・言词 ⇒ 言詞_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_TradiChi_24 As String = "[言词⇒言詞]"

    ''' <summary>文字列設定_特殊変換_改行コードを CrLf に変換 _(テキスト無し)</summary> 
    Public Const GC_EnhancOptTag_CRcnCrLf_25 As String = "[CrLf]"

    ''' <summary>文字列設定_特殊変換_改行コードを Cr に変換　_(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_CRconvCr_26 As String = "[Cr]"

    ''' <summary>文字列設定_特殊変換_改行コードを Lf に変換 _(テキスト無し)</summary>
    Public Const GC_EnhancOptTag_CRconvLf_27 As String = "[Lf]"

    '-----------------------------------------------------------------------
    ''' <summary>設定情報のファイル上の警告文</summary> 
    Public Const GC_wmlElm_FileIO_Warning As String = "Warning"

    ''' <summary>設定情報のファイル上のアプリケーションタグ</summary> 
    Public Const GC_wmlElm_FileIO_Application As String = "Application"

    ''' <summary>設定情報のファイル上のバージョンタグ</summary> 
    Public Const GC_wmlElm_FileIO_Version As String = "Version"

    ''' <summary>設定情報のファイル上の著作タグ</summary> 
    Public Const GC_wmlElm_FileIO_Copyright As String = "Copyright"

    ''' <summary>設定情報のアプリケーションパス タグ</summary> 
    Public Const GC_wmlElm_FileIO_AppPath As String = "AppPath"

    '-----------------------------------------------------------------------
    ''' <summary>UserStringListのタグ設定</summary>
    Public Const GC_wmlElm_FileIO_UserStringList As String = "TextSS.net_UserStringList"
    ''' <summary>UserSettingのタグ設定</summary>
    Public Const GC_wmlElm_FileIO_UserSetting As String = "TextSS.net_UserSetting"
    ''' <summary>UserString用 No</summary>
    Public Const GC_wmlElm_UserString_No As String = "No_Ver500"
    ''' <summary>UserString用 行番号</summary>
    Public Const GC_wmlElm_UserString_Line As String = "Line_Ver500"
    ''' <summary>UserString用 実施</summary>
    Public Const GC_wmlElm_UserString_Run As String = "Run_Ver500"
    ''' <summary>UserString用 実施 真</summary>
    Public Const GC_wmlElm_UserString_Run_True As String = "True"
    ''' <summary>UserString用 実施 FALSE</summary>
    Public Const GC_wmlElm_UserString_Run_False As String = "False"
    ''' <summary>UserString用 種別</summary>
    Public Const GC_wmlElm_UserString_Type As String = "Type_Ver500"
    ''' <summary>UserString用 コメント</summary>
    Public Const GC_wmlElm_UserString_Comment As String = "Comment_Ver500"
    ''' <summary>UserString用 検索文字列</summary>
    Public Const GC_wmlElm_UserString_Search As String = "Search_Ver500"
    ''' <summary>UserString用 置換文字列</summary>
    Public Const GC_wmlElm_UserString_Substitution As String = "Substitution_Ver500"
    ''' <summary>UserString用 検索オプション</summary>
    Public Const GC_wmlElm_UserString_SearchOptiont As String = "SearchOptiont_Ver500"
    ''' <summary>UserString用 置換オプション</summary>
    Public Const GC_wmlElm_UserString_SubstitutionOptiont As String = "SubstitutionOptiont_Ver500"

    ''' <summary>UserString用 テストテキスト文字列 </summary>
    Public Const GC_wmlElm_UserString_TestString As String = "TestString_Ver500"

    '-----------------------------------------------------------------------
    ''' <summary>UserString用 ファイル画面：参照元のフォルダーPath</summary>
    Public Const GC_wmlElm_UserString_FolderPositionSrc As String = "FolderPosition_SrcFolder_Ver500"
    ''' <summary>UserString用 ファイル画面：出力先のフォルダーPath</summary>
    Public Const GC_wmlElm_UserString_FolderPositionSub As String = "FolderPosition_SubFolder_Ver500"
    ''' <summary>UserString用 ファイル画面：テストフォルダーPath</summary>
    Public Const GC_wmlElm_UserString_FolderPositionTes As String = "FolderPosition_TesFolder_Ver500"
    ''' <summary>UserString用 起動オプション1</summary>
    Public Const GC_wmlElm_UserString_BeginningOption1 As String = "BeginningOption1_Ver500"
    ''' <summary>UserString用 起動オプション2 置換種別</summary>
    Public Const GC_wmlElm_UserString_BeginningOption2 As String = "BeginningOption2_Ver500"
    ''' <summary>UserString用 起動オプション3 コードページ</summary>
    Public Const GC_wmlElm_UserString_BeginningOption3 As String = "BeginningOption3_Ver500"

    ''' <summary>UserString用 テスト結果 コードページ </summary>
    Public Const GC_wmlElm_UserString_TestAnsCodePage As String = "TestAnsCodePage_Ver502"
    '-----------------------------------------------------------------------
    ''' <summary>報告メッセージ用 箇所 </summary>
    Public Const GC_Rep_OK_Part As String = "箇所"       '成功

    ''' <summary>報告メッセージ用 変更なし </summary>
    Public Const GC_Rep_OK_Same As String = "変更なし"   '変更なし

    ''' <summary>報告メッセージ用 成功</summary>
    Public Const GC_Rep_OK_Normality As String = "成功"     '成功

    ''' <summary>報告メッセージ用 コードページ不明</summary>
    Public Const GC_Rep_Err_CodePage As String = "ｺｰﾄﾞﾍﾟｰｼﾞ不明" 'コードページ不明

    ''' <summary>報告メッセージ用 文字化け</summary>
    Public Const GC_Rep_Err_GarbleMB As String = "文字化け" '文字化け

    ''' <summary>報告メッセージ用 ユーザーキャンセル</summary>
    Public Const GC_Rep_Err_UsCansel As String = "ﾕｰｻﾞｰｷｬﾝｾﾙ" 'ﾕｰｻﾞｰｷｬﾝｾﾙ


    '-----------------------------------------------------------------------
    '環境設定関連
    ''' <summary>設定画面の環境設定 拡張子フィルター定数</summary>
    Public Const GC_wmlElm_Setting_FileExtensionList_Ver500 As String = "FileExtensionList_Ver500"
    ''' <summary>設定画面の環境設定 拡張子フィルター選択 定数</summary>
    Public Const GC_wmlElm_Setting_FileExtensionSelect_Ver500 As String = "FileExtensionSelect_Ver500"
    ''' <summary>設定画面の環境設定 保存オプション 列自動幅設定</summary>
    Public Const GC_wmlElm_Setting_FilesOption_ColumnAuto_Ver500 As String = "FilesOption_ColumnAuto_Ver500"
    ''' <summary>設定画面の環境設定 保存オプション サブディレクトリー追加</summary>
    Public Const GC_wmlElm_Setting_FilesOption_SubFolderAdd_Ver500 As String = "FilesOption_SubFolderAdd_Ver500"
    ''' <summary>設定画面の環境設定 保存オプション 除外名設定</summary>
    Public Const GC_wmlElm_Setting_FilesOption_Exclusion_Ver500 As String = "FilesOption_Exclusion_Ver500"
    ''' <summary>設定画面の環境設定 保存オプション プレビュー表示</summary>
    Public Const GC_wmlElm_Setting_FilesOption_Preview_Ver510 As String = "FilesOption_Preview_Ver510"
    ''' <summary> 設定画面の環境設定 保存オプション テキストボックスの横スクロールする</summary>
    Public Const GC_wmlElm_Setting_FilesOption_PreviewTextScrolling_Ver511 As String = "FilesOption_PreviewTextScrolling_Ver511"

    ''' <summary>設定画面の環境設定 ClipBoard パターン 実行 定数</summary>
    Public Const GC_wmlElm_Setting_PatternClipBoard_Run_Ver510 As String = "PatternClipBoard_Run_Ver510"
    ''' <summary>設定画面の環境設定 ClipBoard パターン 種別 定数</summary>
    Public Const GC_wmlElm_Setting_PatternClipBoard_Type_Ver510 As String = "PatternClipBoard_Type_Ver510"
    ''' <summary>設定画面の環境設定 ClipBoard パターン コメント定数</summary>
    Public Const GC_wmlElm_Setting_PatternClipBoard_Comment_Ver510 As String = "PatternClipBoard_Comment_Ver510"
    ''' <summary>設定画面の環境設定 ClipBoard パターン 検索文字列 定数</summary>
    Public Const GC_wmlElm_Setting_PatternClipBoard_Search_Ver510 As String = "PatternClipBoard_Search_Ver510"
    ''' <summary>設定画面の環境設定 ClipBoard パターン 置換文字列 定数</summary>
    Public Const GC_wmlElm_Setting_PatternClipBoard_Subst_Ver510 As String = "PatternClipBoard_Subst_Ver510"
    ''' <summary>設定画面の環境設定 ClipBoard パターン 検索オプション 定数</summary>
    Public Const GC_wmlElm_Setting_PatternClipBoard_SearchOpt_Ver510 As String = "PatternClipBoard_SearchOpt_Ver510"
    ''' <summary>設定画面の環境設定 ClipBoard パターン 置換オプション 定数</summary>
    Public Const GC_wmlElm_Setting_PatternClipBoard_SubstOpt_Ver510 As String = "PatternClipBoard_SubstOpt_Ver510"
    ''' <summary>設定画面の環境設定 ClipBoard パターン フォルダー 定数</summary>
    Public Const GC_wmlElm_Setting_PatternClipBoard_Folder_Ver510 As String = "PatternClipBoard_Folder_Ver510"

    ''' <summary> 設定画面の環境設定 テキストエディター テキストボックスの横スクロールする</summary>
    Public Const GC_wmlElm_Setting_TssPad_Scroll_Ver511 As String = "TssPad_Scroll_Ver511"

    ''' <summary>設定画面の環境設定 起動オプション セーブオプションにる起動 定数</summary>
    Public Const GC_wmlElm_Setting_SaveBeginningOption_Ver500 As String = "SaveBeginningOption_Ver500"
    ''' <summary>設定画面の環境設定 起動オプション 操作中はセーブ誘導しない 定数</summary>
    Public Const GC_wmlElm_Setting_SaveBeginningSaveOff_Ver500 As String = "SaveBeginningSaveOff_Ver500"
    ''' <summary>設定画面の環境設定 起動オプション 置換種別の実行時の注意表示 定数</summary>
    Public Const GC_wmlElm_Setting_SubstitutionStartCheck_Ver500 As String = "SubstitutionStartCheck_Ver500"
    ''' <summary>設定画面の環境設定 起動オプション 置換種別の詳細を表示して置換実行 定数</summary>
    Public Const GC_wmlElm_Setting_SubstitutionDetails_Ver500 As String = "SubstitutionDetails_Ver500"
    ''' <summary>設定画面の環境設定 起動オプション 編集クリア時の注意表示 定数</summary>
    Public Const GC_wmlElm_Setting_DelCleConfirmation_Ver500 As String = "DelCleConfirmation_Ver500"
    ''' <summary>設定画面の環境設定 起動オプション バックアップ時の注意表示 定数</summary>
    Public Const GC_wmlElm_Setting_BackupConfirmation_Ver500 As String = "BackupConfirmation_Ver500"
    ''' <summary>設定画面の環境設定 起動オプション バックアップから元に戻す時の注意表示 定数</summary>
    Public Const GC_wmlElm_Setting_RestorationConfirmation_Ver500 As String = "RestorationConfirmation_Ver500"
    ''' <summary>設定画面の環境設定 起動オプション 終了時にBAKファイルを削除する 定数</summary>
    Public Const GC_wmlElm_Setting_EndBackupDelete_Ver500 As String = "EndBackupDelete_Ver500"

    ''' <summary>設定画面の環境設定 起動オプション フォルダセレクト初期位置 定数</summary>
    Public Const GC_wmlElm_Setting_FolderPosition_FlsFolder_Ver500 As String = "FolderPosition_FlsFolder_Ver500"
    ''' <summary>設定画面の環境設定 起動オプション フォルダセレクト初期位置 定数</summary>
    Public Const GC_wmlElm_Setting_FolderPosition_FlsFile_Ver500 As String = "FolderPosition_FlsFile_Ver500"
    ''' <summary>設定画面の環境設定 起動オプション CSVの保存先 定数</summary>
    Public Const GC_wmlElm_Setting_FolderPosition_CsvPath_Ver500 As String = "FolderPosition_CsvPath_Ver500"

    ''' <summary>設定画面の環境設定 バックアップ追加 定数</summary>
    Public Const GC_wmlElm_Setting_FilesOption_AddBackup_Ver500 As String = "FilesOption_AddBackup_Ver500"
    ''' <summary>設定画面の環境設定 起動時の画面サイズを保存して復元 定数</summary>
    Public Const GC_wmlElm_Setting_ScreenSizeSave_Ver503 As String = "ScreenSizeSave_Ver503"

    ''' <summary>設定画面の環境設定 画面描画を高速化 定数</summary>
    Public Const GC_wmlElm_Setting_Highspeeddrawing_Ver503 As String = "Highspeeddrawing_Ver503"
    ''' <summary>設定画面の環境設定 項目選択時にツールヒントをリスト画面に表示 定数</summary>
    Public Const GC_wmlElm_Setting_ToolTip_Ver510 As String = "ToolTip_Ver510"
    '環境設定_テキストボックス_改行マーク表示
    ''' <summary>設定画面の環境設定 テキストボックスの改行を見える化 定数</summary>
    Public Const GC_wmlElm_Setting_TextBoxEnterMark_Ver520 As String = "TextBoxEnterMark_Ver520"

    ''' <summary>環境設定  文字列設定テストテキスト スクロール</summary>
    Public Const GC_wmlElm_Setting_TextTest_Scroll_Ver511 As String = "TextTest_Scroll_Ver511"

    ''' <summary>設定画面の環境設定 テキストエディター テキストボックスの横スクロールする</summary>
    Public Const GC_wmlElm_Setting_Beginning_Scroll_Ver511 As String = "Beginning_Scroll_Ver511"

    ' 環境設定 基本フォント名 定数
    Public Const GC_wmlElm_Setting_BaseFontName_Ver540 As String = "BaseFontName_Ver540"
    ' 環境設定 テキストプレビューのフォントサイズ 定数
    Public Const GC_wmlElm_Setting_TextPreviewFontSize_Ver540 As String = "TextPreviewFontSize_Ver540"
    ' 環境設定 テキスト検索/置換のフォントサイズ 定数
    Public Const GC_wmlElm_Setting_TextSearchFontSize_Ver540 As String = "TextSearchFontSize_Ver540"
    ' 環境設定 パターンリストのフォントサイズ 定数
    Public Const GC_wmlElm_Setting_PatternListFontSize_Ver540 As String = "PatternListFontSize_Ver540"

    ' 環境設定 ファイル表示のコードページを内部Dataに保存する 定数
    Public Const GC_wmlElm_Setting_FileCodePagePut_Ver500 As String = "FileCodePagePut_Ver500"
    ''' <summary>設定画面の環境設定 ファイル表示の改行コードを内部Dataに保存する 定数</summary>
    Public Const GC_wmlElm_Setting_FileCrLfPut_Ver511 As String = "FileCrLfPut_Ver511"
    '環境設定_テキストボックス_１０万文字を超えない
    Public Const GC_wmlElm_Setting_Text100kSafety_Ver510 As String = "Text100kSafety_Ver510"
    '環境設定_テキストボックス_TABキーをそのまま使う
    Public Const GC_wmlElm_Setting_TextTabKeyToTabCode_Ver500 As String = "TextTabKeyToTabCode_Ver500"

    ''' <summary>設定画面の環境設定 関連プログラムの実行結果ログ 定数</summary>
    Public Const GC_wmlElm_Setting_ResultLog_Ver500 As String = "ResultLog_Ver500"
    ''' <summary>設定画面の環境設定 関連プログラムの実行環境ログ 定数</summary>
    Public Const GC_wmlElm_Setting_ConditionLog_Ver500 As String = "ConditionLog_Ver500"
    ''' <summary>設定画面の環境設定 関連プログラムのエラー ログ 定数</summary>
    Public Const GC_wmlElm_Setting_ErrorLog_Ver500 As String = "ErrorLog_Ver500"


    ''' <summary>設定画面の環境設定 日本語を含むコードページで初期設定 定数</summary>
    Public Const GC_wmlElm_Setting_JapaneseCodePageOnly_Ver500 As String = "JapaneseCodePageOnly_Ver500"
    ''' <summary>設定画面の環境設定 日本語を含むコードページリスト 定数</summary>
    Public Const GC_wmlElm_Setting_JapaneseCodePageList_Ver500 As String = "JapaneseCodePageList_Ver500"
    ''' <summary>設定画面の環境設定 置換前に処理時間を測定 定数</summary>
    Public Const GC_wmlElm_Setting_PutProcessingTime_Ver500 As String = "PutProcessingTime_Ver500"
    ''' <summary>設定画面の環境設定 終了時に日付更新にタイムスタンプを更新 定数</summary>
    Public Const GC_wmlElm_Setting_FileTimeStampUpdate_Ver500 As String = "FileTimeStampUpdate_Ver500"
    ''' <summary>設定画面の環境設定 バックアップファイルを削除を選択でゴミ箱へ 定数</summary>
    Public Const GC_wmlElm_Setting_SaveSendToRecycleBin_Ver500 As String = "SaveSendToRecycleBin_Ver500"
    ''' <summary>設定画面の環境設定 正規表現オプション Compiled 定数</summary>
    Public Const GC_wmlElm_Setting_RegexCompiled_Ver500 As String = "RegexCompiled_Ver500"
    ''' <summary>設定画面の環境設定 正規表現オプション マルチスレッドを使う 定数</summary>
    Public Const GC_wmlElm_Setting_FilesMultiThreading_Ver500 As String = "FilesMultiThreading_Ver500"

    ''' <summary>設定情報に置換種別で最後に入力された文字列履歴</summary> 
    Public Const GC_wmlElm_Setting_PatternHistory_Ver510 As String = "PatternHistory_Ver510"

    '☆右クリックで起動する任意の起動アプリの登録 定数
    Public Const GC_wmlElm_Setting_RclickUserApp1_Ver500 As String = "RclickUserApp1_Ver500"
    ''' <summary>
    ''' This is the second of the two right-click user-application setting keys; it differs from the
    ''' first only in the digit. The `_Ver500` suffix is part of the key text and not a separate
    ''' version field. Editing the literal turns it into a different key, so entries stored under
    ''' the old text would no longer match it.
    ''' </summary>
    Public Const GC_wmlElm_Setting_RclickUserApp2_Ver500 As String = "RclickUserApp2_Ver500"

    ' 環境設定 置換処理中に音楽を流す 定数
    Public Const GC_wmlElm_Setting_FinalBGM_Ver500 As String = "FinalBGM_Ver500"

    '☆winmerge定数
    Public Const GC_wmlElm_Setting_WinMerge_Ver500 As String = "WinMerge_Ver500"

    '☆csvログのコードページ
    Public Const GC_wmlElm_Setting_CsvLogCodePage_Ver500 As String = "CsvLogCodePage_Ver500"

    ' 環境設定　windowsブラウザコントロールバージョン制御 定数(Microsoft Edge Version 530)
    ''' <summary>設定情報 windows ブラウザコントロールバージョン制御</summary> 
    Public Const GC_wmlElm_Setting_BROWSER_EMULATION_Ver530 As String = "BROWSER_EMULATION_Ver530"

    ''' <summary>設定情報リファレンス用 windows ブラウザコントロールバージョン制御</summary> 
    Public Const GC_wmlElm_Setting_Reference_BROWSER_WebView2Run_Ver530 As String = "Reference_BROWSER_WebView2Run_Ver530"
    ''' <summary>
    ''' This is the partner of the `Reference_BROWSER_WebView2Run_Ver530` key above. It uses the
    ''' same `Reference_` prefix as the encoding-list reference keys further down, and the version
    ''' tag is part of the string. Any change to the literal changes the key itself, so values
    ''' already stored under the old text would no longer be found by it.
    ''' </summary>
    Public Const GC_wmlElm_Setting_Reference_BROWSER_WebView2Error_Ver530 As String = "Reference_BROWSER_WebView2Error_Ver530"

    '-----------------------------------------------------------------------
    ' Add 20241106 v5.40
    ''' <summary>環境設定 ファイルのダブルクリック定数</summary>
    Public Const GC_wmlElm_Setting_FilesDoubleClick_Ver500 As String = "FilesDoubleClick_Ver500"
    ' Add 20241106 v5.40
    ''' <summary>環境設定 矢印を入れ替える定数</summary>
    Public Const GC_wmlElm_Setting_StringSetScreenSwap_Ver511 As String = "StringSetScreenSwap_Ver511"
    ' Add 20241106 v5.40
    ''' <summary>環境設定 フォルダー除外実行時定数</summary>
    Public Const GC_wmlElm_Setting_ExclusionFolderRun_Ver500 As String = "ExclusionFolderRun_Ver500"
    ' Add 20241106 v5.40
    ''' <summary>環境設定 フォルダー除外名定数</summary>
    Public Const GC_wmlElm_Setting_ExclusionFolderName_Ver500 As String = "ExclusionFolderName_Ver500"
    ' Add 20241106 v5.40
    ''' <summary>環境設定 ファイル除外実行定数</summary>
    Public Const GC_wmlElm_Setting_ExclusionFileRun_Ver500 As String = "ExclusionFileRun_Ver500"
    ' Add 20241106 v5.40
    ''' <summary>環境設定 ファイル除外名定数</summary>
    Public Const GC_wmlElm_Setting_ExclusionFileName_Ver500 As String = "ExclusionFileName_Ver500"

    ' Add 20241106 v5.40
    ''' <summary>環境設定　コードページの表示方法32bit定数(32bit時)</summary>
    Public Const GC_wmlElm_Setting_EncodingMode32_Ver500 As String = "EncodingMode32_Ver500"
    ' Add 20241106 v5.40
    ''' <summary>環境設定　コードページの表示方法64bit(定数64bit時)</summary>
    Public Const GC_wmlElm_Setting_EncodingMode64_Ver500 As String = "EncodingMode64_Ver500"
    ' Add 20231101 v5.30
    ''' <summary>環境設定　コードページの表示バージョン定数</summary>
    Public Const GC_wmlElm_Setting_EncodingMode1_Version_Ver530 As String = "EncodingMode1_Version_Ver530"
    ' Add 20231101 v5.30
    ''' <summary>環境設定　コードページの文字コードでメタデータを見る方法の定数</summary>
    Public Const GC_wmlElm_Setting_EncodingMode1_MetaMode_Ver520 As String = "EncodingMode1_MetaMode_Ver520"
    ' Add 20231101 v5.30
    ''' <summary>環境設定　コードページの文字コードオプション設定（BOM,正規表現）定数</summary>
    Public Const GC_wmlElm_Setting_EncodingMode1_MetaOption_Ver520 As String = "EncodingMode1_MetaOption_Ver520"
    ' Add 20231101 v5.30
    ''' <summary>環境設定　コードページの文字コード先頭バイト定数</summary>
    Public Const GC_wmlElm_Setting_EncodingMode1_MetaByte_Ver520 As String = "EncodingMode1_MetaByte_Ver520"
    ' Add 20241106 v5.40
    ''' <summary>環境設定　コードページの文字コードでCodeを解析定数</summary>
    Public Const GC_wmlElm_Setting_EncodingMode3_Code_Ver500 As String = "EncodingMode3_Code_Ver500"

    ' Add 20241106 v5.40
    ''' <summary>環境設定　コードページのテキストボックスプレビュー選択定数</summary>
    Public Const GC_wmlElm_Setting_EncodingKantan_Ver520 As String = "EncodingKantan_Ver520"

    ' Add 20241106 v5.40
    ''' <summary>参照情報 コードページ定数</summary>
    Public Const GC_wmlElm_Setting_Ref_EncodingList_CodePage_Ver500 As String = "Reference_EncodingList_CodePage_Ver500"
    ' Add 20241106 v5.40
    ''' <summary>参照情報 ウエブネーム定数</summary>
    Public Const GC_wmlElm_Setting_Ref_EncodingList_WebName_Ver500 As String = "Reference_EncodingList_WebName_Ver500"
    ' Add 20241106 v5.40
    ''' <summary>参照情報 表示名　（MS Mail AP) 　定数</summary>
    Public Const GC_wmlElm_Setting_Ref_EncodinglList_DisplayName_Ver500 As String = "Reference_EncodinglList_DisplayName_Ver500"

    '-----------------------------------------------------------------------
    ' Add 20241106 v5.40
    ' 起動情報 2006/05/08 (Day)月通算起動回数 定数
    Public Const GC_wmlElm_Setting_StartFirstTimeDay_Ver500 As String = "StartFirstTimeDay_Ver500"
    ' Add 20241106 v5.40
    ' 起動情報 2006/05/08 (Day)月通算起動回数 定数
    Public Const GC_wmlElm_Setting_StartFrequencyTotal_Ver500 As String = "StartFrequencyTotal_Ver500"
    ' Add 20241106 v5.40
    ' 起動情報 (Day)月前回起動日 定数
    Public Const GC_wmlElm_Setting_LastBootTimeDay_Ver500 As String = "LastBootTimeDay_Ver500"

    ' Add 20241106 v5.40
    ' テキストボックスに文字列パターンのノードを記憶する定数
    Public Const GC_wmlElm_Setting_EditStringPatternName_Ver500 As String = "EditStringPatternName_Ver500"
    ' Add 20241106 v5.40
    ' テキストボックスに文字列パターンのケースを記憶する定数
    Public Const GC_wmlElm_Setting_EditStringPatternIndex_Ver500 As String = "EditStringPatternIndex_Ver500"

    ' Add 20241106 v5.40
    ' 起動オプション 外部フォルダーパス 定数	
    Public Const GC_wmlElm_Setting_FolderPosition_EluFld_Ver500 As String = "FolderPosition_EluFld_Ver500"
    ' Add 20241106 v5.40
    ' 起動オプション 外部フォルダーパス定数	
    Public Const GC_wmlElm_Setting_FolderPosition_EluFil_Ver500 As String = "FolderPosition_EluFil_Ver500"
    ' Add 20241106 v5.40
    ' 起動情報 起動オプションのフォルダーパス 定数
    Public Const GC_wmlElm_Setting_FolderPosition_SP1_Ver500 As String = "FolderPosition_SP1_Ver500"

    ' Add 20241106 v5.40
    ' 起動情報 画面サイズ・位置の記憶
    Public Const GC_wmlElm_Setting_ScreenWindowState_Ver503 As String = "ScreenWindowState_Ver503"
    ' Add 20241106 v5.40
    ' 起動情報 画面サイズ・位置の記憶
    Public Const GC_wmlElm_Setting_ScreenSizeWidth_Ver503 As String = "ScreenSizeWidth_Ver503"
    ' Add 20241106 v5.40
    ' 起動情報 画面サイズ・位置の記憶
    Public Const GC_wmlElm_Setting_ScreenSizeHight_Ver503 As String = "ScreenSizeHight_Ver503"
    ' Add 20241106 v5.40
    ' 起動情報 画面サイズ・位置の記憶
    Public Const GC_wmlElm_Setting_ScreenLocationX_Ver503 As String = "ScreenLocationX_Ver503"
    ' Add 20241106 v5.40
    ' 起動情報 画面サイズ・位置の記憶
    Public Const GC_wmlElm_Setting_ScreenLocationY_Ver503 As String = "ScreenLocationY_Ver503"
    ' Add 20241106 v5.40
    ' 起動情報 文字列設定画面の操作部とプレビューのSplit
    Public Const GC_wmlElm_Setting_ScreenStringSplit1_Ver503 As String = "ScreenStringSplit1_Ver503"
    ' Add 20241106 v5.40
    ' 起動情報 文字列設定画面の操作部とプレビュー(テスト含)のSplit
    Public Const GC_wmlElm_Setting_ScreenStringSplit2_Ver503 As String = "ScreenStringSplit2_Ver503"
    ' Add 20241106 v5.40
    ' 起動情報 文字列設定画面のフォント選択とコード選択設定テキスト操作位置(バイナリー用)
    Public Const GC_wmlElm_Setting_ScreenStringSplit3_Ver503 As String = "ScreenStringSplit3_Ver503"
    ' Add 20241106 v5.40
    ' 起動情報 文字列設定画面のフォント選択とコード選択設定テキスト操作位置(I/セレクション)
    Public Const GC_wmlElm_Setting_ScreenStringSplit4_Ver503 As String = "ScreenStringSplit4_Ver503"
    ' Add 20241106 v5.40
    ' 起動情報 起動オプション画面の検索文字列と置換文字列Split
    Public Const GC_wmlElm_Setting_ScreenBeginningSplit1_Ver503 As String = "ScreenBeginningSplit1_Ver503"
    ' Add 20241106 v5.40
    ' 起動情報 起動オプション画面の検索と置換のコードページSplit
    Public Const GC_wmlElm_Setting_ScreenBeginningSplit2_Ver503 As String = "ScreenBeginningSplit2_Ver503"
    ' Add 20241106 v5.40
    ' 起動情報 起動オプション画面の検索ログSplit
    Public Const GC_wmlElm_Setting_ScreenBeginningSplit3_Ver503 As String = "ScreenBeginningSplit3_Ver503"
    ' Add 20241106 v5.40
    ' 起動情報 ファイル操作画面の拡張子と列幅とメモリー使用量情報のSplit
    Public Const GC_wmlElm_Setting_ScreenFilesSplit1_Ver510 As String = "ScreenFilesSplit1_Ver510"

    ' Add 20241106 v5.40
    Public Const GC_wmlElm_Setting_SpecialOP_ExtensionSrc_Ver511 As String = "SpecialOP_ExtensionSrc_Ver511"

    ' Add 20241106 v5.40
    Public Const GC_wmlElm_Setting_SpecialOP_ExtensionSub_Ver511 As String = "SpecialOP_ExtensionSub_Ver511"

    '-----------------------------------------------------------------------
    Public GC_KangxiRadicalsArray() As String = {
    "一", "2F00", "4E00",
    "丨", "2F01", "4E28",
    "丶", "2F02", "4E36",
    "丿", "2F03", "4E3F",
    "乙", "2F04", "4E59",
    "亅", "2F05", "4E85",
    "二", "2F06", "4E8C",
    "亠", "2F07", "4EA0",
    "人", "2F08", "4EBA",
    "儿", "2F09", "513F",
    "入", "2F0A", "5165",
    "八", "2F0B", "516B",
    "冂", "2F0C", "5182",
    "冖", "2F0D", "5196",
    "冫", "2F0E", "51AB",
    "几", "2F0F", "51E0",
    "凵", "2F10", "51F5",
    "刀", "2F11", "5200",
    "力", "2F12", "529B",
    "勹", "2F13", "52F9",
    "匕", "2F14", "5315",
    "匚", "2F15", "531A",
    "匸", "2F16", "5338",
    "十", "2F17", "5341",
    "卜", "2F18", "535C",
    "卩", "2F19", "5369",
    "厂", "2F1A", "5382",
    "厶", "2F1B", "53B6",
    "又", "2F1C", "53C8",
    "口", "2F1D", "53E3",
    "囗", "2F1E", "56D7",
    "土", "2F1F", "571F",
    "士", "2F20", "58EB",
    "夂", "2F21", "5902",
    "夊", "2F22", "590A",
    "夕", "2F23", "5915",
    "大", "2F24", "5927",
    "女", "2F25", "5973",
    "子", "2F26", "5B50",
    "宀", "2F27", "5B80",
    "寸", "2F28", "5BF8",
    "小", "2F29", "5C0F",
    "尢", "2F2A", "5C22",
    "尸", "2F2B", "5C38",
    "屮", "2F2C", "5C6E",
    "山", "2F2D", "5C71",
    "巛", "2F2E", "5DDB",
    "工", "2F2F", "5DE5",
    "己", "2F30", "5DF1",
    "巾", "2F31", "5DFE",
    "干", "2F32", "5E72",
    "幺", "2F33", "5E7A",
    "广", "2F34", "5E7F",
    "廴", "2F35", "5EF4",
    "廾", "2F36", "5EFE",
    "弋", "2F37", "5F0B",
    "弓", "2F38", "5F13",
    "彐", "2F39", "5F50",
    "彡", "2F3A", "5F61",
    "彳", "2F3B", "5F73",
    "心", "2F3C", "5FC3",
    "戈", "2F3D", "6208",
    "戸", "2F3E", "6238",
    "手", "2F3F", "624B",
    "支", "2F40", "652F",
    "攴", "2F41", "6534",
    "文", "2F42", "6587",
    "斗", "2F43", "6597",
    "斤", "2F44", "65A4",
    "方", "2F45", "65B9",
    "无", "2F46", "65E0",
    "日", "2F47", "65E5",
    "曰", "2F48", "66F0",
    "月", "2F49", "6708",
    "木", "2F4A", "6728",
    "欠", "2F4B", "6B20",
    "止", "2F4C", "6B62",
    "歹", "2F4D", "6B79",
    "殳", "2F4E", "6BB3",
    "毋", "2F4F", "6BCB",
    "比", "2F50", "6BD4",
    "毛", "2F51", "6BDB",
    "氏", "2F52", "6C0F",
    "气", "2F53", "6C14",
    "水", "2F54", "6C34",
    "火", "2F55", "706B",
    "爪", "2F56", "722A",
    "父", "2F57", "7236",
    "爻", "2F58", "723B",
    "爿", "2F59", "723F",
    "片", "2F5A", "7247",
    "牙", "2F5B", "7259",
    "牛", "2F5C", "725B",
    "犬", "2F5D", "72AC",
    "玄", "2F5E", "7384",
    "玉", "2F5F", "7389",
    "瓜", "2F60", "74DC",
    "瓦", "2F61", "74E6",
    "甘", "2F62", "7518",
    "生", "2F63", "751F",
    "用", "2F64", "7528",
    "田", "2F65", "7530",
    "疋", "2F66", "758B",
    "疒", "2F67", "7592",
    "癶", "2F68", "7676",
    "白", "2F69", "767D",
    "皮", "2F6A", "76AE",
    "皿", "2F6B", "76BF",
    "目", "2F6C", "76EE",
    "矛", "2F6D", "77DB",
    "矢", "2F6E", "77E2",
    "石", "2F6F", "77F3",
    "示", "2F70", "793A",
    "禸", "2F71", "79B8",
    "禾", "2F72", "79BE",
    "穴", "2F73", "7A74",
    "立", "2F74", "7ACB",
    "竹", "2F75", "7AF9",
    "米", "2F76", "7C73",
    "糸", "2F77", "7CF8",
    "缶", "2F78", "7F36",
    "网", "2F79", "7F51",
    "羊", "2F7A", "7F8A",
    "羽", "2F7B", "7FBD",
    "老", "2F7C", "8001",
    "而", "2F7D", "800C",
    "耒", "2F7E", "8012",
    "耳", "2F7F", "8033",
    "聿", "2F80", "807F",
    "肉", "2F81", "8089",
    "臣", "2F82", "81E3",
    "自", "2F83", "81EA",
    "至", "2F84", "81F3",
    "臼", "2F85", "81FC",
    "舌", "2F86", "820C",
    "舛", "2F87", "821B",
    "舟", "2F88", "821F",
    "艮", "2F89", "826E",
    "色", "2F8A", "8272",
    "艸", "2F8B", "8278",
    "虍", "2F8C", "864D",
    "虫", "2F8D", "866B",
    "血", "2F8E", "8840",
    "行", "2F8F", "884C",
    "衣", "2F90", "8863",
    "襾", "2F91", "897E",
    "見", "2F92", "898B",
    "角", "2F93", "89D2",
    "言", "2F94", "8A00",
    "谷", "2F95", "8C37",
    "豆", "2F96", "8C46",
    "豕", "2F97", "8C55",
    "豸", "2F98", "8C78",
    "貝", "2F99", "8C9D",
    "赤", "2F9A", "8D64",
    "走", "2F9B", "8D70",
    "足", "2F9C", "8DB3",
    "身", "2F9D", "8EAB",
    "車", "2F9E", "8ECA",
    "辛", "2F9F", "8F9B",
    "辰", "2FA0", "8FB0",
    "辵", "2FA1", "8FB5",
    "邑", "2FA2", "9091",
    "酉", "2FA3", "9149",
    "釆", "2FA4", "91C6",
    "里", "2FA5", "91CC",
    "金", "2FA6", "91D1",
    "長", "2FA7", "9577",
    "門", "2FA8", "9580",
    "阜", "2FA9", "961C",
    "隶", "2FAA", "96B6",
    "隹", "2FAB", "96B9",
    "雨", "2FAC", "96E8",
    "靑", "2FAD", "9751",
    "非", "2FAE", "975E",
    "面", "2FAF", "9762",
    "革", "2FB0", "9769",
    "韋", "2FB1", "97CB",
    "韭", "2FB2", "97ED",
    "音", "2FB3", "97F3",
    "頁", "2FB4", "9801",
    "風", "2FB5", "98A8",
    "飛", "2FB6", "98DB",
    "食", "2FB7", "98DF",
    "首", "2FB8", "9996",
    "香", "2FB9", "9999",
    "馬", "2FBA", "99AC",
    "骨", "2FBB", "9AA8",
    "高", "2FBC", "9AD8",
    "髟", "2FBD", "9ADF",
    "鬥", "2FBE", "9B25",
    "鬯", "2FBF", "9B2F",
    "鬲", "2FC0", "9B32",
    "鬼", "2FC1", "9B3C",
    "魚", "2FC2", "9B5A",
    "鳥", "2FC3", "9CE5",
    "鹵", "2FC4", "9E75",
    "鹿", "2FC5", "9E7F",
    "麥", "2FC6", "9EA5",
    "麻", "2FC7", "9EBB",
    "黃", "2FC8", "9EC3",
    "黍", "2FC9", "9ECD",
    "黒", "2FCA", "9ED2",
    "黹", "2FCB", "9EF9",
    "黽", "2FCC", "9EFD",
    "鼎", "2FCD", "9F0E",
    "鼓", "2FCE", "9F13",
    "鼠", "2FCF", "9F20",
    "鼻", "2FD0", "9F3B",
    "齊", "2FD1", "9F4A",
    "齒", "2FD2", "9F52",
    "龍", "2FD3", "9F8D",
    "龜", "2FD4", "9F9C",
    "龠", "2FD5", "9FA0"
    }

End Module
