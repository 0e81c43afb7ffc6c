' Holds the program-wide settings and run state as public module fields, and most option flags are
' stored as the strings "True"/"False" taken from G_TssStr_True and G_TssStr_False rather than as
' Booleans. The lists are created by field initializers when the module is first touched.
' mdlCommonVariable_Initialize then writes the default for each option, clears and refills the
' extension, Japanese code page and encoding lists, and stamps the first-start text. Calling the
' initializer again resets every field it assigns. Fields it never assigns, such as the counters
' and wait-time values, keep their declared values or whatever other code last wrote.
Option Strict On
Option Explicit On
Option Infer Off

Module mdlCommonVariable

    'ボリウム（！）
    '修正するとコード全域に影響のある変数宣言を行う

    '汎用動作用
    '-------------------
    Public G_TssRep_NextFileRun As Boolean           'true = 次のファイル読込
    ''' <summary>
    ''' Not set by mdlCommonVariable_Initialize, so it stays False until other code assigns it; it
    ''' is separate from the string setting G_TssStr_BROWSER_EMULATION, which defaults to
    ''' "WebView2".
    ''' </summary>
    Public G_WebView2 As Boolean                'true = WebView2をブラウザに利用
    ''' <summary>
    ''' Holds semicolon-separated wildcard patterns as one string; Initialize sets it to
    ''' "*.htm;*.html", the same text as the first entry it adds to G_TssStr_FileExtensionList.
    ''' </summary>
    Public G_TssStr_FileExtensionSelect As String 'ファイル種別  「*.htm;*.html」など


    'TssOn系（起動時に読み込むList群）
    '----------------------------
    Public G_TssStr_FilesOption_ColumnAuto As String 'リストの幅調整 「true」/「false」
    ''' <summary>
    ''' Like most options here, these hold the text of G_TssStr_True or G_TssStr_False rather than a
    ''' Boolean, so readers must compare strings and a value with other spelling matches neither;
    ''' Initialize sets these and G_TssStr_FilesOption_ColumnAuto to "True".
    ''' </summary>
    Public G_TssStr_FilesOption_SubFolderAdd As String 'サブディレクトリー「true」/「false」
    Public G_TssStr_FilesOption_Exclusion As String '除外 「true」/「false」
    Public G_TssStr_FilesOption_Preview As String 'プレビュー 「true」/「false」
    Public G_TssStr_FilesOption_PreviewTextScrolling As String 'プレビューテキスト列をスクロールする 「true」/「false」

    ''' <summary>
    ''' Initialize sets the seven flags from Run to SubstOpt to "True"; only
    ''' G_TssStr_PatternClipBoard_Folder below holds a path instead of a flag.
    ''' </summary>
    Public G_TssStr_PatternClipBoard_Run As String '実行
    Public G_TssStr_PatternClipBoard_Type As String '種別 置換/検索
    Public G_TssStr_PatternClipBoard_Comment As String 'コメント
    Public G_TssStr_PatternClipBoard_Search As String '検索
    Public G_TssStr_PatternClipBoard_Subst As String '置換
    Public G_TssStr_PatternClipBoard_SearchOpt As String '検索オプション
    Public G_TssStr_PatternClipBoard_SubstOpt As String '置換オプション
    ''' <summary>
    ''' Defaults to the folder of the running assembly, found with
    ''' Assembly.GetExecutingAssembly().Location and Path.GetDirectoryName, the same source used for
    ''' the three FolderPosition paths below.
    ''' </summary>
    Public G_TssStr_PatternClipBoard_Folder As String 'パターンＣＬＰ

    Public G_TssStr_TssPad_Scroll As String 'スクロール
    Public G_TssStr_SaveBeginningOption As String '始動時の折り返しなし
    Public G_TssStr_SaveBeginningSaveOff As String '終了時設定保存の抑制 （パターンクリップ、履歴は保存される事が無い）

    Public G_TssStr_SubstitutionStartCheck As String '置換開始時の確認
    Public G_TssStr_SubstitutionDetails As String '変換終了ダイアログ詳細表示

    Public G_TssStr_DelCleConfirmation As String 'del.clean確認ダイアログの表示
    Public G_TssStr_BackupConfirmation As String 'back確認ダイアログの表示
    Public G_TssStr_RestorationConfirmation As String 'rest確認ダイアログの表示
    Public G_TssStr_EndBackupDelete As String '終了時バックアップ削除の確認

    Public G_TssStr_FolderPosition_FlsFolder As String 'パターンファイル初期位置（フォルダー）
    Public G_TssStr_FolderPosition_FlsFile As String 'パターンファイル初期位置（ファイル）
    Public G_TssStr_FolderPosition_CsvPath As String 'データ出力先（フォルダー）

    Public G_TssStr_FilesOption_AddBackup As String 'パターンクリップの追加時に自動Backup
    Public G_TssStr_ScreenSizeSave As String '起動時に前回の画面の大きさを保持 （'       G_TssInt_ScreenWindowState，G_TssInt_ScreenSizeWidth，…）
    Public G_TssStr_Highspeeddrawing As String '起動時サイズ変更時間表示（遅い場合super-high-speed-drawing）
    Public G_TssStr_ToolTip As String 'ツールチップ3行追記

    Public G_TssStr_TextBoxEnterMark As String 'テキストボックス行末記号
    Public G_TssStr_TextTest_Scroll As String 'テキストテスト,スクロール
    Public G_TssStr_Beginning_Scroll As String 'タブを分割の数字ULに変換
    Public G_TssStr_FileCodePagePut As String 'ファイルのCodePageを書込む
    Public G_TssStr_FileCrLfPut As String 'ファイルのCrLfを書込む
    Public G_TssStr_Text100kSafety As String 'テキストボックスの100KB安全対策
    Public G_TssStr_TextTabKeyToTabCode As String 'テキストボックス,Tabキーでコード入力

    Public G_TssStr_ResultLog As String 'Resultログ作成
    Public G_TssStr_ConditionLog As String 'Conditionログ作成
    Public G_TssStr_ErrorLog As String 'Errorログ作成（G_WaitTimeStart>=2の時）
    Public G_TssStr_JapaneseCodePageOnly As String '日本語コードのみ対象
    Public G_TssStr_PutProcessingTime As String '処理時間を表示
    Public G_TssStr_FileTimeStampUpdate As String 'ファイルのタイムスタンプを更新
    Public G_TssStr_SaveSendToRecycleBin As String '追加バックの大きなファイルはごみ箱に送る
    Public G_TssStr_RegexCompiled As String 'PerlRegex遅い場合複雑と仮定
    Public G_TssStr_FilesMultiThreading As String 'Multithreading（遅い場合の複雑と仮定）
    Public G_TssInt_PatternHistory As Integer 'パターン履歴の個数

    Public G_TssStr_RclickUserApp1 As String 'リストビューから起動するアプリケーション１
    Public G_TssStr_RclickUserApp2 As String 'リストビューから起動するアプリケーション２
    Public G_TssStr_FinalBGM As String '終了時に表示するファイル
    ''' <summary>
    ''' Initialize sets this, both user application paths and G_TssStr_FinalBGM to empty strings, so
    ''' none is configured by default.
    ''' </summary>
    Public G_TssStr_WinMerge As String 'WinMergeのパス

    Public G_TssStr_StringSetScreenSwap As String '検索と置換の入れ替え（昔の利用者用/コマンドプロンプトで変更）

    ''' <summary>
    ''' A code page number; Initialize sets 65001, the Windows code page of UTF-8.
    ''' </summary>
    Public G_TssInt_CsvLogCodePage As Integer 'csvエンコーディングモード
    Public G_TssStr_BROWSER_EMULATION As String 'ブラウザー「WebView2」「Blank」
    ''' <summary>
    ''' Not assigned by Initialize, so it stays Nothing until other code sets it.
    ''' </summary>
    Public G_TssStr_BROWSER_EMULATION_Name As String
    Public G_TssStr_FilesDoubleClick As String 'Filesダブルクリックの動作（T）
    Public G_TssStr_BaseFont_Name As String 'フォント名（ＭＳ ゴシック）
    ''' <summary>
    ''' The three font sizes are strings ("10", "10" and "9" after Initialize), so they must be
    ''' converted before being used as numbers.
    ''' </summary>
    Public G_TssStr_TextSearchFont_Size As String '検索テキストフォントの大きさ
    Public G_TssStr_TextPreviewFont_Size As String 'プレビューテキストフォントの大きさ
    Public G_TssStr_PatternListFont_Size As String 'パターンリストのフォントの大きさ
    Public G_TssInt_EncodingMode As Integer '文字コード判別の仕舞（0=自動判別，1＝MetaCharset，3=文字コードを指定）
    ''' <summary>
    ''' Neither the 32-bit nor the 64-bit mode is assigned by Initialize; both stay at the Integer
    ''' default 0.
    ''' </summary>
    Public G_TssInt_EncodingMode32 As Integer '文字コード判別（32bit）
    Public G_TssInt_EncodingMode64 As Integer '文字コード判別（64bit）
    ''' <summary>
    ''' Initialize sets Version 530, MetaMode 1, MetaOption 4 and MetaByte 1024 as the defaults.
    ''' </summary>
    Public G_TssInt_EncodingMode1_Version As Integer '文字コード判別のおまじない（TSS本体の動作，文書のため）
    Public G_TssInt_EncodingMode1_MetaMode As Integer '文字コード判別のおまじない（全体の解析：1）
    Public G_TssInt_EncodingMode1_MetaOption As Integer '文字コード判別のおまじない（半分の解析：2 4 8）
    Public G_TssInt_EncodingMode1_MetaByte As Integer '文字コード判別のおまじない（解析する文字数）
    ''' <summary>
    ''' Defaults to 932; by the comment it is the code used only when G_TssInt_EncodingMode is 3,
    ''' and Initialize leaves EncodingMode at 0.
    ''' </summary>
    Public G_TssInt_EncodingMode3_Code As Integer '文字コード（EncodingMode,3の時のコード番号）
    Public G_TssStr_EncodingKantan As String '文字コード判別（かんたん解析に行く境目）とアルゴリズム

    ''' <summary>
    ''' The three All lists are filled in step by Initialize, one entry per encoding in each, so
    ''' index i in CodePageAll, WebNameAll and DisplayNameAll describes the same encoding; code
    ''' pages are stored as strings.
    ''' </summary>
    Public G_TssStrRef_EncodingOsAllList_CodePageAll As New ArrayList '文字コード（Allリスト）
    Public G_TssStrRef_EncodingOsAllList_WebNameAll As New ArrayList '文字コード（Allリスト）
    Public G_TssStrRef_EncodingOsAllList_DisplayNameAll As New ArrayList '文字コード（Allリスト）
    ''' <summary>
    ''' Initialize only clears these three registered lists and adds nothing, so they are empty
    ''' until other code fills them.
    ''' </summary>
    Public G_TssStrRef_EncodingOsAllList_CodePage As New ArrayList '登録されている文字コード（一覧）
    Public G_TssStrRef_EncodingOsAllList_WebName As New ArrayList '登録されている文字コード（一覧 CharSet）
    Public G_TssStrRef_EncodingOsAllList_DisplayName As New ArrayList '登録されている文字コード（一覧）


    '拡張子複数（リスト）
    '-----------
    Public G_TssStr_FileExtensionList As New ArrayList

    '除外フォルダー，除外ファイル（リスト）
    '------------------
    Public G_TssStr_ExclusionFolderRun As New ArrayList          '「ON」/「OFF」リスト
    ''' <summary>
    ''' Initialize empties all four exclusion lists, so the default state has no excluded folders or
    ''' files; ArrayList holds Object, so entries must be cast back to String when read.
    ''' </summary>
    Public G_TssStr_ExclusionFolderName As New ArrayList         'フォルダー名
    Public G_TssStr_ExclusionFileRun As New ArrayList            '「ON」/「OFF」リスト
    Public G_TssStr_ExclusionFileName As New ArrayList           'ファイル名

    'ＰｏｐＵＰや複数行への色付けなどで特別に使う（開始日，フォント，スプリット）
    '--------------
    Public G_TssStr_StartFirstTimeDay As String
    Public G_TssInt_StartFrequencyTotal As Integer
    Public G_TssStr_LastBootTimeDay As String
    Public G_TssStrRef_FontNames As New ArrayList
    Public G_TssStr_EditStringPatternName As String
    Public G_TssInt_EditStringPatternIndex As Integer
    Public G_TssInt_ScreenWindowState As Integer                   'フォームの最大化最小化
    Public G_TssInt_ScreenSizeWidth As Integer                     'フォームの幅
    Public G_TssInt_ScreenSizeHight As Integer                     'フォームの高さ
    Public G_TssInt_ScreenLocationX As Integer                     'フォームの位置横
    Public G_TssInt_ScreenLocationY As Integer                     'フォームの位置縦
    ''' <summary>
    ''' All eight splitter fields, like the size and location fields above, start at -65535 after
    ''' Initialize.
    ''' </summary>
    Public G_TssInt_ScreenStringSplit1 As Integer                  '画面設定窓，パターンリストとプレビュー
    Public G_TssInt_ScreenStringSplit2 As Integer                  '画面設定窓，プレビューと検索テキスト
    Public G_TssInt_ScreenStringSplit3 As Integer                  '画面設定窓
    Public G_TssInt_ScreenStringSplit4 As Integer                  '画面設定窓，検索テキストと置換内容
    Public G_TssInt_ScreenBeginningSplit1 As Integer               'Beginning，記号とゴミ箱
    Public G_TssInt_ScreenBeginningSplit2 As Integer               'Beginning，TABの分カンマとその他
    Public G_TssInt_ScreenBeginningSplit3 As Integer               'Beginning，行の連結と行端
    Public G_TssInt_ScreenFilesSplit1 As Integer                   'Filesドロップファイル強制読込と内容
    Public G_TssStr_SpecialOP_ExtensionSrc As String
    Public G_TssStr_SpecialOP_ExtensionSub As String

    '初期値
    '----
    Public G_TssBle_Boot As Boolean = True     '起動時
    Public G_TssBle_End As Boolean = False     '終了時
    Public G_TssBle_Kantan As Boolean = False  'かんたん引数
    Public G_TssBle_ReplaceOk As Boolean = False       'true TssOp実行中
    Public G_TssBle_ReplaceBarMes As String = ""       'ProgresBar1.ToolTipText ※外部より情報を取る
    ''' <summary>
    ''' Every string flag is assigned from these two fields; they are ordinary Public fields, so
    ''' changing either alters what Initialize writes into every flag on its next call.
    ''' </summary>
    Public G_TssStr_True As String = "True"
    Public G_TssStr_False As String = "False"

    '変数
    '----
    Public G_TssBle_GrpLost As Boolean = False 'true 初期設定でグループが消失
    Public G_TssInt_TitleTime As Integer = 0 'タイトルバーに時間を表示
    'マルチスレッド（Task）
    Public G_TssMultithreadTask As System.Threading.Tasks.Task = Nothing
    Public G_TssMultithreadFlag As Boolean = False
    Public G_TssMultithreadMode As Integer = 0
    'TssOpen関連
    Public G_TssTssOpen_FileName As String = ""
    'TssBreg関連
    Public G_TssRep_ReplaceMode As Boolean = False
    Public G_TssRep_Screen As Boolean = False
    Public G_TssRep_Save As Boolean = False
    Public G_TssRep_SubstFlag As Integer = 0
    Public G_TssRep_SubstFlagOld As Integer = 0
    Public G_TssRep_SubstButton As Integer = 0
    '拡張Assisst sample1
    Public G_Assist_Title As String = ""
    Public G_Assist_Mode As Integer = 0
    'TSS_WAIT_TIME
    Public G_WaitTimeStart As Integer = 0              '開始時間(ms)：例 3023ms
    Public G_WaitTimeStop1 As Integer = 0              '終了時間(ms)：例 4703ms→450msなど2000以下の場合は2000をたす
    Public G_WaitTime2 As Integer = 0                  '作業時間(ms)：処理にかかった時間「1680ms」→「1.7秒」G_WaitTimeStop1-G_WaitTimeStart
    Public G_WaitTimeStringThreading As String = ""    'スレッドの使用時値
    Public G_WaitScreenMode As Integer = 0             '0には出さない 1 Para（引数） 2 OpCode（置換実行中）
    Public G_WaitTaskbarProgress As Boolean = False    'タスクバーの進捗表示を使った場合
    'Procesure|Warning|OK|非Text|非選択|番号なし
    Public G_Wait_FilesCount As Integer = 0            'Filesの合計数，なくても数えられる
    Public G_Wait_CPerror As Integer = 0               'Code Pageのエラーの数
    Public G_Wait_CPwarning As Integer = 0             'Code Pageの警告の数
    Public G_Wait_FLskip As Integer = 0                'ファイルからSkipしたファイルの数
    Public G_Wait_OrgError As Integer = 0              'オリジナルの数，現在は番号の消えたもの
    Public G_Wait_OrgWarning As Integer = 0            'オリジナルの数，現在は番号の謎もの
    Public G_Wait_OrgOK As Integer = 0                 'オリジナルの数，現在は番号のあるもの
    Public G_Wait_OrgNone As Integer = 0               'オリジナルが不要なもの
    'ProgressBar
    Public G_WaitMT_Value As Integer = 0
    Public G_WaitMT_Max As Integer = 0
    '処理の為の一時的表示（アイテムの重複があるとエラー）
    Public G_lvfFileName As New ArrayList(300)
    ''' <summary>
    ''' Wraps the same list as G_lvfFileName rather than copying it, so items added through either
    ''' name appear in both; each single call on the wrapper is locked, but enumerating it is not,
    ''' so a loop over it needs its own SyncLock on SyncRoot.
    ''' </summary>
    Public G_lvfFileNameSynchronized As ArrayList = ArrayList.Synchronized(G_lvfFileName) 'マルチスレッド用
    'ファイルのデリートエラーのリスト
    Public G_TssStr_CannotDeletefile As New ArrayList(200)
    'パターン間のUndoRedo用
    Public G_strPatternList_UNDO(0) As String
    Public G_intPatternList_UNDO(0) As String
    Public G_strPatternList_REDO(0) As String
    Public G_intPatternList_REDO(0) As String


    ''' <summary>
    ''' Not assigned by Initialize, so it keeps its declared False until other code sets it; it is
    ''' distinct from the string option G_TssStr_SaveBeginningSaveOff.
    ''' </summary>
    Public G_EndSettingClear As Boolean = False  '終了時保存を抑制する場合 True

    'Webの為スレッド１判定　
    Public G_TssStr_BROWSER_WebView2Run As String = ""
    Public G_TssStr_BROWSER_WebView2Error As String = ""

    '漢字コード用リスト
    Public G_TssStr_JapaneseCodePageList As New ArrayList

    ''' <summary>
    ''' Initialize sets all three to empty strings, so no exclusion or split save folder is chosen
    ''' by default.
    ''' </summary>
    Public G_TssStr_FolderPosition_EluFld As String   '除外設定保存先（フォルダー）
    Public G_TssStr_FolderPosition_EluFil As String   '除外設定保存先（ファイル）
    Public G_TssStr_FolderPosition_SP1 As String      '単一言語の分割を保存するフォルダー

    ''' <summary>
    ''' Sets every default in a fixed order and can be called more than once: each list it fills is
    ''' cleared first, so repeated calls replace the entries instead of appending duplicates.
    ''' </summary>
    Public Sub mdlCommonVariable_Initialize()

        G_TssStr_TssPad_Scroll = G_TssStr_True
        G_TssStr_PatternClipBoard_Run = G_TssStr_True
        G_TssStr_PatternClipBoard_Type = G_TssStr_True
        G_TssStr_PatternClipBoard_Comment = G_TssStr_True
        G_TssStr_PatternClipBoard_Search = G_TssStr_True
        G_TssStr_PatternClipBoard_Subst = G_TssStr_True
        G_TssStr_PatternClipBoard_SearchOpt = G_TssStr_True
        G_TssStr_PatternClipBoard_SubstOpt = G_TssStr_True
        ' GetDirectoryName strips the file name from the assembly path, e.g. a Location of
        ' C:\Tools\App.exe yields C:\Tools.
        G_TssStr_PatternClipBoard_Folder = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)

        G_TssStr_SaveBeginningOption = G_TssStr_True
        G_TssStr_SaveBeginningSaveOff = G_TssStr_False

        G_TssStr_SubstitutionStartCheck = G_TssStr_True
        G_TssStr_SubstitutionDetails = G_TssStr_True

        G_TssStr_DelCleConfirmation = G_TssStr_True
        G_TssStr_BackupConfirmation = G_TssStr_True
        G_TssStr_RestorationConfirmation = G_TssStr_True
        G_TssStr_EndBackupDelete = G_TssStr_True

        G_TssStr_FilesOption_AddBackup = G_TssStr_True

        G_TssStr_FolderPosition_FlsFolder = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        G_TssStr_FolderPosition_FlsFile = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        G_TssStr_FolderPosition_CsvPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)

        G_TssStr_ScreenSizeSave = G_TssStr_True
        G_TssStr_Highspeeddrawing = G_TssStr_False
        G_TssStr_ToolTip = G_TssStr_True
        G_TssStr_TextBoxEnterMark = G_TssStr_False

        G_TssStr_TextTest_Scroll = G_TssStr_True
        G_TssStr_Beginning_Scroll = G_TssStr_True
        G_TssStr_FileCodePagePut = G_TssStr_True
        G_TssStr_FileCrLfPut = G_TssStr_True

        G_TssStr_Text100kSafety = G_TssStr_True
        G_TssStr_TextTabKeyToTabCode = G_TssStr_True

        G_TssStr_ResultLog = G_TssStr_True
        G_TssStr_ConditionLog = G_TssStr_True
        G_TssStr_ErrorLog = G_TssStr_True
        G_TssStr_JapaneseCodePageOnly = G_TssStr_True
        ' Cleared first so that calling Initialize twice does not list the code page numbers
        ' twice; each number is added as a string, not an Integer.
        G_TssStr_JapaneseCodePageList.Clear()
        G_TssStr_JapaneseCodePageList.Add("0")
        G_TssStr_JapaneseCodePageList.Add("932")
        G_TssStr_JapaneseCodePageList.Add("1200")
        G_TssStr_JapaneseCodePageList.Add("1201")
        G_TssStr_JapaneseCodePageList.Add("10001")
        G_TssStr_JapaneseCodePageList.Add("20290")
        G_TssStr_JapaneseCodePageList.Add("20932")
        G_TssStr_JapaneseCodePageList.Add("50220")
        G_TssStr_JapaneseCodePageList.Add("50221")
        G_TssStr_JapaneseCodePageList.Add("50222")
        G_TssStr_JapaneseCodePageList.Add("51932")
        G_TssStr_JapaneseCodePageList.Add("65001")

        G_TssStr_PutProcessingTime = G_TssStr_False

        G_TssStr_FileTimeStampUpdate = G_TssStr_True
        G_TssStr_SaveSendToRecycleBin = G_TssStr_False
        G_TssStr_RegexCompiled = G_TssStr_True
        G_TssStr_FilesMultiThreading = G_TssStr_True

        G_TssStr_StringSetScreenSwap = G_TssStr_False

        G_TssStr_RclickUserApp1 = ""
        G_TssStr_RclickUserApp2 = ""
        G_TssStr_FinalBGM = ""
        G_TssStr_WinMerge = ""
        G_TssInt_CsvLogCodePage = 65001

        G_TssStr_BROWSER_EMULATION = "WebView2"
        G_TssStr_FilesDoubleClick = "(T)"
        G_TssInt_PatternHistory = 16

        G_TssStr_BaseFont_Name = "ＭＳ ゴシック"
        G_TssStr_TextPreviewFont_Size = "10"
        G_TssStr_TextSearchFont_Size = "10"
        G_TssStr_PatternListFont_Size = "9"

        G_TssStr_FolderPosition_FlsFolder = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        G_TssStr_FolderPosition_FlsFile = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)

        ' The extension list is rebuilt from scratch, and "*.*" as the last entry matches every
        ' file name.
        G_TssStr_FileExtensionList.Clear()
        G_TssStr_FileExtensionList.Add("*.htm;*.html")
        G_TssStr_FileExtensionList.Add("*.shtm;*.shtml")
        G_TssStr_FileExtensionList.Add("*.txt")
        G_TssStr_FileExtensionList.Add("*.php;*.cgi;*.pl")
        G_TssStr_FileExtensionList.Add("*.cgi;*.pl")
        G_TssStr_FileExtensionList.Add("index.htm;index.html")
        G_TssStr_FileExtensionList.Add("*.*")
        G_TssStr_FileExtensionSelect = "*.htm;*.html"
        G_TssStr_FilesOption_ColumnAuto = G_TssStr_True
        G_TssStr_FilesOption_SubFolderAdd = G_TssStr_True
        G_TssStr_FilesOption_Exclusion = G_TssStr_True
        G_TssStr_FilesOption_Preview = G_TssStr_True
        G_TssStr_FilesOption_PreviewTextScrolling = G_TssStr_True

        G_TssStr_ExclusionFolderRun.Clear()
        G_TssStr_ExclusionFolderName.Clear()
        G_TssStr_ExclusionFileRun.Clear()
        G_TssStr_ExclusionFileName.Clear()

        G_TssInt_EncodingMode = 0
        G_TssInt_EncodingMode1_Version = 530
        G_TssInt_EncodingMode1_MetaMode = 1
        G_TssInt_EncodingMode1_MetaOption = 4
        G_TssInt_EncodingMode1_MetaByte = 1024
        G_TssInt_EncodingMode3_Code = 932
        G_TssStr_EncodingKantan = G_TssStr_False

        Dim EncodingInfos() As System.Text.EncodingInfo
        Dim EncodingInfo As System.Text.EncodingInfo
        Dim Encode As System.Text.Encoding
        G_TssStrRef_EncodingOsAllList_CodePageAll.Clear()
        G_TssStrRef_EncodingOsAllList_WebNameAll.Clear()
        G_TssStrRef_EncodingOsAllList_DisplayNameAll.Clear()
        ' Encoding.Default goes in at index 0 before the enumerated encodings, so the All lists
        ' hold one more entry than GetEncodings returns and the default's code page may appear
        ' again later.
        Encode = System.Text.Encoding.Default
        G_TssStrRef_EncodingOsAllList_CodePageAll.Add(Encode.CodePage.ToString)
        G_TssStrRef_EncodingOsAllList_WebNameAll.Add(Encode.WebName)
        G_TssStrRef_EncodingOsAllList_DisplayNameAll.Add(Encode.EncodingName.ToString)
        ' GetEncodings returns whatever encodings the running platform reports, so the length and
        ' order of the All lists depend on the machine and runtime.
        EncodingInfos = System.Text.Encoding.GetEncodings
        For Each EncodingInfo In EncodingInfos
            G_TssStrRef_EncodingOsAllList_CodePageAll.Add(EncodingInfo.CodePage.ToString)
            G_TssStrRef_EncodingOsAllList_WebNameAll.Add(EncodingInfo.Name)
            G_TssStrRef_EncodingOsAllList_DisplayNameAll.Add(EncodingInfo.DisplayName)
        Next
        G_TssStrRef_EncodingOsAllList_CodePage.Clear()
        G_TssStrRef_EncodingOsAllList_WebName.Clear()
        G_TssStrRef_EncodingOsAllList_DisplayName.Clear()


        ' Substring(0, 9) needs a ProductVersion of at least nine characters; a shorter version
        ' string makes Substring throw ArgumentOutOfRangeException and stops Initialize at this
        ' point.
        G_TssStr_StartFirstTimeDay = System.DateTime.Now.ToString("yyyy年MM月dd日 HH時mm分 (Ver " & System.Windows.Forms.Application.ProductVersion.Substring(0, 9) & ")")
        G_TssInt_StartFrequencyTotal = 0
        G_TssStr_LastBootTimeDay = ""

        G_TssStr_EditStringPatternName = ""
        G_TssInt_EditStringPatternIndex = 0

        G_TssStr_FolderPosition_EluFld = ""
        G_TssStr_FolderPosition_EluFil = ""
        G_TssStr_FolderPosition_SP1 = ""

        G_TssInt_ScreenWindowState = 0
        ' Every size and location field gets -65535, a value far below any normal form size or
        ' screen coordinate, while the window state gets 0.
        G_TssInt_ScreenSizeWidth = -65535
        G_TssInt_ScreenSizeHight = -65535
        G_TssInt_ScreenLocationX = -65535
        G_TssInt_ScreenLocationY = -65535

        G_TssInt_ScreenStringSplit1 = -65535
        G_TssInt_ScreenStringSplit2 = -65535
        G_TssInt_ScreenStringSplit3 = -65535
        G_TssInt_ScreenStringSplit4 = -65535
        G_TssInt_ScreenBeginningSplit1 = -65535
        G_TssInt_ScreenBeginningSplit2 = -65535
        G_TssInt_ScreenBeginningSplit3 = -65535
        G_TssInt_ScreenFilesSplit1 = -65535

        ' Set last, after all size and splitter defaults; ".htm" and ".html" are stored with their
        ' leading dots.
        G_TssStr_SpecialOP_ExtensionSrc = ".htm"
        G_TssStr_SpecialOP_ExtensionSub = ".html"

    End Sub

End Module
