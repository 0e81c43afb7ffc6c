Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Text
Imports System.IO

''' <summary>
''' All procedures are Public and module-level, so any form calls them without an instance; the path
''' helpers recompute their result from the executable's location on every call and do not create
''' the folder, leaving CreateDirectory to the writers below.
''' </summary>
Module mdlFileIO
    '====================================================================================================
    '   機能      : アプリケーション·フォルダのパスを返す
    '   返り値    : アプリケーション·フォルダのパス
    '   機能説明  : Windowsの管理するフォルダとは重ならせない
    '   備考      :
    '   補足説明  :
    '   その他    :
    '====================================================================================================
    'ユーザー設定
    Public Function mdlFileIO_GetAppPath_Setting() As String
        '--------------------------------------------------
        'アプリケーション用設定フォルダの場所を返す
        mdlFileIO_GetAppPath_Setting = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & "\ユーザー設定"

    End Function

    'ユーザー置換リスト
    Public Function mdlFileIO_GetAppPath_UserList() As String
        '--------------------------------------------------
        'アプリケーション用のユーザーリストの場所を返す
        mdlFileIO_GetAppPath_UserList = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & "\ユーザー置換リスト"

    End Function

    ''' <summary>
    ''' Unlike the other path helpers this one starts from GetTempPath, whose result already ends
    ''' with a separator, so the subfolder name is appended with no backslash; for a temp path of
    ''' C:\Temp\ the result is C:\Temp\ followed by the fixed name. The result has no trailing
    ''' separator, which is why mdlFileIO_WorkKill adds one before listing files.
    ''' </summary>
    Public Function mdlFileIO_GetAppPath_Work() As String
        '--------------------------------------------------
        'アプリケーション用ワーク·フォルダの場所を返す
        mdlFileIO_GetAppPath_Work = System.IO.Path.GetTempPath() & "TextSS.net"

    End Function

    'ヘルプ
    Public Function mdlFileIO_GetAppPath_Help() As String
        '--------------------------------------------------
        'アプリケーション用のヘルプファイルの場所を返す
        mdlFileIO_GetAppPath_Help = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)

    End Function

    'エラーログ
    Public Function mdlFileIO_GetAppPath_ErrorLog() As String
        '--------------------------------------------------
        'アプリケーション用のエラーログの場所を返す
        mdlFileIO_GetAppPath_ErrorLog = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & "\エラーログ"

    End Function

    '置換ログ
    Public Function mdlFileIO_GetAppPath_ReplaceLog() As String
        ' Same pattern as the other executable-relative helpers: the folder holding the running
        ' assembly plus a fixed subfolder with no trailing separator, so mdlFileIO_ReplaceLogSave
        ' appends a backslash and a time-stamped file name and creates the folder itself before
        ' writing.
        mdlFileIO_GetAppPath_ReplaceLog = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & "\置換ログ"

    End Function

    '====================================================================================================
    '   機能      : 新名称の入力
    '   返り値    :  True   = 正常終了
    '             :  False  = エラー終了
    '   機能説明  :
    '   備考      :
    '   補足説明  :
    '   その他    :
    '====================================================================================================
    Public Function mdlFileIO_InputBox(ByRef OutStrFileName As String, _
                                       ByVal strPrompt As String, _
                                       ByVal strTitle As String) As Boolean

        'ダイアログの呼び出し
        Try
            ' OutStrFileName is both the dialog's default text and its result, so the box opens
            ' showing the caller's current name, and whatever is typed, trimmed of surrounding
            ' spaces, is handed back even when a later check makes the function return False.
            ' InputBox yields an empty string on cancel, so cancel and a blank entry look alike
            ' from here on.
            OutStrFileName = InputBox(strPrompt, strTitle, OutStrFileName).Trim

            ' An empty name counts as success: the function returns True with an empty
            ' OutStrFileName, so callers have to test the name as well as the result to tell a
            ' cancel from a usable name.
            If OutStrFileName = "" Then
                OutStrFileName = ""
                mdlFileIO_InputBox = True
                Exit Function
            End If

            'ファイル名禁止文字チェック
            If mdlFileIO_FileNameProhibition(OutStrFileName) = True Then
                ' Leaving without assigning the function name returns the Boolean default False,
                ' so a name containing a forbidden character is rejected while still being passed
                ' back in OutStrFileName.
                Exit Function
            End If

            '同名ファイルがある場合
            If System.IO.File.Exists(mdlFileIO_GetAppPath_UserList() & "\" & OutStrFileName & ".tss") = True Then
                ' A list of the same name already in the user list folder also yields False, which
                ' keeps the caller from overwriting an existing .tss file. If the folder itself
                ' does not exist, Exists reports False and this check passes, leaving the probe
                ' below to decide.
                Exit Function
            End If

            ' Declared before the inner Try so that the cleanup after its Catch can still reach
            ' the stream when Create succeeded but a later step failed.
            Dim CreationFile As FileStream = Nothing
            ' The name is tried for real by creating and at once deleting an empty .tss file in
            ' the user list folder, which catches what the character check cannot, such as a
            ' missing folder, a path the system refuses or no write permission; any exception
            ' lands in the empty Catch and the function goes on to return False.
            Try
                '保存処理
                CreationFile = System.IO.File.Create(mdlFileIO_GetAppPath_UserList() & "\" & OutStrFileName & ".tss")

                ' The handle has to be closed before File.Delete, since deleting a file this
                ' process still holds open fails and would send the method to the failure path
                ' with the probe file left behind.
                CreationFile.Close()
                ' Removing the probe file means a successful check leaves nothing on disk, so the
                ' duplicate-name test above still passes when the caller later saves under this
                ' name.
                System.IO.File.Delete(mdlFileIO_GetAppPath_UserList() & "\" & OutStrFileName & ".tss")
                If Not CreationFile Is Nothing Then
                    CreationFile.Close()
                End If

                ' True here means the name passed every check and was accepted by the file system;
                ' this and the empty-name branch are the only places that set True.
                mdlFileIO_InputBox = True
                Exit Function
            Catch ex As Exception
            End Try

            '保存ミスった時
            If Not CreationFile Is Nothing Then
                ' Reached only when the probe threw; if Create had already returned a stream it is
                ' closed here so no handle stays open, and since nothing assigned the function
                ' name the result is False.
                CreationFile.Close()
            End If
        Catch ex As Exception
        End Try

    End Function

    '====================================================================================================
    '   機能      : ファイル生成時のファイル禁止名称
    '   返り値    : True   = 禁止
    '             : False  = 特にない
    '   機能説明  : 作成を禁じるファイル名を調べる
    '   備考      : .NetFrameworkのルール
    '   補足説明  :
    '   その他    :
    '====================================================================================================
    Public Function mdlFileIO_FileNameProhibition(ByVal strFileName As String) As Boolean

        ' Each branch tests one of the nine characters Windows does not allow in file names; the
        ' first one found makes the result True, so "a:b" stops at the colon test. Characters
        ' outside this list are left to the create-and-delete probe in mdlFileIO_InputBox.
        If strFileName.IndexOf("""") >= 0 Then
            mdlFileIO_FileNameProhibition = True
        ElseIf strFileName.IndexOf("/") >= 0 Then
            mdlFileIO_FileNameProhibition = True
        ElseIf strFileName.IndexOf("\") >= 0 Then
            mdlFileIO_FileNameProhibition = True
        ElseIf strFileName.IndexOf(":") >= 0 Then
            mdlFileIO_FileNameProhibition = True
        ElseIf strFileName.IndexOf("*") >= 0 Then
            mdlFileIO_FileNameProhibition = True
        ElseIf strFileName.IndexOf("?") >= 0 Then
            mdlFileIO_FileNameProhibition = True
        ElseIf strFileName.IndexOf("<") >= 0 Then
            mdlFileIO_FileNameProhibition = True
        ElseIf strFileName.IndexOf(">") >= 0 Then
            mdlFileIO_FileNameProhibition = True
        ElseIf strFileName.IndexOf("|") >= 0 Then
            mdlFileIO_FileNameProhibition = True
        Else
            ' Reached when none of the nine characters occurs, which includes an empty string, so
            ' an empty name is not prohibited here; mdlFileIO_InputBox handles empty names before
            ' calling.
            mdlFileIO_FileNameProhibition = False
        End If

    End Function

    '====================================================================================================
    '   機能      : エラーログ書込み
    '   返り値    :
    '   機能説明  : 実行中の操作名·エラー内容をユーザーのアプリケーションデータに書込み
    '   備考      :
    '   補足説明  :
    '   その他    :
    '====================================================================================================
    Public Sub mdlFileIO_ErrorLogSave(ByRef objErr As Exception, _
                                      ByRef strSyoriName As String, _
                                      ByRef strAddComment As String)


        '--------------------------------------------------
        'アプリケーションデータの場所に書込み
        Try
            '存在しなかったフォルダー階層を作成する
            IO.Directory.CreateDirectory(mdlFileIO_GetAppPath_ErrorLog())

            ' The log file is named by the current local date in year-month-day digits, so every
            ' error on one calendar day is appended to one file and a new file starts after
            ' midnight; mdlFileIO_ErrorLogSaveReplace builds the very same name and writes into
            ' the same file.
            Dim strLogFile As String = _
                       mdlFileIO_GetAppPath_ErrorLog() _
                     & "\" _
                     & (System.DateTime.Now.ToString("yyyyMMdd")) _
                     & ".log"

            ' Opened in append mode with the encoding mdlTssEngineOption_UtfBom_GetEncoding gives
            ' for G_TssInt_CsvLogCodePage, the value the settings file keeps under
            ' CsvLogCodePage_Ver500, the same call mdlFileIO_ReplaceLogSave uses for its logs. Any
            ' failure here, from folder creation to writing, is swallowed by the empty Catch so
            ' logging raises no second error.
            Using BrainCommandHistory As New StreamWriter(strLogFile, True, mdlTssEngineOption_UtfBom_GetEncoding(G_TssInt_CsvLogCodePage, ""))
                Dim strLine As String = ""
                ' Each entry is one CSV line of four double-quoted fields: time stamp with
                ' seconds, operation name, exception message and the caller's extra comment. Only
                ' the message is cleaned, each CR LF pair becoming a full-width space and each
                ' double quote a single quote, so a multi-line message stays on one line and keeps
                ' the quoting intact.
                strLine = strLine & """" & System.DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & ""","
                strLine = strLine & """" & strSyoriName & ""","
                strLine = strLine & """" & objErr.Message.Replace(vbCrLf, "　").Replace("""", "'") & ""","
                strLine = strLine & """" & strAddComment & """"

                BrainCommandHistory.WriteLine(strLine)

                BrainCommandHistory.Close()
                BrainCommandHistory.Dispose()
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Variant of mdlFileIO_ErrorLogSave for callers that hold a message string instead of an
    ''' exception. It appends to the same daily file in the same folder, but with a different
    ''' time-stamp form and with line breaks flattened over the whole line rather than only the
    ''' message; failures are likewise swallowed.
    ''' </summary>
    Public Sub mdlFileIO_ErrorLogSaveReplace(ByRef strError As String, _
                                             ByRef strSyoriName As String, _
                                             ByRef strAddComment As String)


        '--------------------------------------------------
        'アプリケーションデータの場所に書込み
        Try
            '存在しなかったフォルダー階層を作成する
            IO.Directory.CreateDirectory(mdlFileIO_GetAppPath_ErrorLog())

            Dim strLogFile As String = _
                       mdlFileIO_GetAppPath_ErrorLog() _
                     & "\" _
                     & (System.DateTime.Now.ToString("yyyyMMdd")) _
                     & ".log"

            ' Encoding.UTF8 is fixed here, so the log code page setting has no effect on lines
            ' written through this method, while lines that mdlFileIO_ErrorLogSave adds to the
            ' same daily file follow that setting.
            Using BrainCommandHistory As New StreamWriter(strLogFile, True, System.Text.Encoding.UTF8)
                Dim strLine As String = ""
                ' This time stamp is eight date digits, a space and six time digits, unlike the
                ' slashed and colon-separated form mdlFileIO_ErrorLogSave writes; anything that
                ' sorts or parses the log has to accept both forms.
                strLine = strLine & """" & System.DateTime.Now.ToString("yyyyMMdd HHmmss") & ""","
                strLine = strLine & """" & strSyoriName & ""","
                strLine = strLine & """" & strError & ""","
                strLine = strLine & """" & strAddComment & """"

                ' Replacing CR LF with a full-width space over the finished line flattens breaks
                ' in all four fields, so one call yields one physical log line; a lone CR or LF is
                ' not matched by this replacement and passes through. Double quotes inside
                ' strError are written unchanged.
                BrainCommandHistory.WriteLine(strLine.Replace(vbCrLf, "　"))

                BrainCommandHistory.Close()
                BrainCommandHistory.Dispose()
            End Using
        Catch ex As Exception
        End Try
    End Sub


    '====================================================================================================
    '   機能      : 履歴すべてを記録して保存する(CSV)
    '   返り値    :
    '   機能説明  : 現在の操作を国際化に対応させて記録する
    '   備考      :
    '   補足説明  :
    '   その他    :
    '====================================================================================================
    Public Sub mdlFileIO_ReplaceLogSave(ByRef bleSpecialOperation As Boolean)
        '----------------------------------------------------------------------
        'ファイル置換を記録（エラーを全て吐き出す）
        If G_TssStr_ResultLog = G_TssStr_True Then
            '存在しなかったフォルダー階層を作成する
            IO.Directory.CreateDirectory(mdlFileIO_GetAppPath_ReplaceLog())

            ' Reached only when G_TssStr_ResultLog equals G_TssStr_True, a text comparison under
            ' Option Compare Text. The file name carries the time to the second, so each call
            ' normally starts a new file; two calls within the same second share one file because
            ' the writer below appends.
            Dim strLogFile As String
            strLogFile = mdlFileIO_GetAppPath_ReplaceLog() _
                       & "\" & (System.DateTime.Now.ToString("yyyyMMdd HHmmss")) & " 置換ファイルログ.log"

            ' One builder is reused for every line and emptied at the start of each pass by
            ' setting Length to 0.
            Dim strInsert As New StringBuilder

            ' Same encoding choice as the error log, from G_TssInt_CsvLogCodePage. There is no Try
            ' around this method, so a failure to create the folder or open the file propagates to
            ' whoever called mdlFileIO_ReplaceLogSave.
            Using BrainCommandHistory As New StreamWriter(strLogFile, True, mdlTssEngineOption_UtfBom_GetEncoding(G_TssInt_CsvLogCodePage, ""))
                ' Starting at -1 gives one extra pass for the header line built from the column
                ' captions, then one line per row of frm1Files.ListViewFiles; with three rows the
                ' loop runs for -1, 0, 1 and 2 and writes four lines.
                For i As Integer = -1 To frm1Files.ListViewFiles.Items.Count - 1    'リストの行数
                    strInsert.Length = 0

                    If i = -1 Then
                        '見出しを作成する
                        For j As Integer = 0 To frm1Files.ListViewFiles.Columns.Count - 1
                            ' Each caption is wrapped in double quotes and written as is, giving
                            ' one quoted field per column of the list.
                            strInsert.Append(""""c)
                            strInsert.Append(frm1Files.ListViewFiles.Columns(j).Text)
                            strInsert.Append(""""c)
                            If j <> (frm1Files.ListViewFiles.Columns.Count - 1) Then
                                ' A comma follows every field except the last column's, so four
                                ' columns give three commas per line.
                                strInsert.Append(","c)                                                             'リストの終わりにカンマは不要
                            End If
                        Next
                    Else
                        '内容を作成
                        For j As Integer = 0 To frm1Files.ListViewFiles.Columns.Count - 1
                            'チェック
                            If j = 0 Then
                                ' For the first column the check box state is written into the
                                ' cell text as ON or OFF before that text is logged. This changes
                                ' the text shown in the list view itself, and the change remains
                                ' after the log is written.
                                If frm1Files.ListViewFiles.Items(i).Checked = True Then
                                    frm1Files.ListViewFiles.Items(i).SubItems(j).Text = "ON"
                                Else
                                    frm1Files.ListViewFiles.Items(i).SubItems(j).Text = "OFF"
                                End If
                            End If
                            strInsert.Append(""""c)
                            ' Cell text goes between quotes with no escaping, and any CR LF inside
                            ' it is removed when the finished line is written, so a multi-line
                            ' cell collapses onto one log line.
                            strInsert.Append(frm1Files.ListViewFiles.Items(i).SubItems(j).Text)
                            strInsert.Append(""""c)
                            If j <> (frm1Files.ListViewFiles.Columns.Count - 1) Then
                                strInsert.Append(","c)                                                           'リストの終わりにカンマは不要
                            End If
                        Next
                    End If

                    'ログの書込み
                    BrainCommandHistory.WriteLine(strInsert.Replace(vbCrLf, "").ToString())
                Next

                BrainCommandHistory.Flush()
                BrainCommandHistory.Close()
                BrainCommandHistory.Dispose()
            End Using
        End If

        ' When the caller passes True the method stops after the result log, so the condition log
        ' is skipped even if G_TssStr_ConditionLog is on; with False each log depends only on its
        ' own setting.
        If bleSpecialOperation = True Then
            Exit Sub
        End If


        ' The condition log describes every pattern in two sets of parallel collections, the
        ' TRstr_StringPatternList1 lists first and then the TRstr_StringPatternList2 lists. Within
        ' a set all lists are read with the same i, so each has to hold at least as many entries
        ' as that set's _Type list.
        If G_TssStr_ConditionLog = G_TssStr_True Then
            '存在しなかったフォルダー階層を作成する
            IO.Directory.CreateDirectory(mdlFileIO_GetAppPath_ReplaceLog())

            'ログの作成と書込み
            Dim strLogFile As String
            ' Same folder and time-stamp prefix as the result log but a different suffix, so logs
            ' written in the same second sort next to each other yet stay separate files.
            strLogFile = mdlFileIO_GetAppPath_ReplaceLog() & "\" & (System.DateTime.Now.ToString("yyyyMMdd HHmmss")) & " 置換条件ログ.log"


            ' strOpType holds first the search option string and then the substitution option
            ' string of the same pattern, and the tag tests read whichever it holds at that
            ' moment.
            Dim strOpType As String = ""
            Dim strInsert As New StringBuilder
            Using BrainCommandHistory As New StreamWriter(strLogFile, True, mdlTssEngineOption_UtfBom_GetEncoding(G_TssInt_CsvLogCodePage, ""))
                ' Each pattern becomes a block of labelled sections opened by a line of three
                ' squares rather than a CSV row; values are written as they are, line breaks
                ' included, unlike in the result log.
                For i As Integer = 0 To TRstr_StringPatternList1_Type.Count - 1
                    strInsert.Length = 0

                    '操作名の取得
                    strInsert.AppendLine("■■■")

                    strInsert.AppendLine("■行番号(置換番号)")
                    ' Index, comment, search and substitution values are written verbatim, each on
                    ' the line after its heading.
                    strInsert.AppendLine(TRstr_StringPatternList1_Index(i))

                    strInsert.AppendLine("")
                    strInsert.AppendLine("■置換方法")
                    ' The internal type labels, some in half-width katakana, are mapped to
                    ' readable descriptions, and any label not listed, including an empty one, is
                    ' logged as 未定義. Option Compare Text makes this Select Case a text comparison
                    ' rather than a binary one.
                    Select Case TRstr_StringPatternList1_Type.Item(i)
                        Case "通常置換"
                            strInsert.AppendLine("文字列の置換(通常)")
                        Case "ﾜｲﾙﾄﾞｶｰﾄﾞ"
                            strInsert.AppendLine("文字列の置換(ワイルドカード)")
                        Case "正規表現"
                            strInsert.AppendLine("文字列の置換(正規表現)")
                        Case "特殊変換"
                            strInsert.AppendLine("特殊変換")
                        Case "ﾊﾞｲﾅﾘｰ"
                            strInsert.AppendLine("バイナリー置換")
                        Case Else
                            strInsert.AppendLine("未定義")
                    End Select

                    strInsert.AppendLine("")
                    strInsert.AppendLine("■コメント")
                    strInsert.AppendLine(TRstr_StringPatternList1_Comment(i))

                    strInsert.AppendLine("")
                    strInsert.AppendLine("■検索する文字列")
                    strInsert.AppendLine(TRstr_StringPatternList1_Search(i))

                    strInsert.AppendLine("")
                    strInsert.AppendLine("■検索オプション")
                    ' The option string is a run of bracketed tags; each If below looks for one
                    ' tag with IndexOf and, when present, adds its description line. Lines come
                    ' out in this fixed order whatever order the tags have in the string, and tags
                    ' not in the table produce nothing.
                    strOpType = TRstr_StringPatternList1_SearchOpt(i).ToString

                    ' Tags are matched as exact substrings including both brackets, so a tag must
                    ' appear exactly as spelled here, half-width katakana included.
                    If strOpType.IndexOf("[横ｽｸﾛｰﾙ]") >= 0 Then
                        strInsert.AppendLine("テキストボックスの横スクロールを行う")
                    End If

                    ' [WC最長ﾏｯﾁ] and [WC単一行] are tested independently, so a pattern carrying both
                    ' gets both lines.
                    If strOpType.IndexOf("[WC最長ﾏｯﾁ]") >= 0 Then
                        strInsert.AppendLine("ワイルドカードの * を最長マッチにする")
                    End If

                    If strOpType.IndexOf("[WC単一行]") >= 0 Then
                        strInsert.AppendLine("ワイルドカードの * を単一行のみとする")
                    End If

                    ' [英字大小区別無] is also the tag that mdlFileIO_UserStringList_Load puts in place
                    ' of an older [IgnoreCase] tag.
                    If strOpType.IndexOf("[英字大小区別無]") >= 0 Then
                        strInsert.AppendLine("大文字小文字を区別せずに照合を行う")
                    End If

                    ' [ﾋﾟﾘｵﾄﾞ変更] and [複数行ﾓｰﾄﾞ] are the tags mdlFileIO_UserStringList_Load produces
                    ' from the older [Singleline] and [Multiline] tags, so options that started in
                    ' old files are described here too.
                    If strOpType.IndexOf("[ﾋﾟﾘｵﾄﾞ変更]") >= 0 Then
                        strInsert.AppendLine(". の意味を変更し、\n を含めて一致させる")
                    End If

                    If strOpType.IndexOf("[複数行ﾓｰﾄﾞ]") >= 0 Then
                        strInsert.AppendLine("^ と $ を行単位処理する(OFFはﾌｧｲﾙ単位)")
                    End If


                    If strOpType.IndexOf("[ECMAScript]") >= 0 Then
                        strInsert.AppendLine("ECMAScript準拠の動作とする")
                    End If

                    If strOpType.IndexOf("[改行合せ]") >= 0 Then
                        strInsert.AppendLine("改行コードを置換するファイルに合わせる")
                    End If

                    If strOpType.IndexOf("[16進数入力]") >= 0 Then
                        strInsert.AppendLine("16進数を1ﾊﾞｲﾄ毎に入力する")
                    End If

                    If strOpType.IndexOf("[abc⇒ABC]") >= 0 Then
                        ' Tags 01 to 24 name character conversions; their description lines keep a
                        ' fixed-width layout so the before and after samples line up in the log,
                        ' which is why several lines end in spaces.
                        strInsert.AppendLine("01 半角英字の小文字を大文字    ab   ⇒ AB  ")
                    End If

                    If strOpType.IndexOf("[ABC⇒abc]") >= 0 Then
                        strInsert.AppendLine("02 半角英字の大文字を小文字    AB   ⇒ ab  ")
                    End If

                    If strOpType.IndexOf("[Abc⇒Ａｂｃ]") >= 0 Then
                        strInsert.AppendLine("03 半角英字を全角              Ab   ⇒ Ａｂ")
                    End If

                    If strOpType.IndexOf("[ａｂｃ⇒ＡＢＣ]") >= 0 Then
                        strInsert.AppendLine("04 全角英字の小文字を大文字    ａｂ ⇒ ＡＢ")
                    End If

                    If strOpType.IndexOf("[ＡＢＣ⇒ａｂｃ]") >= 0 Then
                        strInsert.AppendLine("05 全角英字の大文字を小文字    ＡＢ ⇒ ａｂ")
                    End If

                    If strOpType.IndexOf("[Ａｂｃ⇒Abc]") >= 0 Then
                        strInsert.AppendLine("06 全角英字を半角              Ａｂ ⇒ Ab  ")
                    End If

                    If strOpType.IndexOf("[123⇒１２３]") >= 0 Then
                        strInsert.AppendLine("07 半角数字を全角数字          12   ⇒ １２")
                    End If

                    If strOpType.IndexOf("[１２３⇒123]") >= 0 Then
                        strInsert.AppendLine("08 全角数字を半角数字          １２ ⇒ 12  ")
                    End If

                    ' Tags 09 and 10 both begin with [ｱｲｳ and a space before the arrow; the space
                    ' is part of the tag, so a tag string without it matches neither test.
                    If strOpType.IndexOf("[ｱｲｳ ⇒アイウ]") >= 0 Then
                        strInsert.AppendLine("09 半角ｶﾀｶﾅを全角カタカナ      ｱｲ   ⇒ アイ")
                    End If

                    If strOpType.IndexOf("[ｱｲｳ ⇒あいう]") >= 0 Then
                        strInsert.AppendLine("10 半角ｶﾀｶﾅを全角ひらがな      ｱｲ   ⇒ あい")
                    End If

                    If strOpType.IndexOf("[アイウ⇒ｱｲｳ]") >= 0 Then
                        strInsert.AppendLine("11 全角カタカナを半角ｶﾀｶﾅ    　アイ ⇒ ｱｲ  ")
                    End If

                    If strOpType.IndexOf("[アイウ⇒あいう]") >= 0 Then
                        strInsert.AppendLine("12 全角カタカナを全角ひらがな　アイ ⇒ あい")
                    End If

                    If strOpType.IndexOf("[あいう⇒ｱｲｳ]") >= 0 Then
                        strInsert.AppendLine("13 全角ひらがなを半角ｶﾀｶﾅ      あい ⇒ ｱｲ  ")
                    End If

                    If strOpType.IndexOf("[あいう⇒アイウ]") >= 0 Then
                        strInsert.AppendLine("14 全角ひらがなを全角カタカナ  あい ⇒ アイ")
                    End If

                    If strOpType.IndexOf("[#$%⇒＃＄％]") >= 0 Then
                        strInsert.AppendLine("15 半角ASCII記号を全角記号     #$   ⇒ ＃＄")
                    End If

                    If strOpType.IndexOf("[＃＄％⇒#$%]") >= 0 Then
                        strInsert.AppendLine("16 全角記号を半角ASCII記号     ＃＄ ⇒ #$  ")
                    End If

                    If strOpType.IndexOf("[ﾞﾟ･⇒゛゜・]") >= 0 Then
                        strInsert.AppendLine("17 半角記号を全角記号          ﾞﾟ   ⇒ ゛゜")
                    End If

                    If strOpType.IndexOf("[゛゜・⇒ﾞﾟ･]") >= 0 Then
                        strInsert.AppendLine("18 全角記号を半角記号          ゛゜ ⇒ ﾞﾟ  ")
                    End If

                    If strOpType.IndexOf("[ﾛﾛﾛ⇒□□□]") >= 0 Then
                        strInsert.AppendLine("19 半角ｽﾍﾟｰｽを全角スペース     ﾛﾛ   ⇒ □□")
                    End If

                    If strOpType.IndexOf("[□□□⇒ﾛﾛﾛ]") >= 0 Then
                        strInsert.AppendLine("20 全角スペースを半角ｽﾍﾟｰｽ     □□ ⇒ ﾛﾛ  ")
                    End If

                    If strOpType.IndexOf("[康煕⇒一般]") >= 0 Then
                        strInsert.AppendLine("21 日本語の康煕部首を通常字形  康煕 ⇒ 通常")
                    End If

                    If strOpType.IndexOf("[一般⇒康煕]") >= 0 Then
                        strInsert.AppendLine("22 日本語の通常字形を康煕部首  通常 ⇒ 康煕")
                    End If

                    If strOpType.IndexOf("[言詞⇒言词]") >= 0 Then
                        strInsert.AppendLine("23 中国語の繁体字を簡体字      言詞 ⇒ 言词")
                    End If


                    If strOpType.IndexOf("[言词⇒言詞]") >= 0 Then
                        strInsert.AppendLine("24 中国語の簡体字を繁体字      言词 ⇒ 言詞")
                    End If

                    If strOpType.IndexOf("[CrLf]") >= 0 Then
                        strInsert.AppendLine("25 改行コードを CrLf に変換")
                    End If

                    If strOpType.IndexOf("[Cr]") >= 0 Then
                        strInsert.AppendLine("26 改行コードを Cr に変換")
                    End If

                    If strOpType.IndexOf("[Lf]") >= 0 Then
                        strInsert.AppendLine("27 改行コードを Lf に変換")
                    End If

                    ' The substitution section mirrors the search section; for the first set the
                    ' plain Subst text is logged, while the second set below logs its SearchLog
                    ' and SubstLog lists instead.
                    strInsert.AppendLine("")
                    strInsert.AppendLine("■置換する文字列")
                    strInsert.AppendLine(TRstr_StringPatternList1_Subst(i))


                    strInsert.AppendLine("")
                    strInsert.AppendLine("■置換オプション")

                    ' The same tag table runs again on the substitution options. The table appears
                    ' four times in this method, for search and substitution options in each of
                    ' the two sets, so a new tag needs a matching If in all four places.
                    strOpType = TRstr_StringPatternList1_SubstOpt(i).ToString

                    If strOpType.IndexOf("[横ｽｸﾛｰﾙ]") >= 0 Then
                        strInsert.AppendLine("テキストボックスの横スクロールを行う")
                    End If

                    If strOpType.IndexOf("[WC最長ﾏｯﾁ]") >= 0 Then
                        strInsert.AppendLine("ワイルドカードの * を最長マッチにする")
                    End If

                    If strOpType.IndexOf("[WC単一行]") >= 0 Then
                        strInsert.AppendLine("ワイルドカードの * を単一行のみとする")
                    End If

                    If strOpType.IndexOf("[英字大小区別無]") >= 0 Then
                        strInsert.AppendLine("大文字小文字を区別せずに照合を行う")
                    End If

                    If strOpType.IndexOf("[ﾋﾟﾘｵﾄﾞ変更]") >= 0 Then
                        strInsert.AppendLine(". の意味を変更し、\n を含めて一致させる")
                    End If

                    If strOpType.IndexOf("[複数行ﾓｰﾄﾞ]") >= 0 Then
                        strInsert.AppendLine("^ と $ を行単位処理する(OFFはﾌｧｲﾙ単位)")
                    End If

                    If strOpType.IndexOf("[ECMAScript]") >= 0 Then
                        strInsert.AppendLine("ECMAScript準拠の動作とする")
                    End If

                    If strOpType.IndexOf("[改行合せ]") >= 0 Then
                        strInsert.AppendLine("改行コードを置換するファイルに合わせる")
                    End If

                    If strOpType.IndexOf("[16進数入力]") >= 0 Then
                        strInsert.AppendLine("16進数を1ﾊﾞｲﾄ毎に入力する")
                    End If

                    If strOpType.IndexOf("[abc⇒ABC]") >= 0 Then
                        strInsert.AppendLine("01 半角英字の小文字を大文字    ab   ⇒ AB  ")
                    End If

                    If strOpType.IndexOf("[ABC⇒abc]") >= 0 Then
                        strInsert.AppendLine("02 半角英字の大文字を小文字    AB   ⇒ ab  ")
                    End If

                    If strOpType.IndexOf("[Abc⇒Ａｂｃ]") >= 0 Then
                        strInsert.AppendLine("03 半角英字を全角              Ab   ⇒ Ａｂ")
                    End If

                    If strOpType.IndexOf("[ａｂｃ⇒ＡＢＣ]") >= 0 Then
                        strInsert.AppendLine("04 全角英字の小文字を大文字    ａｂ ⇒ ＡＢ")
                    End If

                    If strOpType.IndexOf("[ＡＢＣ⇒ａｂｃ]") >= 0 Then
                        strInsert.AppendLine("05 全角英字の大文字を小文字    ＡＢ ⇒ ａｂ")
                    End If

                    If strOpType.IndexOf("[Ａｂｃ⇒Abc]") >= 0 Then
                        strInsert.AppendLine("06 全角英字を半角              Ａｂ ⇒ Ab  ")
                    End If

                    If strOpType.IndexOf("[123⇒１２３]") >= 0 Then
                        strInsert.AppendLine("07 半角数字を全角数字          12   ⇒ １２")
                    End If

                    If strOpType.IndexOf("[１２３⇒123]") >= 0 Then
                        strInsert.AppendLine("08 全角数字を半角数字          １２ ⇒ 12  ")
                    End If

                    If strOpType.IndexOf("[ｱｲｳ ⇒アイウ]") >= 0 Then
                        strInsert.AppendLine("09 半角ｶﾀｶﾅを全角カタカナ      ｱｲ   ⇒ アイ")
                    End If

                    If strOpType.IndexOf("[ｱｲｳ ⇒あいう]") >= 0 Then
                        strInsert.AppendLine("10 半角ｶﾀｶﾅを全角ひらがな      ｱｲ   ⇒ あい")
                    End If

                    If strOpType.IndexOf("[アイウ⇒ｱｲｳ]") >= 0 Then
                        strInsert.AppendLine("11 全角カタカナを半角ｶﾀｶﾅ    　アイ ⇒ ｱｲ  ")
                    End If

                    If strOpType.IndexOf("[アイウ⇒あいう]") >= 0 Then
                        strInsert.AppendLine("12 全角カタカナを全角ひらがな　アイ ⇒ あい")
                    End If

                    If strOpType.IndexOf("[あいう⇒ｱｲｳ]") >= 0 Then
                        strInsert.AppendLine("13 全角ひらがなを半角ｶﾀｶﾅ      あい ⇒ ｱｲ  ")
                    End If

                    If strOpType.IndexOf("[あいう⇒アイウ]") >= 0 Then
                        strInsert.AppendLine("14 全角ひらがなを全角カタカナ  あい ⇒ アイ")
                    End If

                    If strOpType.IndexOf("[#$%⇒＃＄％]") >= 0 Then
                        strInsert.AppendLine("15 半角ASCII記号を全角記号     #$   ⇒ ＃＄")
                    End If

                    If strOpType.IndexOf("[＃＄％⇒#$%]") >= 0 Then
                        strInsert.AppendLine("16 全角記号を半角ASCII記号     ＃＄ ⇒ #$  ")
                    End If

                    If strOpType.IndexOf("[ﾞﾟ･⇒゛゜・]") >= 0 Then
                        strInsert.AppendLine("17 半角記号を全角記号          ﾞﾟ   ⇒ ゛゜")
                    End If

                    If strOpType.IndexOf("[゛゜・⇒ﾞﾟ･]") >= 0 Then
                        strInsert.AppendLine("18 全角記号を半角記号          ゛゜ ⇒ ﾞﾟ  ")
                    End If

                    If strOpType.IndexOf("[ﾛﾛﾛ⇒□□□]") >= 0 Then
                        strInsert.AppendLine("19 半角ｽﾍﾟｰｽを全角スペース     ﾛﾛ   ⇒ □□")
                    End If

                    If strOpType.IndexOf("[□□□⇒ﾛﾛﾛ]") >= 0 Then
                        strInsert.AppendLine("20 全角スペースを半角ｽﾍﾟｰｽ     □□ ⇒ ﾛﾛ  ")
                    End If

                    If strOpType.IndexOf("[康煕⇒一般]") >= 0 Then
                        strInsert.AppendLine("21 日本語の康煕部首を通常字形  康煕 ⇒ 通常")
                    End If

                    If strOpType.IndexOf("[一般⇒康煕]") >= 0 Then
                        strInsert.AppendLine("22 日本語の通常字形を康煕部首  通常 ⇒ 康煕")
                    End If

                    If strOpType.IndexOf("[言詞⇒言词]") >= 0 Then
                        strInsert.AppendLine("23 中国語の繁体字を簡体字      言詞 ⇒ 言词")
                    End If

                    If strOpType.IndexOf("[言词⇒言詞]") >= 0 Then
                        strInsert.AppendLine("24 中国語の簡体字を繁体字      言词 ⇒ 言詞")
                    End If

                    If strOpType.IndexOf("[CrLf]") >= 0 Then
                        strInsert.AppendLine("25 改行コードを CrLf に変換")
                    End If

                    If strOpType.IndexOf("[Cr]") >= 0 Then
                        strInsert.AppendLine("26 改行コードを Cr に変換")
                    End If

                    If strOpType.IndexOf("[Lf]") >= 0 Then
                        strInsert.AppendLine("27 改行コードを Lf に変換")
                    End If

                    strInsert.AppendLine("")
                    ' Each block ends with the empty line added just above plus the break
                    ' WriteLine adds after the builder's own trailing break, leaving blank lines
                    ' between patterns.
                    BrainCommandHistory.WriteLine(strInsert.ToString)
                Next


                ' The second set is logged to the same file straight after the first, in the same
                ' block layout, with no heading separating the two sets.
                For i As Integer = 0 To TRstr_StringPatternList2_Type.Count - 1
                    strInsert.Length = 0

                    '操作名の取得
                    strInsert.AppendLine("■■■")

                    strInsert.AppendLine("■行番号(置換番号)")
                    ' Index and comment come from the second set's own lists, read with the same i
                    ' as TRstr_StringPatternList2_Type.
                    strInsert.AppendLine(TRstr_StringPatternList2_Index(i))

                    strInsert.AppendLine("")
                    strInsert.AppendLine("■置換方法")
                    Select Case TRstr_StringPatternList2_Type.Item(i)
                        Case "通常置換"
                            strInsert.AppendLine("文字列の置換(通常)")
                        Case "ﾜｲﾙﾄﾞｶｰﾄﾞ"
                            strInsert.AppendLine("文字列の置換(ワイルドカード)")
                        Case "正規表現"
                            strInsert.AppendLine("文字列の置換(正規表現)")
                        Case "特殊変換"
                            strInsert.AppendLine("特殊変換")
                        Case "ﾊﾞｲﾅﾘｰ"
                            strInsert.AppendLine("バイナリー置換")
                        Case Else
                            strInsert.AppendLine("未定義")
                    End Select

                    strInsert.AppendLine("")
                    strInsert.AppendLine("■コメント")
                    strInsert.AppendLine(TRstr_StringPatternList2_Comment(i))

                    strInsert.AppendLine("")
                    strInsert.AppendLine("■検索する文字列")
                    ' For this set the search text comes from TRstr_StringPatternList2_SearchLog
                    ' rather than a plain Search list, and the substitution text further down
                    ' likewise from SubstLog.
                    strInsert.AppendLine(TRstr_StringPatternList2_SearchLog(i))

                    strInsert.AppendLine("")
                    strInsert.AppendLine("■検索オプション")
                    strOpType = TRstr_StringPatternList2_SearchOpt(i).ToString

                    If strOpType.IndexOf("[横ｽｸﾛｰﾙ]") >= 0 Then
                        strInsert.AppendLine("テキストボックスの横スクロールを行う")
                    End If

                    If strOpType.IndexOf("[WC最長ﾏｯﾁ]") >= 0 Then
                        strInsert.AppendLine("ワイルドカードの * を最長マッチにする")
                    End If

                    If strOpType.IndexOf("[WC単一行]") >= 0 Then
                        strInsert.AppendLine("ワイルドカードの * を単一行のみとする")
                    End If

                    If strOpType.IndexOf("[英字大小区別無]") >= 0 Then
                        strInsert.AppendLine("大文字小文字を区別せずに照合を行う")
                    End If

                    If strOpType.IndexOf("[ﾋﾟﾘｵﾄﾞ変更]") >= 0 Then
                        strInsert.AppendLine(". の意味を変更し、\n を含めて一致させる")
                    End If

                    If strOpType.IndexOf("[複数行ﾓｰﾄﾞ]") >= 0 Then
                        strInsert.AppendLine("^ と $ を行単位処理する(OFFはﾌｧｲﾙ単位)")
                    End If

                    If strOpType.IndexOf("[ECMAScript]") >= 0 Then
                        strInsert.AppendLine("ECMAScript準拠の動作とする")
                    End If

                    If strOpType.IndexOf("[改行合せ]") >= 0 Then
                        strInsert.AppendLine("改行コードを置換するファイルに合わせる")
                    End If

                    If strOpType.IndexOf("[16進数入力]") >= 0 Then
                        strInsert.AppendLine("16進数を1ﾊﾞｲﾄ毎に入力する")
                    End If

                    If strOpType.IndexOf("[abc⇒ABC]") >= 0 Then
                        strInsert.AppendLine("01 半角英字の小文字を大文字    ab   ⇒ AB  ")
                    End If

                    If strOpType.IndexOf("[ABC⇒abc]") >= 0 Then
                        strInsert.AppendLine("02 半角英字の大文字を小文字    AB   ⇒ ab  ")
                    End If

                    If strOpType.IndexOf("[Abc⇒Ａｂｃ]") >= 0 Then
                        strInsert.AppendLine("03 半角英字を全角              Ab   ⇒ Ａｂ")
                    End If

                    If strOpType.IndexOf("[ａｂｃ⇒ＡＢＣ]") >= 0 Then
                        strInsert.AppendLine("04 全角英字の小文字を大文字    ａｂ ⇒ ＡＢ")
                    End If

                    If strOpType.IndexOf("[ＡＢＣ⇒ａｂｃ]") >= 0 Then
                        strInsert.AppendLine("05 全角英字の大文字を小文字    ＡＢ ⇒ ａｂ")
                    End If

                    If strOpType.IndexOf("[Ａｂｃ⇒Abc]") >= 0 Then
                        strInsert.AppendLine("06 全角英字を半角              Ａｂ ⇒ Ab  ")
                    End If

                    If strOpType.IndexOf("[123⇒１２３]") >= 0 Then
                        strInsert.AppendLine("07 半角数字を全角数字          12   ⇒ １２")
                    End If

                    If strOpType.IndexOf("[１２３⇒123]") >= 0 Then
                        strInsert.AppendLine("08 全角数字を半角数字          １２ ⇒ 12  ")
                    End If

                    If strOpType.IndexOf("[ｱｲｳ ⇒アイウ]") >= 0 Then
                        strInsert.AppendLine("09 半角ｶﾀｶﾅを全角カタカナ      ｱｲ   ⇒ アイ")
                    End If

                    If strOpType.IndexOf("[ｱｲｳ ⇒あいう]") >= 0 Then
                        strInsert.AppendLine("10 半角ｶﾀｶﾅを全角ひらがな      ｱｲ   ⇒ あい")
                    End If

                    If strOpType.IndexOf("[アイウ⇒ｱｲｳ]") >= 0 Then
                        strInsert.AppendLine("11 全角カタカナを半角ｶﾀｶﾅ    　アイ ⇒ ｱｲ  ")
                    End If

                    If strOpType.IndexOf("[アイウ⇒あいう]") >= 0 Then
                        strInsert.AppendLine("12 全角カタカナを全角ひらがな　アイ ⇒ あい")
                    End If

                    If strOpType.IndexOf("[あいう⇒ｱｲｳ]") >= 0 Then
                        strInsert.AppendLine("13 全角ひらがなを半角ｶﾀｶﾅ      あい ⇒ ｱｲ  ")
                    End If

                    If strOpType.IndexOf("[あいう⇒アイウ]") >= 0 Then
                        strInsert.AppendLine("14 全角ひらがなを全角カタカナ  あい ⇒ アイ")
                    End If

                    If strOpType.IndexOf("[#$%⇒＃＄％]") >= 0 Then
                        strInsert.AppendLine("15 半角ASCII記号を全角記号     #$   ⇒ ＃＄")
                    End If

                    If strOpType.IndexOf("[＃＄％⇒#$%]") >= 0 Then
                        strInsert.AppendLine("16 全角記号を半角ASCII記号     ＃＄ ⇒ #$  ")
                    End If

                    If strOpType.IndexOf("[ﾞﾟ･⇒゛゜・]") >= 0 Then
                        strInsert.AppendLine("17 半角記号を全角記号          ﾞﾟ   ⇒ ゛゜")
                    End If

                    If strOpType.IndexOf("[゛゜・⇒ﾞﾟ･]") >= 0 Then
                        strInsert.AppendLine("18 全角記号を半角記号          ゛゜ ⇒ ﾞﾟ  ")
                    End If

                    If strOpType.IndexOf("[ﾛﾛﾛ⇒□□□]") >= 0 Then
                        strInsert.AppendLine("19 半角ｽﾍﾟｰｽを全角スペース     ﾛﾛ   ⇒ □□")
                    End If

                    If strOpType.IndexOf("[□□□⇒ﾛﾛﾛ]") >= 0 Then
                        strInsert.AppendLine("20 全角スペースを半角ｽﾍﾟｰｽ     □□ ⇒ ﾛﾛ  ")
                    End If

                    If strOpType.IndexOf("[康煕⇒一般]") >= 0 Then
                        strInsert.AppendLine("21 日本語の康煕部首を通常字形  康煕 ⇒ 通常")
                    End If

                    If strOpType.IndexOf("[一般⇒康煕]") >= 0 Then
                        strInsert.AppendLine("22 日本語の通常字形を康煕部首  通常 ⇒ 康煕")
                    End If


                    If strOpType.IndexOf("[言詞⇒言词]") >= 0 Then
                        strInsert.AppendLine("23 中国語の繁体字を簡体字      言詞 ⇒ 言词")
                    End If


                    If strOpType.IndexOf("[言词⇒言詞]") >= 0 Then
                        strInsert.AppendLine("24 中国語の簡体字を繁体字      言词 ⇒ 言詞")
                    End If


                    If strOpType.IndexOf("[CrLf]") >= 0 Then
                        strInsert.AppendLine("25 改行コードを CrLf に変換")
                    End If

                    If strOpType.IndexOf("[Cr]") >= 0 Then
                        strInsert.AppendLine("26 改行コードを Cr に変換")
                    End If

                    If strOpType.IndexOf("[Lf]") >= 0 Then
                        strInsert.AppendLine("27 改行コードを Lf に変換")
                    End If

                    strInsert.AppendLine("")
                    strInsert.AppendLine("■置換する文字列")
                    strInsert.AppendLine(TRstr_StringPatternList2_SubstLog(i))


                    strInsert.AppendLine("")
                    strInsert.AppendLine("■置換オプション")

                    strOpType = TRstr_StringPatternList2_SubstOpt(i).ToString

                    If strOpType.IndexOf("[横ｽｸﾛｰﾙ]") >= 0 Then
                        strInsert.AppendLine("テキストボックスの横スクロールを行う")
                    End If

                    If strOpType.IndexOf("[WC最長ﾏｯﾁ]") >= 0 Then
                        strInsert.AppendLine("ワイルドカードの * を最長マッチにする")
                    End If

                    If strOpType.IndexOf("[WC単一行]") >= 0 Then
                        strInsert.AppendLine("ワイルドカードの * を単一行のみとする")
                    End If

                    If strOpType.IndexOf("[英字大小区別無]") >= 0 Then
                        strInsert.AppendLine("大文字小文字を区別せずに照合を行う")
                    End If

                    If strOpType.IndexOf("[ﾋﾟﾘｵﾄﾞ変更]") >= 0 Then
                        strInsert.AppendLine(". の意味を変更し、\n を含めて一致させる")
                    End If

                    If strOpType.IndexOf("[複数行ﾓｰﾄﾞ]") >= 0 Then
                        strInsert.AppendLine("^ と $ を行単位処理する(OFFはﾌｧｲﾙ単位)")
                    End If

                    If strOpType.IndexOf("[ECMAScript]") >= 0 Then
                        strInsert.AppendLine("ECMAScript準拠の動作とする")
                    End If

                    If strOpType.IndexOf("[改行合せ]") >= 0 Then
                        strInsert.AppendLine("改行コードを置換するファイルに合わせる")
                    End If

                    If strOpType.IndexOf("[16進数入力]") >= 0 Then
                        strInsert.AppendLine("16進数を1ﾊﾞｲﾄ毎に入力する")
                    End If

                    If strOpType.IndexOf("[abc⇒ABC]") >= 0 Then
                        strInsert.AppendLine("01 半角英字の小文字を大文字    ab   ⇒ AB  ")
                    End If

                    If strOpType.IndexOf("[ABC⇒abc]") >= 0 Then
                        strInsert.AppendLine("02 半角英字の大文字を小文字    AB   ⇒ ab  ")
                    End If

                    If strOpType.IndexOf("[Abc⇒Ａｂｃ]") >= 0 Then
                        strInsert.AppendLine("03 半角英字を全角              Ab   ⇒ Ａｂ")
                    End If

                    If strOpType.IndexOf("[ａｂｃ⇒ＡＢＣ]") >= 0 Then
                        strInsert.AppendLine("04 全角英字の小文字を大文字    ａｂ ⇒ ＡＢ")
                    End If

                    If strOpType.IndexOf("[ＡＢＣ⇒ａｂｃ]") >= 0 Then
                        strInsert.AppendLine("05 全角英字の大文字を小文字    ＡＢ ⇒ ａｂ")
                    End If

                    If strOpType.IndexOf("[Ａｂｃ⇒Abc]") >= 0 Then
                        strInsert.AppendLine("06 全角英字を半角              Ａｂ ⇒ Ab  ")
                    End If

                    If strOpType.IndexOf("[123⇒１２３]") >= 0 Then
                        strInsert.AppendLine("07 半角数字を全角数字          12   ⇒ １２")
                    End If

                    If strOpType.IndexOf("[１２３⇒123]") >= 0 Then
                        strInsert.AppendLine("08 全角数字を半角数字          １２ ⇒ 12  ")
                    End If

                    If strOpType.IndexOf("[ｱｲｳ ⇒アイウ]") >= 0 Then
                        strInsert.AppendLine("09 半角ｶﾀｶﾅを全角カタカナ      ｱｲ   ⇒ アイ")
                    End If

                    If strOpType.IndexOf("[ｱｲｳ ⇒あいう]") >= 0 Then
                        strInsert.AppendLine("10 半角ｶﾀｶﾅを全角ひらがな      ｱｲ   ⇒ あい")
                    End If

                    If strOpType.IndexOf("[アイウ⇒ｱｲｳ]") >= 0 Then
                        strInsert.AppendLine("11 全角カタカナを半角ｶﾀｶﾅ    　アイ ⇒ ｱｲ  ")
                    End If

                    If strOpType.IndexOf("[アイウ⇒あいう]") >= 0 Then
                        strInsert.AppendLine("12 全角カタカナを全角ひらがな　アイ ⇒ あい")
                    End If

                    If strOpType.IndexOf("[あいう⇒ｱｲｳ]") >= 0 Then
                        strInsert.AppendLine("13 全角ひらがなを半角ｶﾀｶﾅ      あい ⇒ ｱｲ  ")
                    End If

                    If strOpType.IndexOf("[あいう⇒アイウ]") >= 0 Then
                        strInsert.AppendLine("14 全角ひらがなを全角カタカナ  あい ⇒ アイ")
                    End If

                    If strOpType.IndexOf("[#$%⇒＃＄％]") >= 0 Then
                        strInsert.AppendLine("15 半角ASCII記号を全角記号     #$   ⇒ ＃＄")
                    End If

                    If strOpType.IndexOf("[＃＄％⇒#$%]") >= 0 Then
                        strInsert.AppendLine("16 全角記号を半角ASCII記号     ＃＄ ⇒ #$  ")
                    End If

                    If strOpType.IndexOf("[ﾞﾟ･⇒゛゜・]") >= 0 Then
                        strInsert.AppendLine("17 半角記号を全角記号          ﾞﾟ   ⇒ ゛゜")
                    End If

                    If strOpType.IndexOf("[゛゜・⇒ﾞﾟ･]") >= 0 Then
                        strInsert.AppendLine("18 全角記号を半角記号          ゛゜ ⇒ ﾞﾟ  ")
                    End If

                    If strOpType.IndexOf("[ﾛﾛﾛ⇒□□□]") >= 0 Then
                        strInsert.AppendLine("19 半角ｽﾍﾟｰｽを全角スペース     ﾛﾛ   ⇒ □□")
                    End If

                    If strOpType.IndexOf("[□□□⇒ﾛﾛﾛ]") >= 0 Then
                        strInsert.AppendLine("20 全角スペースを半角ｽﾍﾟｰｽ     □□ ⇒ ﾛﾛ  ")
                    End If

                    If strOpType.IndexOf("[康煕⇒一般]") >= 0 Then
                        strInsert.AppendLine("21 日本語の康煕部首を通常字形  康煕 ⇒ 通常")
                    End If

                    If strOpType.IndexOf("[一般⇒康煕]") >= 0 Then
                        strInsert.AppendLine("22 日本語の通常字形を康煕部首  通常 ⇒ 康煕")
                    End If


                    If strOpType.IndexOf("[言詞⇒言词]") >= 0 Then
                        strInsert.AppendLine("23 中国語の繁体字を簡体字      言詞 ⇒ 言词")
                    End If


                    If strOpType.IndexOf("[言词⇒言詞]") >= 0 Then
                        strInsert.AppendLine("24 中国語の簡体字を繁体字      言词 ⇒ 言詞")
                    End If


                    If strOpType.IndexOf("[CrLf]") >= 0 Then
                        strInsert.AppendLine("25 改行コードを CrLf に変換")
                    End If

                    If strOpType.IndexOf("[Cr]") >= 0 Then
                        strInsert.AppendLine("26 改行コードを Cr に変換")
                    End If

                    If strOpType.IndexOf("[Lf]") >= 0 Then
                        strInsert.AppendLine("27 改行コードを Lf に変換")
                    End If

                    strInsert.AppendLine("")
                    BrainCommandHistory.WriteLine(strInsert.ToString)
                Next

                BrainCommandHistory.Flush()
                BrainCommandHistory.Close()
                BrainCommandHistory.Dispose()
            End Using

        End If

    End Sub

    ''' <summary>
    ''' Deletes every path held in the global G_TssStr_CannotDeletefile list. Under On Error Resume
    ''' Next a delete that throws, for example because another program holds the file, just moves on
    ''' to Next, so one stubborn file does not stop the rest. Paths are not removed from the list,
    ''' so it still holds every entry afterwards, deleted or not.
    ''' </summary>
    Public Sub mdlFileIO_CannotDeletefileToKill()
        Dim i As Integer
        On Error Resume Next       'この設定がないと無限ループに入ってしまう

        ' An empty list gives an upper bound of -1 and the loop body does not run.
        For i = 0 To G_TssStr_CannotDeletefile.Count - 1
            System.IO.File.Delete(G_TssStr_CannotDeletefile.Item(i).ToString)
        Next i

    End Sub

    '作業用フォルダの中身を消す
    Public Sub mdlFileIO_WorkKill()
        ' Starting from an empty array matters: if GetFiles fails, for example because the work
        ' folder does not exist yet, Resume Next skips the assignment, UBound of the empty array
        ' is -1 and the delete loop runs zero times.
        Dim strWorkfile() As String = {}

        'ファイルの再帰的な検索
        On Error Resume Next
        ' The backslash is added because mdlFileIO_GetAppPath_Work returns no trailing separator.
        ' AllDirectories lists files in every subfolder too, but only files are deleted; the
        ' folders themselves stay.
        strWorkfile = System.IO.Directory.GetFiles(mdlFileIO_GetAppPath_Work & "\", "*.*", System.IO.SearchOption.AllDirectories)

        On Error Resume Next       'この設定がないと無限ループに入ってしまう
        ' UBound is the last valid index, so n listed files give indexes 0 to n-1; a delete that
        ' fails is skipped by the error handler and the loop carries on.
        For i As Integer = 0 To UBound(strWorkfile)
            System.IO.File.Delete(strWorkfile(i).ToString)
        Next i

    End Sub

    ''' <summary>
    ''' Lists the files matching strPattern in strFolder and all its subfolders, as
    ''' SearchOption.AllDirectories does, but leaves out a subfolder that may not be read.
    ''' </summary>
    Public Function mdlFileIO_GetFilesSkipDenied(ByVal strFolder As String, ByVal strPattern As String) As String()
        ' Only subfolders are guarded: if strFolder itself cannot be read, its GetFiles or
        ' GetDirectories call throws to the caller, and exceptions other than
        ' UnauthorizedAccessException pass through at every level. A folder's own files come first
        ' in the result, then each subfolder's files depth first in the order GetDirectories
        ' returns them.
        Dim lstFiles As New List(Of String)(Directory.GetFiles(strFolder, strPattern, SearchOption.TopDirectoryOnly))
        For Each strSub As String In Directory.GetDirectories(strFolder)
            Try
                ' The recursive call repeats the walk for the subfolder; if that subfolder is
                ' denied, the exception from its own top-level listing is caught here, so its
                ' whole subtree is left out while its siblings are still walked. With subfolders A
                ' readable and B denied, files of A and all its children are returned and nothing
                ' from B.
                lstFiles.AddRange(mdlFileIO_GetFilesSkipDenied(strSub, strPattern))
            Catch ex As UnauthorizedAccessException
            End Try
        Next
        Return lstFiles.ToArray()
    End Function

    ''' <summary>
    ''' Replaces the caller's path with the target of the shortcut it names, using the WScript.Shell
    ''' COM object through late binding, which Option Strict Off allows. If any step fails, such as
    ''' the COM object being unavailable, the empty Catch leaves strShortcutFile as it was, so the
    ''' caller cannot tell from the value alone whether a conversion happened.
    ''' </summary>
    Public Sub mdlFileIO_ShortcutFileToGenuineFile(ByRef strShortcutFile As String)

        Try
            'ショートカットパスをターゲットパスに変換
            Dim Sh As Object = CreateObject("WScript.Shell")
            ' Sl is the shortcut object CreateShortcut returns for the given path, and its
            ' TargetPath property gives the path the shortcut points at.
            Dim Sl As Object = Sh.CreateShortcut(strShortcutFile)
            Dim realPath As String = Sl.TargetPath
            ' The ByRef parameter is overwritten only after TargetPath has been read, so a failure
            ' in any earlier step leaves it untouched.
            strShortcutFile = realPath
        Catch ex As Exception
        End Try

    End Sub

    '====================================================================================================
    '   機能      : 名前を付けてファイル保存
    '   返り値    :
    '   機能説明  : User用置換リストをラベル名で保存
    '   備考      :
    '   補足説明  :
    '   その他    :
    '====================================================================================================
    Public Sub mdlFileIO_UserStringList_Save(ByVal strSaveFile As String, _
                                             ByRef objFormListView As Object, _
                                             ByRef strTest As String, _
                                             ByRef strSrcFolder As String, _
                                             ByRef strSubFolder As String, _
                                             ByRef strTesFolder As String, _
                                             ByRef objForm As Object, _
                                             ByRef intBeginningOption1 As Integer, _
                                             ByRef intBeginningOption2 As Integer, _
                                             ByRef intBeginningOption3 As Integer, _
                                             ByRef strTestAnsCodePage As String)


        ' CreateDirectory does nothing when the folder already exists. The file is the user list
        ' folder plus strSaveFile plus .tss, and opening the writer on it replaces any existing
        ' file of that name.
        Try
            '存在しなかったフォルダー階層を作成する
            IO.Directory.CreateDirectory(mdlFileIO_GetAppPath_UserList())

            '--------------------------------------------------
            'XML使用の場合
            Using objXmlWriter As New Xml.XmlTextWriter(mdlFileIO_GetAppPath_UserList() & "\" & strSaveFile & ".tss", System.Text.Encoding.UTF8)

                '自動的にタグをインデント(字下げ)する
                objXmlWriter.Formatting = Xml.Formatting.Indented

                '操作(ファイル)の開始
                objXmlWriter.WriteStartDocument()

                '操作対象物の指定
                objXmlWriter.WriteStartElement("TextSS.net_UserStringList")

                ' The two Warning elements are for people opening the file;
                ' mdlFileIO_UserStringList_Load has no branch for them and passes over them.
                objXmlWriter.WriteStartElement("Warning")
                objXmlWriter.WriteString("このファイルは直接編集しないでください。壊れてしまう場合があります。")
                objXmlWriter.WriteEndElement() 'Warning(コメント)

                objXmlWriter.WriteStartElement("Warning")
                objXmlWriter.WriteString("xml形式ですが、完全な互換性はありません。TextSS.net専用です。")
                objXmlWriter.WriteEndElement() 'Warning(コメント)

                ' Application is written before any row, which matters because the loader keeps a
                ' row only if the Application value it has read so far equals the running
                ' assembly's name.
                objXmlWriter.WriteStartElement("Application")
                objXmlWriter.WriteString(My.Application.Info.AssemblyName)
                objXmlWriter.WriteEndElement() 'Application (アプリケーション名)

                objXmlWriter.WriteStartElement("Version")
                objXmlWriter.WriteString(Application.ProductVersion)
                objXmlWriter.WriteEndElement() 'Version(バージョン)

                objXmlWriter.WriteStartElement("Copyright")
                objXmlWriter.WriteString(My.Application.Info.Copyright)
                objXmlWriter.WriteEndElement() 'Copyright(コピーライト)

                ' The three folder positions and the values after them are written once each in
                ' the header part of the file, before the per-row elements.
                objXmlWriter.WriteStartElement("FolderPosition_SrcFolder_Ver500")
                objXmlWriter.WriteString(strSrcFolder)
                objXmlWriter.WriteEndElement() 'FolderPosition(フォルダーリスト>置換前のフォルダー)

                objXmlWriter.WriteStartElement("FolderPosition_SubFolder_Ver500")
                objXmlWriter.WriteString(strSubFolder)
                objXmlWriter.WriteEndElement() 'FolderPosition(フォルダーリスト>置換先のフォルダー)

                objXmlWriter.WriteStartElement("FolderPosition_TesFolder_Ver500")
                objXmlWriter.WriteString(strTesFolder)
                objXmlWriter.WriteEndElement() 'FolderPosition(フォルダーリスト>テスト用のフォルダー)

                ' Integers are stored as decimal text and read back with Integer.Parse, so
                ' anything other than a valid integer in these elements makes loading fail.
                objXmlWriter.WriteStartElement("BeginningOption1_Ver500")
                objXmlWriter.WriteString(intBeginningOption1.ToString)
                objXmlWriter.WriteEndElement() 'BeginningOption1(開始オプション>Option1)

                objXmlWriter.WriteStartElement("BeginningOption2_Ver500")
                objXmlWriter.WriteString(intBeginningOption2.ToString)
                objXmlWriter.WriteEndElement() 'BeginningOption2(開始オプション>Option2)

                objXmlWriter.WriteStartElement("BeginningOption3_Ver500")
                objXmlWriter.WriteString(intBeginningOption3.ToString)
                objXmlWriter.WriteEndElement() 'BeginningOption3(開始オプション>Option3)

                objXmlWriter.WriteStartElement("TestString_Ver500")
                objXmlWriter.WriteString(strTest)
                objXmlWriter.WriteEndElement() 'TestString(テスト文字列)

                ' The _Ver502 suffix sets this element apart from the _Ver500 ones; a file without
                ' it loads with the loader's default for this value.
                objXmlWriter.WriteStartElement("TestAnsCodePage_Ver502")
                objXmlWriter.WriteString(strTestAnsCodePage)
                objXmlWriter.WriteEndElement() 'TestAnsCodePage(テスト文字列のコードページ)

                ' objFormListView is declared As Object, so Items, Checked and SubItems are
                ' resolved at run time, and a control without these members fails here and lands
                ' in the Catch. Rows are written as a flat run of sibling elements, No through
                ' SubstitutionOptiont, with no wrapper per row, and the loader depends on that
                ' order.
                For i As Integer = 0 To objFormListView.Items.Count - 1
                    objXmlWriter.WriteStartElement("No_Ver500")
                    ' The row number is written 1-based from the loop counter, not taken from the
                    ' list's second column; the loader ignores this element and renumbers rows
                    ' itself.
                    objXmlWriter.WriteString((i + 1).ToString)
                    objXmlWriter.WriteEndElement() 'No(行番号)

                    objXmlWriter.WriteStartElement("Run_Ver500")
                    ' The check box state is stored as the text True or False, which the loader
                    ' compares against to restore Checked.
                    If objFormListView.Items(i).Checked = True Then
                        objXmlWriter.WriteString("True")
                    Else
                        objXmlWriter.WriteString("False")
                    End If
                    objXmlWriter.WriteEndElement() 'Run(チェックフラグ)

                    objXmlWriter.WriteStartElement("Type_Ver500")
                    ' Columns 2 to 7 hold type, comment, search text, substitution text, search
                    ' options and substitution options, in that order, matching strTemporary
                    ' indexes 2 to 7 in the loader; the text of columns 0 and 1 is not saved.
                    objXmlWriter.WriteString(objFormListView.Items(i).SubItems(2).Text)
                    objXmlWriter.WriteEndElement() 'Type(置換方法)

                    objXmlWriter.WriteStartElement("Comment_Ver500")
                    objXmlWriter.WriteString(objFormListView.Items(i).SubItems(3).Text)
                    objXmlWriter.WriteEndElement() 'Comment(コメント)

                    objXmlWriter.WriteStartElement("Search_Ver500")
                    objXmlWriter.WriteString(objFormListView.Items(i).SubItems(4).Text)
                    objXmlWriter.WriteEndElement() 'Search(検索する文字列)

                    objXmlWriter.WriteStartElement("Substitution_Ver500")
                    objXmlWriter.WriteString(objFormListView.Items(i).SubItems(5).Text)
                    objXmlWriter.WriteEndElement() 'Substitution(置換する文字列)

                    ' Both option element names are spelled Optiont as shown, and the loader
                    ' matches these exact names, so changing the spelling on one side only would
                    ' stop rows from loading.
                    objXmlWriter.WriteStartElement("SearchOptiont_Ver500")
                    objXmlWriter.WriteString(objFormListView.Items(i).SubItems(6).Text)
                    objXmlWriter.WriteEndElement() 'SearchOptiont(オプション)

                    objXmlWriter.WriteStartElement("SubstitutionOptiont_Ver500")
                    objXmlWriter.WriteString(objFormListView.Items(i).SubItems(7).Text)
                    objXmlWriter.WriteEndElement() 'SubstitutionOptiont(オプション)
                Next i
                objXmlWriter.WriteEndElement() '最後のキー

                'オブジェクトを終了する
                objXmlWriter.WriteEndDocument()

                objXmlWriter.Flush()
                objXmlWriter.Close()
            End Using

        Catch ex As Exception
            ' Any failure, including one from the late-bound list view calls, goes to
            ' mdlMain.mdlMain_Error with the list name in the message; whatever the writer had
            ' produced before the failure remains in the .tss file.
            Call mdlMain.mdlMain_Error(objForm, ex, "検索と置換のパターンリスト " & strSaveFile & " の保存失敗")
        End Try
    End Sub


    '====================================================================================================
    '   機能      : 置換方法ユーザーオリジナル項目情報リストファイル読込
    '   返り値    :
    '   機能説明  : (.tssファイルからUser用置換リストの読込)
    '   備考      :
    '   補足説明  :
    '   その他    :
    '====================================================================================================
    Public Sub mdlFileIO_UserStringList_Load(ByVal strLoadFile As String, _
                                             ByRef objFormListView As Object, _
                                             ByRef strTest As String, _
                                             ByRef strSrcFolder As String, _
                                             ByRef strSubFolder As String, _
                                             ByRef strTesFolder As String, _
                                             ByRef objForm As Object, _
                                             ByRef intBeginningOption1 As Integer, _
                                             ByRef intBeginningOption2 As Integer, _
                                             ByRef intBeginningOption3 As Integer, _
                                             ByRef strTestAnsCodePage As String)
        ' Reads a pattern list from the user list folder into the list view and the ByRef outputs.
        ' If opening or parsing fails, mdlMain.mdlMain_Error reports it, and any resets and rows
        ' made before the failure stay in place.
        Try

            '--------------------------------------------------
            'XML使用の場合
            Using objXmlReader As New Xml.XmlTextReader(mdlFileIO_GetAppPath_UserList() & "\" & strLoadFile & ".tss")
                '外部エンティティは解決しない
                objXmlReader.XmlResolver = Nothing

                '順に読み込み
                Dim strApp As String = ""
                Dim strAppName As String = ""

                'User置換ファイルの読み込みはテンポラリー()にする
                Dim strTemporary(7) As String
                ' strTemporary holds one row's eight column texts, indexes 0 to 7 matching the
                ' list view columns, and i counts the rows read so far to fill the number column.
                Dim i As Integer = 0

                'リストビューを事前にクリア
                objFormListView.Items.Clear()

                'フォルダーリスト
                strSrcFolder = ""
                ' Outputs are reset before reading so values missing from the file come out empty
                ' or zero instead of keeping the previous list's values; strTest is not reset, so
                ' it keeps the caller's value when the file has no TestString_Ver500 element.
                strSubFolder = ""
                strTesFolder = ""

                'ビューへの拡張
                intBeginningOption1 = 0
                intBeginningOption2 = 0
                intBeginningOption3 = 0

                ' Files that lack TestAnsCodePage_Ver502 leave this default string in the output.
                strTestAnsCodePage = "932"

                ' Read visits every node in document order, and only element nodes are acted on,
                ' each matched by name and read with ReadString.
                Do Until objXmlReader.Read = False
                    If objXmlReader.NodeType = Xml.XmlNodeType.Element Then

                        'アプリケーション名の読込
                        If objXmlReader.Name = "Application" Then
                            ' strApp holds the Application value and is empty until that element
                            ' has been read, so a row met before it would fail the name check
                            ' further down.
                            strApp = objXmlReader.ReadString()
                        End If

                        If objXmlReader.Name = "TextSS.net_UserStringList" Then
                            strAppName = objXmlReader.ReadString()
                        End If

                        ' Folder positions are taken as plain text, with no check that the folders
                        ' exist.
                        If objXmlReader.Name = "FolderPosition_SrcFolder_Ver500" Then
                            strSrcFolder = objXmlReader.ReadString()
                        End If

                        If objXmlReader.Name = "FolderPosition_SubFolder_Ver500" Then
                            strSubFolder = objXmlReader.ReadString()
                        End If

                        If objXmlReader.Name = "FolderPosition_TesFolder_Ver500" Then
                            strTesFolder = objXmlReader.ReadString()
                        End If

                        'ビューへの拡張
                        If objXmlReader.Name = "BeginningOption1_Ver500" Then
                            ' Integer.Parse raises on empty or non-numeric text, which ends the
                            ' whole load in the Catch; rows not yet read are then missing from the
                            ' list.
                            intBeginningOption1 = Integer.Parse(objXmlReader.ReadString())
                        End If

                        If objXmlReader.Name = "BeginningOption2_Ver500" Then
                            intBeginningOption2 = Integer.Parse(objXmlReader.ReadString())
                        End If

                        If objXmlReader.Name = "BeginningOption3_Ver500" Then
                            intBeginningOption3 = Integer.Parse(objXmlReader.ReadString())
                        End If

                        If objXmlReader.Name = "TestString_Ver500" Then
                            strTest = objXmlReader.ReadString()
                        End If


                        ' When present, the file's value replaces the default set before the loop.
                        If objXmlReader.Name = "TestAnsCodePage_Ver502" Then
                            strTestAnsCodePage = objXmlReader.ReadString()
                        End If

                        '登録情報の読込
                        If objXmlReader.Name = "Run_Ver500" Then
                            ' Run_Ver500 opens a new row: its True or False text goes to column 0,
                            ' the counter advances into column 1, and columns 2 to 7 are blanked
                            ' so a row missing an element gets an empty cell instead of the
                            ' previous row's value.
                            strTemporary(0) = objXmlReader.ReadString()

                            i = i + 1
                            ' The number column comes from this counter, so rows are numbered 1,
                            ' 2, 3 in file order whatever No_Ver500 values the file holds.
                            strTemporary(1) = i.ToString

                            strTemporary(2) = ""
                            strTemporary(3) = ""
                            strTemporary(4) = ""
                            strTemporary(5) = ""
                            strTemporary(6) = ""
                            strTemporary(7) = ""
                        End If

                        If objXmlReader.Name = "Type_Ver500" Then
                            strTemporary(2) = objXmlReader.ReadString()
                            ' Older type labels are renamed in sequence, and the order matters:
                            ' 正規表現2 becomes 正規表現 first, then 正規表現1 becomes 旧正規表現, which the last
                            ' step turns into 正規表現. Both old regular-expression labels, and 旧正規表現
                            ' itself, end as 正規表現, while 高速置換 becomes 通常置換 and ﾜｲﾙﾄﾞ拡張 becomes
                            ' ﾜｲﾙﾄﾞｶｰﾄﾞ.
                            strTemporary(2) = strTemporary(2).Replace("高速置換", "通常置換")
                            strTemporary(2) = strTemporary(2).Replace("ﾜｲﾙﾄﾞ拡張", "ﾜｲﾙﾄﾞｶｰﾄﾞ")
                            strTemporary(2) = strTemporary(2).Replace("正規表現2", "正規表現")
                            strTemporary(2) = strTemporary(2).Replace("正規表現1", "旧正規表現")
                            strTemporary(2) = strTemporary(2).Replace("旧正規表現", "正規表現")
                        End If

                        If objXmlReader.Name = "Comment_Ver500" Then
                            strTemporary(3) = objXmlReader.ReadString()
                        End If

                        If objXmlReader.Name = "Search_Ver500" Then
                            strTemporary(4) = objXmlReader.ReadString()
                        End If

                        If objXmlReader.Name = "Substitution_Ver500" Then
                            strTemporary(5) = objXmlReader.ReadString()
                        End If

                        If objXmlReader.Name = "SearchOptiont_Ver500" Then
                            strTemporary(6) = objXmlReader.ReadString()
                            ' Old English option tags are rewritten to the current ones, so
                            ' [IgnoreCase][Multiline] becomes [英字大小区別無][複数行ﾓｰﾄﾞ]; these are the
                            ' tag forms the condition log in mdlFileIO_ReplaceLogSave recognises.
                            strTemporary(6) = strTemporary(6).Replace("[IgnoreCase]", "[英字大小区別無]")
                            strTemporary(6) = strTemporary(6).Replace("[Singleline]", "[ﾋﾟﾘｵﾄﾞ変更]")
                            strTemporary(6) = strTemporary(6).Replace("[Multiline]", "[複数行ﾓｰﾄﾞ]")
                        End If

                        If objXmlReader.Name = "SubstitutionOptiont_Ver500" Then
                            strTemporary(7) = objXmlReader.ReadString()
                            ' Substitution options get the same three renamings as search options,
                            ' keeping both option columns in the current tag set.
                            strTemporary(7) = strTemporary(7).Replace("[IgnoreCase]", "[英字大小区別無]")
                            strTemporary(7) = strTemporary(7).Replace("[Singleline]", "[ﾋﾟﾘｵﾄﾞ変更]")
                            strTemporary(7) = strTemporary(7).Replace("[Multiline]", "[複数行ﾓｰﾄﾞ]")
                        End If

                        ' SubstitutionOptiont_Ver500 is the last element of each saved row, so
                        ' reaching it completes the row and it is added here. A row whose file
                        ' lacks this element is not added, and its values are overwritten when the
                        ' next Run_Ver500 starts a new row.
                        If objXmlReader.Name = "SubstitutionOptiont_Ver500" Then
                            'アプリケーション名が一致する場合
                            If strApp = My.Application.Info.AssemblyName Then
                                ' The ListViewItem built from the array takes element 0 as its
                                ' text and elements 1 to 7 as subitems, lining them up with the
                                ' columns mdlFileIO_UserStringList_Save wrote.
                                objFormListView.Items.Add(New System.Windows.Forms.ListViewItem(strTemporary))
                                'ビューへの拡張
                                If strTemporary(0) = "True" Then
                                    objFormListView.Items(objFormListView.Items.Count - 1).Checked = True
                                Else
                                    objFormListView.Items(objFormListView.Items.Count - 1).Checked = False
                                End If
                            End If
                        End If
                    End If
                Loop
                objXmlReader.Close()

                ' An empty result, whether from an empty file, an Application mismatch or no
                ' complete rows, is replaced by a dummy line through
                ' mdlListView.mdlListView_TextList_DummyLineAddIns.
                If objFormListView.Items.Count = 0 Then
                    Call mdlListView.mdlListView_TextList_DummyLineAddIns(objFormListView, True, 0)
                End If

            End Using

        Catch ex As Exception
            ' The list view may be partly filled when this runs, and the ByRef outputs hold
            ' whatever was set before the failure.
            Call mdlMain.mdlMain_Error(objForm, ex, "検索と置換のパターンリスト " & strLoadFile & " の読込失敗")
        End Try
    End Sub

    '====================================================================================================
    '   機能      : 一般共通設定情報リストファイル保存
    '   返り値    :
    '   機能説明  : (.tssファイルへの書込み)
    '   備考      :
    '   補足説明  :
    '   その他    :
    '====================================================================================================
    Public Sub mdlFileIO_UserSetting_Save(ByRef objForm As Object)


        '--------------------------------------------------
        'XML使用の場合
        'アプリケーションデータの場所に書込み
        Try

            '存在しなかったフォルダー階層を作成する
            IO.Directory.CreateDirectory(mdlFileIO_GetAppPath_Setting())

            '--------------------------------------------------
            Using objXmlWriter As New Xml.XmlTextWriter(mdlFileIO_GetAppPath_Setting() & "\設定情報.tss", System.Text.Encoding.UTF8)

                '自動的にタグをインデント(字下げ)する
                objXmlWriter.Formatting = Xml.Formatting.Indented

                '操作(ファイル)の開始
                objXmlWriter.WriteStartDocument()

                '操作対象物の指定
                objXmlWriter.WriteStartElement("TextSS.net_UserSetting")

                ' As in the pattern list file, the Warning elements are for readers of the file
                ' and the settings loader has no branch for them.
                objXmlWriter.WriteStartElement("Warning")
                objXmlWriter.WriteString("このファイルは直接編集しないでください。壊れてしまう場合があります。")
                objXmlWriter.WriteEndElement() 'Warning(コメント)

                objXmlWriter.WriteStartElement("Warning")
                objXmlWriter.WriteString("xml形式ですが、完全な互換性はありません。TextSS.net専用です。")
                objXmlWriter.WriteEndElement() 'Warning(コメント)

                ' Application precedes every setting because mdlFileIO_UserSetting_Load applies
                ' settings only after reading an Application value equal to the assembly name.
                objXmlWriter.WriteStartElement("Application")
                objXmlWriter.WriteString(My.Application.Info.AssemblyName)
                objXmlWriter.WriteEndElement() 'Application (アプリケーション名)

                objXmlWriter.WriteStartElement("Version")
                objXmlWriter.WriteString(Application.ProductVersion)
                objXmlWriter.WriteEndElement() 'Version (バージョン)

                objXmlWriter.WriteStartElement("Copyright")
                objXmlWriter.WriteString(My.Application.Info.Copyright)
                objXmlWriter.WriteEndElement() 'Copyright(コピーライト)

                objXmlWriter.WriteStartElement("AppPath")
                ' AppPath records the executable's full path; the settings loader has no branch
                ' for it.
                objXmlWriter.WriteString(System.Reflection.Assembly.GetExecutingAssembly.Location)
                objXmlWriter.WriteEndElement() 'AppPath (アプリケーションの場所)

                '上書き削除拡張子リスト(特殊) 
                For i As Integer = 0 To G_TssStr_FileExtensionList.Count - 1
                    ' One element is written per list entry; the loader clears the list on the
                    ' first such element and adds each entry, so the saved list replaces the
                    ' defaults as a whole. An empty list writes no element and the loader then
                    ' keeps its defaults.
                    objXmlWriter.WriteStartElement("FileExtensionList_Ver500")
                    objXmlWriter.WriteString(G_TssStr_FileExtensionList.Item(i).ToString)
                    objXmlWriter.WriteEndElement() 'FilesOption(対象にする拡張子リスト)
                Next i

                objXmlWriter.WriteStartElement("FileExtensionSelect_Ver500")
                objXmlWriter.WriteString(G_TssStr_FileExtensionSelect)
                objXmlWriter.WriteEndElement() 'FilesOption(対象にする拡張子設定)

                objXmlWriter.WriteStartElement("FilesOption_ColumnAuto_Ver500")
                objXmlWriter.WriteString(G_TssStr_FilesOption_ColumnAuto)
                objXmlWriter.WriteEndElement() 'FilesOption(列幅を自動にする)

                objXmlWriter.WriteStartElement("FilesOption_SubFolderAdd_Ver500")
                objXmlWriter.WriteString(G_TssStr_FilesOption_SubFolderAdd)
                objXmlWriter.WriteEndElement() 'FilesOption(サブフォルダーを追加する)

                objXmlWriter.WriteStartElement("FilesOption_Exclusion_Ver500")
                objXmlWriter.WriteString(G_TssStr_FilesOption_Exclusion)
                objXmlWriter.WriteEndElement() 'FilesOption(除外設定)

                ' The suffixes on element names mark the settings format an element belongs to;
                ' the loader matches names exactly, so renaming an element here without the loader
                ' leaves that setting at its default on the next start.
                objXmlWriter.WriteStartElement("FilesOption_Preview_Ver510")
                objXmlWriter.WriteString(G_TssStr_FilesOption_Preview)
                objXmlWriter.WriteEndElement() 'FilesOption(プレビュー画面を表示)

                objXmlWriter.WriteStartElement("FilesOption_PreviewTextScrolling_Ver511")
                objXmlWriter.WriteString(G_TssStr_FilesOption_PreviewTextScrolling)
                objXmlWriter.WriteEndElement() 'FilesOption(プレビュー画面スクロール)

                objXmlWriter.WriteStartElement("PatternClipBoard_Run_Ver510")
                objXmlWriter.WriteString(G_TssStr_PatternClipBoard_Run)
                objXmlWriter.WriteEndElement() 'PatternClipBoard(クリップボード設定1)

                objXmlWriter.WriteStartElement("PatternClipBoard_Type_Ver510")
                objXmlWriter.WriteString(G_TssStr_PatternClipBoard_Type)
                objXmlWriter.WriteEndElement() 'PatternClipBoard(クリップボード設定2)

                objXmlWriter.WriteStartElement("PatternClipBoard_Comment_Ver510")
                objXmlWriter.WriteString(G_TssStr_PatternClipBoard_Comment)
                objXmlWriter.WriteEndElement() 'PatternClipBoard(クリップボード設定3)

                objXmlWriter.WriteStartElement("PatternClipBoard_Search_Ver510")
                objXmlWriter.WriteString(G_TssStr_PatternClipBoard_Search)
                objXmlWriter.WriteEndElement() 'PatternClipBoard(クリップボード設定4)

                objXmlWriter.WriteStartElement("PatternClipBoard_Subst_Ver510")
                objXmlWriter.WriteString(G_TssStr_PatternClipBoard_Subst)
                objXmlWriter.WriteEndElement() 'PatternClipBoard(クリップボード設定5)

                objXmlWriter.WriteStartElement("PatternClipBoard_SearchOpt_Ver510")
                objXmlWriter.WriteString(G_TssStr_PatternClipBoard_SearchOpt)
                objXmlWriter.WriteEndElement() 'PatternClipBoard(クリップボード設定6)

                objXmlWriter.WriteStartElement("PatternClipBoard_SubstOpt_Ver510")
                objXmlWriter.WriteString(G_TssStr_PatternClipBoard_SubstOpt)
                objXmlWriter.WriteEndElement() 'PatternClipBoard(クリップボード設定7)

                objXmlWriter.WriteStartElement("PatternClipBoard_Folder_Ver510")
                objXmlWriter.WriteString(G_TssStr_PatternClipBoard_Folder)
                objXmlWriter.WriteEndElement() 'PatternClipBoard(クリップボード設定8)

                objXmlWriter.WriteStartElement("TssPad_Scroll_Ver511")
                objXmlWriter.WriteString(G_TssStr_TssPad_Scroll)
                objXmlWriter.WriteEndElement() 'TssPad(TssPadのScroll幅)

                objXmlWriter.WriteStartElement("SaveBeginningOption_Ver500")
                objXmlWriter.WriteString(G_TssStr_SaveBeginningOption)
                objXmlWriter.WriteEndElement() 'BeginningOption(セーブボタン時)

                objXmlWriter.WriteStartElement("SaveBeginningSaveOff_Ver500")
                objXmlWriter.WriteString(G_TssStr_SaveBeginningSaveOff)
                objXmlWriter.WriteEndElement() 'BeginningOption(規定値は保存無)

                objXmlWriter.WriteStartElement("SubstitutionStartCheck_Ver500")
                objXmlWriter.WriteString(G_TssStr_SubstitutionStartCheck)
                objXmlWriter.WriteEndElement() 'BeginningOption(置換実行時センタリング)

                objXmlWriter.WriteStartElement("SubstitutionDetails_Ver500")
                objXmlWriter.WriteString(G_TssStr_SubstitutionDetails)
                objXmlWriter.WriteEndElement() 'BeginningOption(置換実行にどの程度ログを取るか)

                objXmlWriter.WriteStartElement("DelCleConfirmation_Ver500")
                objXmlWriter.WriteString(G_TssStr_DelCleConfirmation)
                objXmlWriter.WriteEndElement() 'BeginningOption(クリア時の確認ダイアログ)
                objXmlWriter.WriteStartElement("BackupConfirmation_Ver500")

                objXmlWriter.WriteString(G_TssStr_BackupConfirmation)
                objXmlWriter.WriteEndElement() 'BeginningOption(バックアップ時の確認ダイアログ)

                objXmlWriter.WriteStartElement("RestorationConfirmation_Ver500")
                objXmlWriter.WriteString(G_TssStr_RestorationConfirmation)
                objXmlWriter.WriteEndElement() 'BeginningOption(復元時の確認ダイアログ)

                objXmlWriter.WriteStartElement("EndBackupDelete_Ver500")
                objXmlWriter.WriteString(G_TssStr_EndBackupDelete)
                objXmlWriter.WriteEndElement() 'BeginningOption(終了時のバックアップ削除)

                objXmlWriter.WriteStartElement("FolderPosition_FlsFolder_Ver500")
                objXmlWriter.WriteString(G_TssStr_FolderPosition_FlsFolder)
                objXmlWriter.WriteEndElement() 'BeginningOption(開始保存のフォルダー)

                objXmlWriter.WriteStartElement("FolderPosition_FlsFile_Ver500")
                objXmlWriter.WriteString(G_TssStr_FolderPosition_FlsFile)
                objXmlWriter.WriteEndElement() 'BeginningOption(開始保存のファイル)

                objXmlWriter.WriteStartElement("FolderPosition_CsvPath_Ver500")
                objXmlWriter.WriteString(G_TssStr_FolderPosition_CsvPath)
                objXmlWriter.WriteEndElement() 'BeginningOption(CSV出力のファイル)

                objXmlWriter.WriteStartElement("FilesOption_AddBackup_Ver500")
                objXmlWriter.WriteString(G_TssStr_FilesOption_AddBackup)
                objXmlWriter.WriteEndElement() 'FilesOption(追加したバックアップを残す)

                objXmlWriter.WriteStartElement("ScreenSizeSave_Ver503")
                objXmlWriter.WriteString(G_TssStr_ScreenSizeSave)
                objXmlWriter.WriteEndElement() 'ScreenSize(ウインドウサイズ保存)

                objXmlWriter.WriteStartElement("Highspeeddrawing_Ver503")
                objXmlWriter.WriteString(G_TssStr_Highspeeddrawing)
                objXmlWriter.WriteEndElement() 'Highspeeddrawing(ビューの速度スパート)

                objXmlWriter.WriteStartElement("ToolTip_Ver510")
                objXmlWriter.WriteString(G_TssStr_ToolTip)
                objXmlWriter.WriteEndElement() 'ToolTip(ツールチップを表示する)

                objXmlWriter.WriteStartElement("TextBoxEnterMark_Ver520")
                objXmlWriter.WriteString(G_TssStr_TextBoxEnterMark)
                objXmlWriter.WriteEndElement() 'TextBoxEnterMark(改行記号を付ける)

                objXmlWriter.WriteStartElement("TextTest_Scroll_Ver511")
                objXmlWriter.WriteString(G_TssStr_TextTest_Scroll)
                objXmlWriter.WriteEndElement() 'TextTest_Scroll(テスト文字列のスクロール)

                objXmlWriter.WriteStartElement("Beginning_Scroll_Ver511")
                objXmlWriter.WriteString(G_TssStr_Beginning_Scroll)
                objXmlWriter.WriteEndElement() 'Beginning_Scroll(開始画面のスクロール)

                objXmlWriter.WriteStartElement("BaseFontName_Ver540")
                objXmlWriter.WriteString(G_TssStr_BaseFont_Name)
                objXmlWriter.WriteEndElement() 'BaseFontName(基本のフォントを選ぶ)

                objXmlWriter.WriteStartElement("TextSearchFontSize_Ver540")
                objXmlWriter.WriteString(G_TssStr_TextSearchFont_Size)
                objXmlWriter.WriteEndElement() 'TextSearchFontSize(基本のフォント倍率検索用文字列)

                objXmlWriter.WriteStartElement("TextPreviewFontSize_Ver540")
                objXmlWriter.WriteString(G_TssStr_TextPreviewFont_Size)
                objXmlWriter.WriteEndElement() 'TextPreviewFontSize(基本のフォント倍率プレビュー表示)

                objXmlWriter.WriteStartElement("PatternListFontSize_Ver540")
                objXmlWriter.WriteString(G_TssStr_PatternListFont_Size)
                objXmlWriter.WriteEndElement() 'PatternListFontSize(基本のフォント倍率置換パターンリスト)

                'ファイル再書込(非ユーザー設定項目)
                objXmlWriter.WriteStartElement("FileCodePagePut_Ver500")
                objXmlWriter.WriteString(G_TssStr_FileCodePagePut)
                objXmlWriter.WriteEndElement() 'ファイル再書込(非ユーザー設定項目)

                objXmlWriter.WriteStartElement("FileCrLfPut_Ver511")
                objXmlWriter.WriteString(G_TssStr_FileCrLfPut)
                objXmlWriter.WriteEndElement() 'ファイル再書込(非ユーザー設定項目)

                objXmlWriter.WriteStartElement("Text100kSafety_Ver510")
                objXmlWriter.WriteString(G_TssStr_Text100kSafety)
                objXmlWriter.WriteEndElement() 'Text(TextBox100kセーフティー)

                objXmlWriter.WriteStartElement("TextTabKeyToTabCode_Ver500")
                objXmlWriter.WriteString(G_TssStr_TextTabKeyToTabCode)
                objXmlWriter.WriteEndElement() 'Text(Tabキーのコードを残す)

                'ログ関連
                objXmlWriter.WriteStartElement("ResultLog_Ver500")
                ' ResultLog and ConditionLog hold the flag strings that mdlFileIO_ReplaceLogSave
                ' compares with G_TssStr_True to decide which logs to write.
                objXmlWriter.WriteString(G_TssStr_ResultLog)
                objXmlWriter.WriteEndElement() 'ResultLog(置換ファイルログ)

                objXmlWriter.WriteStartElement("ConditionLog_Ver500")
                objXmlWriter.WriteString(G_TssStr_ConditionLog)
                objXmlWriter.WriteEndElement() 'ConditionLog(置換条件ログ)

                objXmlWriter.WriteStartElement("ErrorLog_Ver500")
                objXmlWriter.WriteString(G_TssStr_ErrorLog)
                objXmlWriter.WriteEndElement() 'ErrorLog(エラーログ)


                'エンコーディングの拡張
                objXmlWriter.WriteStartElement("JapaneseCodePageOnly_Ver500")
                objXmlWriter.WriteString(G_TssStr_JapaneseCodePageOnly)
                objXmlWriter.WriteEndElement() 'JapaneseCodePageOnly(日本語コードページのみ)

                For i As Integer = 0 To G_TssStr_JapaneseCodePageList.Count - 1
                    objXmlWriter.WriteStartElement("JapaneseCodePageList_Ver500")
                    objXmlWriter.WriteString(G_TssStr_JapaneseCodePageList.Item(i).ToString)
                    objXmlWriter.WriteEndElement() 'JapaneseCodePageList(日本語コードページリスト)
                Next i

                objXmlWriter.WriteStartElement("PutProcessingTime_Ver500")
                objXmlWriter.WriteString(G_TssStr_PutProcessingTime)
                objXmlWriter.WriteEndElement() 'FilesOption(処理にかかる時間)

                objXmlWriter.WriteStartElement("FileTimeStampUpdate_Ver500")
                objXmlWriter.WriteString(G_TssStr_FileTimeStampUpdate)
                objXmlWriter.WriteEndElement() 'FilesOption(ファイルのタイムスタンプは更新する)

                objXmlWriter.WriteStartElement("SaveSendToRecycleBin_Ver500")
                objXmlWriter.WriteString(G_TssStr_SaveSendToRecycleBin)
                objXmlWriter.WriteEndElement() 'SaveSendToRecycleBin(ごみ箱に入れる)

                objXmlWriter.WriteStartElement("RegexCompiled_Ver500")
                objXmlWriter.WriteString(G_TssStr_RegexCompiled)
                objXmlWriter.WriteEndElement() 'PatternList(正規表現高速化モード)

                objXmlWriter.WriteStartElement("FilesMultiThreading_Ver500")
                objXmlWriter.WriteString(G_TssStr_FilesMultiThreading)
                objXmlWriter.WriteEndElement() 'FilesOption(マルチスレッド)

                objXmlWriter.WriteStartElement("PatternHistory_Ver510")
                ' Integer settings such as this are written with ToString and read back with
                ' Integer.Parse.
                objXmlWriter.WriteString(G_TssInt_PatternHistory.ToString)
                objXmlWriter.WriteEndElement() 'PatternHistory(パターンリストの履歴)

                'ユーザーオプション(最久の２つ)
                objXmlWriter.WriteStartElement("RclickUserApp1_Ver500")
                objXmlWriter.WriteString(G_TssStr_RclickUserApp1)
                objXmlWriter.WriteEndElement() 'RclickUserApp1(任意の操作1)

                objXmlWriter.WriteStartElement("RclickUserApp2_Ver500")
                objXmlWriter.WriteString(G_TssStr_RclickUserApp2)
                objXmlWriter.WriteEndElement() 'RclickUserApp2(任意の操作2)

                objXmlWriter.WriteStartElement("FinalBGM_Ver500")
                objXmlWriter.WriteString(G_TssStr_FinalBGM)
                objXmlWriter.WriteEndElement() 'FinalBGM(連番オプションのBGM)

                objXmlWriter.WriteStartElement("WinMerge_Ver500")
                objXmlWriter.WriteString(G_TssStr_WinMerge)
                objXmlWriter.WriteEndElement() 'WinMerge(プレビューからのコマンド呼び出し)


                objXmlWriter.WriteStartElement("CsvLogCodePage_Ver500")
                ' This is the code page the log writers in this module pass to
                ' mdlTssEngineOption_UtfBom_GetEncoding.
                objXmlWriter.WriteString(G_TssInt_CsvLogCodePage.ToString)
                objXmlWriter.WriteEndElement() 'CsvLogCodePage(ログのコードページ)

                'Web-browser(ブラウザーエンジンの事前設定) 
                objXmlWriter.WriteStartElement("BROWSER_EMULATION_Ver530")
                objXmlWriter.WriteString(G_TssStr_BROWSER_EMULATION)
                objXmlWriter.WriteEndElement() 'BROWSER_EMULATION()

                'Web-browser(ブラウザーエンジンの事前設定) 
                objXmlWriter.WriteStartElement("Reference_BROWSER_WebView2Run_Ver530")
                ' Elements whose names start with Reference are written but skipped on load,
                ' because the loader rejects any name whose first nine characters are Reference;
                ' their saved values do not flow back into the globals through
                ' mdlFileIO_UserSetting_Load.
                objXmlWriter.WriteString(G_TssStr_BROWSER_WebView2Run)
                objXmlWriter.WriteEndElement() 'BROWSER_WebView2Run()

                'Web-browser(ブラウザーエンジンの事前設定) 
                objXmlWriter.WriteStartElement("Reference_BROWSER_WebView2Error_Ver530")
                objXmlWriter.WriteString(G_TssStr_BROWSER_WebView2Error)
                objXmlWriter.WriteEndElement() 'BROWSER_WebView2Error()

                objXmlWriter.WriteStartElement("FilesDoubleClick_Ver500")
                objXmlWriter.WriteString(G_TssStr_FilesDoubleClick)
                objXmlWriter.WriteEndElement() 'FilesDoubleClick(ダブルクリック操作)

                objXmlWriter.WriteStartElement("StringSetScreenSwap_Ver511")
                objXmlWriter.WriteString(G_TssStr_StringSetScreenSwap)
                objXmlWriter.WriteEndElement() 'StringSetScreenSwap(画面の入れ替え)

                '除外フォルダー
                For i As Integer = 0 To G_TssStr_ExclusionFolderRun.Count - 1
                    ' Folder exclusions are written as interleaved Run and Name pairs indexed
                    ' together, so G_TssStr_ExclusionFolderName must hold at least as many entries
                    ' as G_TssStr_ExclusionFolderRun; CR LF is stripped from each name before
                    ' writing.
                    objXmlWriter.WriteStartElement("ExclusionFolderRun_Ver500")
                    objXmlWriter.WriteString(G_TssStr_ExclusionFolderRun.Item(i).ToString)
                    objXmlWriter.WriteEndElement() 'ExclutionFolder(除外するフォルダー)

                    objXmlWriter.WriteStartElement("ExclusionFolderName_Ver500")
                    objXmlWriter.WriteString(G_TssStr_ExclusionFolderName.Item(i).ToString.Replace(vbCrLf, ""))
                    objXmlWriter.WriteEndElement() 'ExclutionFolder(除外するフォルダー)
                Next i

                '除外ファイル
                For i As Integer = 0 To G_TssStr_ExclusionFileRun.Count - 1
                    objXmlWriter.WriteStartElement("ExclusionFileRun_Ver500")
                    objXmlWriter.WriteString(G_TssStr_ExclusionFileRun.Item(i).ToString)
                    objXmlWriter.WriteEndElement() 'ExclutionFile(除外するファイル)

                    objXmlWriter.WriteStartElement("ExclusionFileName_Ver500")
                    ' File names lose their CR LF here and the loader appends a CR LF again, so a
                    ' name held in memory as a.txt followed by CR LF is saved as a.txt and read
                    ' back in the same form.
                    objXmlWriter.WriteString(G_TssStr_ExclusionFileName.Item(i).ToString.Replace(vbCrLf, ""))
                    objXmlWriter.WriteEndElement() 'ExclutionFile(除外するファイル)
                Next i

                '32bitモードの場合
                If IntPtr.Size = 4 Then
                    'メインに優先させる
                    G_TssInt_EncodingMode32 = G_TssInt_EncodingMode
                Else
                    '64bitモードの場合
                    G_TssInt_EncodingMode64 = G_TssInt_EncodingMode
                End If

                ' Just before this, the current G_TssInt_EncodingMode was copied into the slot for
                ' the running process's bitness, IntPtr.Size 4 meaning 32-bit, while the other
                ' slot keeps what the last load gave it. In a 64-bit process with mode 2,
                ' EncodingMode64 is written as 2 and EncodingMode32 keeps its earlier value.
                objXmlWriter.WriteStartElement("EncodingMode32_Ver500")
                objXmlWriter.WriteString(G_TssInt_EncodingMode32)
                objXmlWriter.WriteEndElement() 'EncodingMode32()

                objXmlWriter.WriteStartElement("EncodingMode64_Ver500")
                objXmlWriter.WriteString(G_TssInt_EncodingMode64)
                objXmlWriter.WriteEndElement() 'EncodingMode64()

                objXmlWriter.WriteStartElement("EncodingMode1_Version_Ver530")
                objXmlWriter.WriteString(G_TssInt_EncodingMode1_Version)
                objXmlWriter.WriteEndElement() 'EncodingMode1_Version

                objXmlWriter.WriteStartElement("EncodingMode1_MetaMode_Ver520")
                objXmlWriter.WriteString(G_TssInt_EncodingMode1_MetaMode)
                objXmlWriter.WriteEndElement() 'EncodingMode1_MetaMode

                objXmlWriter.WriteStartElement("EncodingMode1_MetaOption_Ver520")
                objXmlWriter.WriteString(G_TssInt_EncodingMode1_MetaOption)
                objXmlWriter.WriteEndElement() 'EncodingMode1_MetaOption

                objXmlWriter.WriteStartElement("EncodingMode1_MetaByte_Ver520")
                objXmlWriter.WriteString(G_TssInt_EncodingMode1_MetaByte)
                objXmlWriter.WriteEndElement() 'EncodingMode1_MetaByte


                objXmlWriter.WriteStartElement("EncodingMode3_Code_Ver500")
                objXmlWriter.WriteString(G_TssInt_EncodingMode3_Code)
                objXmlWriter.WriteEndElement() 'EncodingMode3_Code

                objXmlWriter.WriteStartElement("EncodingKantan_Ver520")
                objXmlWriter.WriteString(G_TssStr_EncodingKantan)
                objXmlWriter.WriteEndElement() 'EncodingKantan

                For i As Integer = 0 To G_TssStrRef_EncodingOsAllList_CodePage.Count - 1
                    ' The OS encoding list is written in triples of code page, web name and
                    ' display name, indexed together; as Reference elements they are not read back
                    ' by this module's loader.
                    objXmlWriter.WriteStartElement("Reference_EncodingList_CodePage_Ver500")
                    objXmlWriter.WriteString(G_TssStrRef_EncodingOsAllList_CodePage.Item(i).ToString)
                    objXmlWriter.WriteEndElement() 'EncodingLlist(コードページ) 

                    objXmlWriter.WriteStartElement("Reference_EncodingList_WebName_Ver500")
                    objXmlWriter.WriteString(G_TssStrRef_EncodingOsAllList_WebName.Item(i).ToString)
                    objXmlWriter.WriteEndElement() 'EncodingLlist(Web用エンコード名) 

                    objXmlWriter.WriteStartElement("Reference_EncodinglList_DisplayName_Ver500")
                    objXmlWriter.WriteString(G_TssStrRef_EncodingOsAllList_DisplayName.Item(i).ToString)
                    objXmlWriter.WriteEndElement() 'EncodingLlist(OS_ロケールの表示名)
                Next

                objXmlWriter.WriteStartElement("StartFirstTimeDay_Ver500")
                objXmlWriter.WriteString(G_TssStr_StartFirstTimeDay)
                objXmlWriter.WriteEndElement() 'StartFirstTimeDay

                objXmlWriter.WriteStartElement("StartFrequencyTotal_Ver500")
                ' Start dates are saved as text, and the start total as an integer that the loader
                ' parses back.
                objXmlWriter.WriteString(G_TssInt_StartFrequencyTotal.ToString)
                objXmlWriter.WriteEndElement() 'StartFrequencyTotal

                objXmlWriter.WriteStartElement("LastBootTimeDay_Ver500")
                objXmlWriter.WriteString(G_TssStr_LastBootTimeDay)
                objXmlWriter.WriteEndElement() 'LastBootTimeDay


                objXmlWriter.WriteStartElement("EditStringPatternName_Ver500")
                objXmlWriter.WriteString(G_TssStr_EditStringPatternName)
                objXmlWriter.WriteEndElement() 'EditStringPatternName

                objXmlWriter.WriteStartElement("EditStringPatternIndex_Ver500")
                objXmlWriter.WriteString(G_TssInt_EditStringPatternIndex)
                objXmlWriter.WriteEndElement() 'EditStringPatternIndex

                objXmlWriter.WriteStartElement("FolderPosition_EluFld_Ver500")
                objXmlWriter.WriteString(G_TssStr_FolderPosition_EluFld)
                objXmlWriter.WriteEndElement() 'FolderPosition_EluFld

                objXmlWriter.WriteStartElement("FolderPosition_EluFil_Ver500")
                objXmlWriter.WriteString(G_TssStr_FolderPosition_EluFil)
                objXmlWriter.WriteEndElement() 'FolderPosition_EluFil

                objXmlWriter.WriteStartElement("FolderPosition_SP1_Ver500")
                objXmlWriter.WriteString(G_TssStr_FolderPosition_SP1)
                objXmlWriter.WriteEndElement() 'FolderPosition_SP1

                objXmlWriter.WriteStartElement("ScreenWindowState_Ver503")
                ' Window state, size, location and splitter positions are written whether or not
                ' G_TssStr_ScreenSizeSave is set; this method does not test that flag.
                objXmlWriter.WriteString(G_TssInt_ScreenWindowState.ToString)
                objXmlWriter.WriteEndElement() 'ScreenWindowState

                '画面操作(場所と幅を保持)
                objXmlWriter.WriteStartElement("ScreenSizeWidth_Ver503")
                objXmlWriter.WriteString(G_TssInt_ScreenSizeWidth.ToString)
                objXmlWriter.WriteEndElement() 'ScreenSizeWidth


                objXmlWriter.WriteStartElement("ScreenSizeHight_Ver503")
                objXmlWriter.WriteString(G_TssInt_ScreenSizeHight.ToString)
                objXmlWriter.WriteEndElement() 'ScreenSizeHight


                objXmlWriter.WriteStartElement("ScreenLocationX_Ver503")
                objXmlWriter.WriteString(G_TssInt_ScreenLocationX.ToString)
                objXmlWriter.WriteEndElement() 'ScreenLocationX

                objXmlWriter.WriteStartElement("ScreenLocationY_Ver503")
                objXmlWriter.WriteString(G_TssInt_ScreenLocationY.ToString)
                objXmlWriter.WriteEndElement() 'ScreenLocationY

                objXmlWriter.WriteStartElement("ScreenStringSplit1_Ver503")
                objXmlWriter.WriteString(G_TssInt_ScreenStringSplit1.ToString)
                objXmlWriter.WriteEndElement() 'ScreenStringSplit1

                objXmlWriter.WriteStartElement("ScreenStringSplit2_Ver503")
                objXmlWriter.WriteString(G_TssInt_ScreenStringSplit2.ToString)
                objXmlWriter.WriteEndElement() 'ScreenStringSplit2

                objXmlWriter.WriteStartElement("ScreenStringSplit3_Ver503")
                objXmlWriter.WriteString(G_TssInt_ScreenStringSplit3.ToString)
                objXmlWriter.WriteEndElement() 'ScreenStringSplit3

                objXmlWriter.WriteStartElement("ScreenStringSplit4_Ver503")
                objXmlWriter.WriteString(G_TssInt_ScreenStringSplit4.ToString)
                objXmlWriter.WriteEndElement() 'ScreenStringSplit4

                objXmlWriter.WriteStartElement("ScreenBeginningSplit1_Ver503")
                objXmlWriter.WriteString(G_TssInt_ScreenBeginningSplit1.ToString)
                objXmlWriter.WriteEndElement() 'ScreenBeginningSplit1

                objXmlWriter.WriteStartElement("ScreenBeginningSplit2_Ver503")
                objXmlWriter.WriteString(G_TssInt_ScreenBeginningSplit2.ToString)
                objXmlWriter.WriteEndElement() 'ScreenBeginningSplit2

                objXmlWriter.WriteStartElement("ScreenBeginningSplit3_Ver503")
                objXmlWriter.WriteString(G_TssInt_ScreenBeginningSplit3.ToString)
                objXmlWriter.WriteEndElement() 'ScreenBeginningSplit3

                objXmlWriter.WriteStartElement("ScreenFilesSplit1_Ver510")
                objXmlWriter.WriteString(G_TssInt_ScreenFilesSplit1.ToString)
                objXmlWriter.WriteEndElement() 'ScreenFilesSplit1

                objXmlWriter.WriteStartElement("SpecialOP_ExtensionSrc_Ver511")
                objXmlWriter.WriteString(G_TssStr_SpecialOP_ExtensionSrc)
                objXmlWriter.WriteEndElement() 'SpecialOP_ExtensionSrc

                objXmlWriter.WriteStartElement("SpecialOP_ExtensionSub_Ver511")
                objXmlWriter.WriteString(G_TssStr_SpecialOP_ExtensionSub)
                objXmlWriter.WriteEndElement() 'SpecialOP_ExtensionSub

                '操作(ファイル)の終了
                objXmlWriter.WriteEndDocument()

                ' The root element is left open above and is closed by the preceding
                ' WriteEndDocument, which ends any elements still open.
                objXmlWriter.Flush()
                objXmlWriter.Close()
            End Using

        Catch ex As Exception
            ' Save failures, such as a settings folder that cannot be created, reach
            ' mdlMain.mdlMain_Error; the file then holds only what was written before the failure.
            Call mdlMain.mdlMain_Error(objForm, ex, "設定情報の保存")
        End Try

    End Sub

    '====================================================================================================
    '   機能      : 一般共通設定情報リストファイル読込
    '   返り値    :
    '   機能説明  : (.tssファイルからの読込み)
    '   備考      : 必ずユーザー設定のx86/x64 SWITCHを初期設定の後に読み込む
    '   補足説明  :
    '   その他    :
    '====================================================================================================
    Public Sub mdlFileIO_UserSetting_Load(ByRef objForm As Object)

        ' Reads the file written by mdlFileIO_UserSetting_Save into the G_Tss globals. Each
        ' element overrides its global only if present, so the globals must already hold their
        ' defaults before this call, and absent elements keep them.
        Try

            ' With no settings file the method returns before touching anything, including the
            ' EncodingMode selection after the loop, so G_TssInt_EncodingMode keeps its current
            ' value.
            If System.IO.File.Exists(mdlFileIO_GetAppPath_Setting() & "\設定情報.tss") = False Then
                Exit Sub
            End If

            Using objXmlReader As New Xml.XmlTextReader(mdlFileIO_GetAppPath_Setting() & "\設定情報.tss")
                '外部エンティティは解決しない
                objXmlReader.XmlResolver = Nothing

                '順に読み込み
                Dim strApp As String = ""
                Dim strAppName As String = ""
                ' strExclusionFolder is reused for both folder and file exclusion names while they
                ' are normalised.
                Dim strExclusionFolder As String = ""

                '初期値
                Dim bleFileExtensionList_Ver500 As Boolean = False        '上書き削除拡張子リスト(一般)の再構成要因1
                ' These flags let the first FileExtensionList or JapaneseCodePageList element
                ' clear the default list, with later elements appending. Defaults a, b and a file
                ' holding x, y give x, y; a file with no such element leaves a, b in place.
                Dim bleJapaneseCodePageList_Ver500 As Boolean = False     '日本語コードページリスト(MsSripやIE依存)の再構成要因2

                Do Until objXmlReader.Read = False
                    If objXmlReader.NodeType = Xml.XmlNodeType.Element Then

                        'アプリケーション名の読込
                        If objXmlReader.Name = "Application" Then
                            strApp = objXmlReader.ReadString()
                        End If

                        If objXmlReader.Name = "TextSS.net_UserStringList" Then
                            strAppName = objXmlReader.ReadString()
                        End If

                        ' Settings apply only after the Application element has matched the
                        ' running assembly's name, and only for names not beginning with
                        ' Reference; Option Compare Text makes both tests ignore case. Elements
                        ' before Application, and every setting in a file from another assembly,
                        ' are ignored.
                        If strApp = My.Application.Info.AssemblyName And _
                           Left(objXmlReader.Name, 9) <> "Reference" Then              '下のREFERENCEは読込に失敗する

                            If objXmlReader.Name = "FileExtensionList_Ver500" Then
                                If bleFileExtensionList_Ver500 = False Then
                                    G_TssStr_FileExtensionList.Clear()
                                End If
                                bleFileExtensionList_Ver500 = True
                                ' Entries are appended in document order, so the saved order is
                                ' restored.
                                G_TssStr_FileExtensionList.Add(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "FileExtensionSelect_Ver500" Then
                                G_TssStr_FileExtensionSelect = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "FilesOption_ColumnAuto_Ver500" Then
                                G_TssStr_FilesOption_ColumnAuto = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "FilesOption_SubFolderAdd_Ver500" Then
                                G_TssStr_FilesOption_SubFolderAdd = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "FilesOption_Exclusion_Ver500" Then
                                G_TssStr_FilesOption_Exclusion = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "FilesOption_Preview_Ver510" Then
                                G_TssStr_FilesOption_Preview = objXmlReader.ReadString()
                            End If
                            If objXmlReader.Name = "FilesOption_PreviewTextScrolling_Ver511" Then
                                G_TssStr_FilesOption_PreviewTextScrolling = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "PatternClipBoard_Run_Ver510" Then
                                G_TssStr_PatternClipBoard_Run = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "PatternClipBoard_Type_Ver510" Then
                                G_TssStr_PatternClipBoard_Type = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "PatternClipBoard_Comment_Ver510" Then
                                G_TssStr_PatternClipBoard_Comment = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "PatternClipBoard_Search_Ver510" Then
                                G_TssStr_PatternClipBoard_Search = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "PatternClipBoard_Subst_Ver510" Then
                                G_TssStr_PatternClipBoard_Subst = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "PatternClipBoard_SearchOpt_Ver510" Then
                                G_TssStr_PatternClipBoard_SearchOpt = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "PatternClipBoard_SubstOpt_Ver510" Then
                                G_TssStr_PatternClipBoard_SubstOpt = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "PatternClipBoard_Folder_Ver510" Then
                                G_TssStr_PatternClipBoard_Folder = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "TssPad_Scroll_Ver511" Then
                                G_TssStr_TssPad_Scroll = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "SaveBeginningOption_Ver500" Then
                                G_TssStr_SaveBeginningOption = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "SaveBeginningSaveOff_Ver500" Then
                                G_TssStr_SaveBeginningSaveOff = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "SubstitutionStartCheck_Ver500" Then
                                G_TssStr_SubstitutionStartCheck = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "SubstitutionDetails_Ver500" Then
                                G_TssStr_SubstitutionDetails = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "DelCleConfirmation_Ver500" Then
                                G_TssStr_DelCleConfirmation = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "BackupConfirmation_Ver500" Then
                                G_TssStr_BackupConfirmation = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "RestorationConfirmation_Ver500" Then
                                G_TssStr_RestorationConfirmation = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "EndBackupDelete_Ver500" Then
                                G_TssStr_EndBackupDelete = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "FolderPosition_FlsFolder_Ver500" Then
                                G_TssStr_FolderPosition_FlsFolder = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "FolderPosition_FlsFile_Ver500" Then
                                G_TssStr_FolderPosition_FlsFile = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "FolderPosition_CsvPath_Ver500" Then
                                G_TssStr_FolderPosition_CsvPath = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "FilesOption_AddBackup_Ver500" Then
                                G_TssStr_FilesOption_AddBackup = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "ScreenSizeSave_Ver503" Then
                                G_TssStr_ScreenSizeSave = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "Highspeeddrawing_Ver503" Then
                                G_TssStr_Highspeeddrawing = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "ToolTip_Ver510" Then
                                G_TssStr_ToolTip = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "TextBoxEnterMark_Ver520" Then
                                G_TssStr_TextBoxEnterMark = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "TextTest_Scroll_Ver511" Then
                                G_TssStr_TextTest_Scroll = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "Beginning_Scroll_Ver511" Then
                                G_TssStr_Beginning_Scroll = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "BaseFontName_Ver540" Then
                                G_TssStr_BaseFont_Name = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "TextSearchFontSize_Ver540" Then
                                G_TssStr_TextSearchFont_Size = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "TextPreviewFontSize_Ver540" Then
                                G_TssStr_TextPreviewFont_Size = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "PatternListFontSize_Ver540" Then
                                G_TssStr_PatternListFont_Size = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "FileCodePagePut_Ver500" Then
                                G_TssStr_FileCodePagePut = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "FileCrLfPut_Ver511" Then
                                G_TssStr_FileCrLfPut = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "Text100kSafety_Ver510" Then
                                G_TssStr_Text100kSafety = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "TextTabKeyToTabCode_Ver500" Then
                                G_TssStr_TextTabKeyToTabCode = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "ResultLog_Ver500" Then
                                G_TssStr_ResultLog = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "ConditionLog_Ver500" Then
                                G_TssStr_ConditionLog = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "ErrorLog_Ver500" Then
                                G_TssStr_ErrorLog = objXmlReader.ReadString()
                            End If

                            'エンコーディングの拡張
                            If objXmlReader.Name = "JapaneseCodePageOnly_Ver500" Then
                                G_TssStr_JapaneseCodePageOnly = objXmlReader.ReadString()
                            End If

                            ' Works like the extension list: the first element clears the defaults
                            ' and each one adds an entry.
                            If objXmlReader.Name = "JapaneseCodePageList_Ver500" Then
                                If bleJapaneseCodePageList_Ver500 = False Then
                                    G_TssStr_JapaneseCodePageList.Clear()
                                End If
                                bleJapaneseCodePageList_Ver500 = True
                                G_TssStr_JapaneseCodePageList.Add(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "PutProcessingTime_Ver500" Then
                                G_TssStr_PutProcessingTime = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "FileTimeStampUpdate_Ver500" Then
                                G_TssStr_FileTimeStampUpdate = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "SaveSendToRecycleBin_Ver500" Then
                                G_TssStr_SaveSendToRecycleBin = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "RegexCompiled_Ver500" Then
                                G_TssStr_RegexCompiled = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "FilesMultiThreading_Ver500" Then
                                G_TssStr_FilesMultiThreading = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "PatternHistory_Ver510" Then
                                ' Integer.Parse raises on bad text and ends the load; settings
                                ' already read keep their new values, while later ones and the
                                ' EncodingMode selection after the loop are not applied.
                                G_TssInt_PatternHistory = Integer.Parse(objXmlReader.ReadString())
                            End If


                            If objXmlReader.Name = "RclickUserApp1_Ver500" Then
                                G_TssStr_RclickUserApp1 = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "RclickUserApp2_Ver500" Then
                                G_TssStr_RclickUserApp2 = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "FinalBGM_Ver500" Then
                                G_TssStr_FinalBGM = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "WinMerge_Ver500" Then
                                G_TssStr_WinMerge = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "CsvLogCodePage_Ver500" Then
                                ' The code page read here governs log lines written after loading.
                                G_TssInt_CsvLogCodePage = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "BROWSER_EMULATION_Ver530" Then
                                G_TssStr_BROWSER_EMULATION = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "FilesDoubleClick_Ver500" Then
                                G_TssStr_FilesDoubleClick = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "StringSetScreenSwap_Ver511" Then
                                G_TssStr_StringSetScreenSwap = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "ExclusionFolderRun_Ver500" Then
                                ' Exclusion lists are appended to and not cleared first, so they
                                ' must be empty before loading or entries from an earlier load
                                ' accumulate; Run and Name lists grow in step as long as the file
                                ' holds them in pairs.
                                G_TssStr_ExclusionFolderRun.Add(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "ExclusionFolderName_Ver500" Then
                                ' Folder names are normalised to end in a backslash: C:\work
                                ' becomes C:\work\, C:\work\ stays as is, and an empty name stays
                                ' empty, since the emptiness test keeps Substring from being
                                ' called on a zero-length string.
                                strExclusionFolder = objXmlReader.ReadString().Replace(vbCrLf, "")
                                If strExclusionFolder <> "" Then
                                    If strExclusionFolder.Substring(strExclusionFolder.Length - 1, 1) <> "\" Then
                                        strExclusionFolder = strExclusionFolder & "\"
                                    End If
                                End If
                                G_TssStr_ExclusionFolderName.Add(strExclusionFolder)
                            End If

                            If objXmlReader.Name = "ExclusionFileRun_Ver500" Then
                                G_TssStr_ExclusionFileRun.Add(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "ExclusionFileName_Ver500" Then
                                strExclusionFolder = objXmlReader.ReadString().Replace(vbCrLf, "")
                                ' Any stored CR LF is removed and one CR LF appended, restoring
                                ' the in-memory form that the saver strips.
                                strExclusionFolder = strExclusionFolder & vbCrLf
                                G_TssStr_ExclusionFileName.Add(strExclusionFolder)
                            End If

                            If objXmlReader.Name = "EncodingMode32_Ver500" Then
                                ' Both slots are read whatever the bitness; which one becomes
                                ' current is decided after the loop.
                                G_TssInt_EncodingMode32 = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "EncodingMode64_Ver500" Then
                                G_TssInt_EncodingMode64 = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "EncodingMode1_Version_Ver530" Then
                                G_TssInt_EncodingMode1_Version = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "EncodingMode1_MetaMode_Ver520" Then
                                G_TssInt_EncodingMode1_MetaMode = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "EncodingMode1_MetaOption_Ver520" Then
                                G_TssInt_EncodingMode1_MetaOption = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "EncodingMode1_MetaByte_Ver520" Then
                                G_TssInt_EncodingMode1_MetaByte = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "EncodingMode3_Code_Ver500" Then
                                G_TssInt_EncodingMode3_Code = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "EncodingKantan_Ver520" Then
                                G_TssStr_EncodingKantan = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "StartFirstTimeDay_Ver500" Then
                                G_TssStr_StartFirstTimeDay = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "StartFrequencyTotal_Ver500" Then
                                G_TssInt_StartFrequencyTotal = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "LastBootTimeDay_Ver500" Then
                                G_TssStr_LastBootTimeDay = objXmlReader.ReadString()
                            End If


                            If objXmlReader.Name = "EditStringPatternName_Ver500" Then
                                G_TssStr_EditStringPatternName = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "EditStringPatternIndex_Ver500" Then
                                ' An empty or non-numeric index here raises in Integer.Parse and
                                ' stops the load at this element.
                                G_TssInt_EditStringPatternIndex = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "FolderPosition_EluFld_Ver500" Then
                                G_TssStr_FolderPosition_EluFld = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "FolderPosition_EluFil_Ver500" Then
                                G_TssStr_FolderPosition_EluFil = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "FolderPosition_SP1_Ver500" Then
                                G_TssStr_FolderPosition_SP1 = objXmlReader.ReadString()
                            End If

                            '画面操作(場所と幅を保持)
                            If objXmlReader.Name = "ScreenWindowState_Ver503" Then
                                G_TssInt_ScreenWindowState = Integer.Parse(objXmlReader.ReadString())
                            End If


                            If objXmlReader.Name = "ScreenSizeWidth_Ver503" Then
                                G_TssInt_ScreenSizeWidth = Integer.Parse(objXmlReader.ReadString())
                            End If


                            If objXmlReader.Name = "ScreenSizeHight_Ver503" Then
                                G_TssInt_ScreenSizeHight = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "ScreenLocationX_Ver503" Then
                                G_TssInt_ScreenLocationX = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "ScreenLocationY_Ver503" Then
                                G_TssInt_ScreenLocationY = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "ScreenStringSplit1_Ver503" Then
                                G_TssInt_ScreenStringSplit1 = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "ScreenStringSplit2_Ver503" Then
                                G_TssInt_ScreenStringSplit2 = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "ScreenStringSplit3_Ver503" Then
                                G_TssInt_ScreenStringSplit3 = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "ScreenStringSplit4_Ver503" Then
                                G_TssInt_ScreenStringSplit4 = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "ScreenBeginningSplit1_Ver503" Then
                                G_TssInt_ScreenBeginningSplit1 = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "ScreenBeginningSplit2_Ver503" Then
                                G_TssInt_ScreenBeginningSplit2 = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "ScreenBeginningSplit3_Ver503" Then
                                G_TssInt_ScreenBeginningSplit3 = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "ScreenFilesSplit1_Ver510" Then
                                G_TssInt_ScreenFilesSplit1 = Integer.Parse(objXmlReader.ReadString())
                            End If

                            If objXmlReader.Name = "SpecialOP_ExtensionSrc_Ver511" Then
                                G_TssStr_SpecialOP_ExtensionSrc = objXmlReader.ReadString()
                            End If

                            If objXmlReader.Name = "SpecialOP_ExtensionSub_Ver511" Then
                                G_TssStr_SpecialOP_ExtensionSub = objXmlReader.ReadString()
                            End If

                        End If
                    End If
                Loop

                'x86/x64モードに対するEncodingModeの適応
                '32bitモードの場合
                If IntPtr.Size = 4 Then
                    'メインに優先させる
                    G_TssInt_EncodingMode = G_TssInt_EncodingMode32
                Else
                    ' After the loop the slot matching this process's bitness becomes
                    ' G_TssInt_EncodingMode, mirroring the copy made in
                    ' mdlFileIO_UserSetting_Save: a 32-bit process takes EncodingMode32, any other
                    ' takes EncodingMode64, so each bitness keeps its own mode in one settings
                    ' file.
                    G_TssInt_EncodingMode = G_TssInt_EncodingMode64
                End If

                objXmlReader.Close()
            End Using

        Catch ex As Exception
            ' Globals set before a read failure keep their loaded values.
            Call mdlMain.mdlMain_Error(objForm, ex, "設定情報の読込")
        End Try
    End Sub

    '====================================================================================================
    '   機能      : UTFBomを確認する
    '   返り値    : UTFBom="BOM有"は文字列 BOM無はnull
    '   機能説明  :
    '   備考      :
    '   補足説明  :
    '   その他    :
    '====================================================================================================
    Public Function mdlFileIO_UtfBomChechk(ByRef intCodePage As Integer, _
                                           ByRef strFile As String) As String
        ' Returns a label fragment with a leading space, " BOM有" or " BOM無", for the five UTF code
        ' pages handled, and an empty string for any other code page or when the file cannot be
        ' read. The whole file is read into memory just to look at its first few bytes.
        Try
            Select Case intCodePage
                'byte(239), byte(187), byte(191)
                Case 65001
                    Dim bytes = System.IO.File.ReadAllBytes(strFile)
                    If bytes.Length >= 3 Then
                        ' 239, 187, 191 are the UTF-8 byte order mark in decimal; fewer than three
                        ' bytes, or any other start, counts as no BOM.
                        If bytes(0) = 239 AndAlso bytes(1) = 187 AndAlso bytes(2) = 191 Then
                            Return " BOM有"
                        End If
                    End If
                    Return " BOM無"

                ' For code page 1200, UTF-16 little endian, the mark is 255, 254. A UTF-32
                ' little-endian file also begins with these two bytes, so checked against 1200 it
                ' is reported as having a BOM.
                Case 1200
                    Dim bytes = System.IO.File.ReadAllBytes(strFile)
                    If bytes.Length >= 2 Then
                        If bytes(0) = 255 AndAlso bytes(1) = 254 Then
                            Return " BOM有"
                        End If
                    End If
                    Return " BOM無"

                ' 1201 is UTF-16 big endian, whose mark is the same two bytes in the opposite
                ' order, 254 then 255.
                Case 1201
                    Dim bytes = System.IO.File.ReadAllBytes(strFile)
                    If bytes.Length >= 2 Then
                        If bytes(0) = 254 AndAlso bytes(1) = 255 Then
                            Return " BOM有"
                        End If
                    End If
                    Return " BOM無"

                ' 12000 is UTF-32 little endian: 255, 254 and two zero bytes, so a file starting
                ' 255, 254, 0, 0 gives BOM有 while a UTF-16 file starting 255, 254, 65, 0 gives
                ' BOM無.
                Case 12000
                    Dim bytes = System.IO.File.ReadAllBytes(strFile)
                    If bytes.Length >= 4 Then
                        If bytes(0) = 255 AndAlso bytes(1) = 254 AndAlso bytes(2) = 0 AndAlso bytes(3) = 0 Then
                            Return " BOM有"
                        End If
                    End If
                    Return " BOM無"

                ' 12001 is UTF-32 big endian, marked by two zero bytes followed by 254, 255.
                Case 12001
                    Dim bytes = System.IO.File.ReadAllBytes(strFile)
                    If bytes.Length >= 4 Then
                        If bytes(0) = 0 AndAlso bytes(1) = 0 AndAlso bytes(2) = 254 AndAlso bytes(3) = 255 Then
                            Return " BOM有"
                        End If
                    End If
                    Return " BOM無"

                Case Else
                    '未定義の場合
                    Return ""
            End Select
        Catch ex As Exception
        End Try
        ' Reached only when reading the file threw, since every Select branch returns; the caller
        ' then gets the same empty string as for an unhandled code page.
        Return ""
    End Function

End Module
