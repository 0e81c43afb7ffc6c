' Runs the per-file replacement pass and the extension-renaming special operation for this form's
' file list, and reports each outcome into the ListViewFiles rows. TssEngine_ReplaceProcessing
' reads one file as text in its detected code page and applies the text patterns. It then
' re-encodes that text, or reads raw bytes, for the byte patterns, folds every per-pattern status
' code into one status text and color, and saves through one of two write paths.
' SpecialOperation_ReplaceStart visits every row, either on the UI thread or inside a Task running
' Parallel.For, and calls SpecialOperation for each. SpecialOperation renames a matching file and
' its .bak backup and counts each outcome with Interlocked increments. Both workers reach the
' ListView only through the Direct_ methods, which are called straight in single-thread mode and
' through Me.Invoke when off the UI thread; Option Compare Text makes every = and Select Case
' string test here case-insensitive.
Option Compare Text
Option Strict Off
Partial Public Class frm1Files
    Inherits Form
    '-------------------------------------------------------------------------------
    ' 特殊操作専用 = Special Operation exclusive use

    '----------------------------------------
    '特殊操作区分 0=(既存ファイルの拡張子置換)
    '拡張子検索キー(置き換え前、置き換え後)

#Region "ファイル置換処理"
    '-------------------------------------------------------------------------------
    'ファイル置換処理
    Public Sub TssEngine_ReplaceProcessing(ByRef intF As Integer,
                                        ByRef clrSaveColor As Color,
                                        ByRef bleMultiThread As Boolean,
                                        ByRef bleChkCrlf As Boolean,
                                        ByRef intColMax As Integer,
                                        ByRef strFiles() As String,
                                        ByRef bleFiles() As Boolean)
        '--------------------------------
        '置換処理後 ListViewﾌｧｲﾙ処理
        '--------------------------------
        '置換動作における状態表示は、
        '*.txt
        '　置換対象文字列が1行も存在しない場合  ：orange(strState)
        '　エラーが起きた場合                    ：Red(strState)エラー（置換前、後の文字列は入らない）
        '*.htm/zip
        '　置換対象文字列が存在する場合          ：Blue(strState)置換完全成功（置換前、後の文字列が全戻値OKなら入る）
        '　置換対象文字列が存在しない場合        ：black(strState)置換対象無し（置換前、後の文字列は入らない）
        '--------------------------------
        'ファイル単独処理内変数定義
        Dim strFCode As String = "" 'ファイルコード名（utf-8 BOM付き？等）
        ' Color of the file-code column: WindowText once a code page is found, orange when
        ' bleCFstate is True at that point, and the save color when the encoding changed.
        Dim clrFCode As Color
        ' Declared with upper bound intColMax, so there are intColMax+1 slots. Text pattern
        ' results fill slots 0..CntTextFileReplace-1 and byte pattern results follow them; for
        ' example, 2 text and 3 byte patterns use slots 0-1 and 2-4, so intColMax must be at least
        ' 4.
        Dim strResultText(intColMax) As String
        Dim clrResultColor(intColMax) As Color
        ' Summary status for the row; it stays "" until some branch sets it, and the later ElseIf
        ' strState = "" checks rely on that.
        Dim strState As String = ""
        Dim clrState As Color
        ' Line-ending description after replacement; it is compared with strCFbefore to decide
        ' whether its column gets the save color.
        Dim strCFafter As String = ""
        Dim clrCFafter As Color
        '------------------------------------------
        '戻値の増分変数 = Variables for incrementing return values
        Dim intRetC As Integer
        '--------------------------------
        'ファイル単独処理内戻値用変数
        Dim bytRtn1() As Byte 'ｶｳﾝﾄ内容
        ' Receives the byte-replaced content; only the byte save path writes it out.
        Dim bytRtn2() As Byte 'ｶｳﾝﾄ内容
        ' True once the file has been read as text into sb. The byte stage then encodes sb instead
        ' of re-reading the disk, so the byte patterns run on the text-replaced content.
        Dim bleBomRead As Boolean
        ' The A values hold the encoding before replacement and the B values hold it after. The
        ' text replacement may change the B values, and any difference between A and B rebuilds
        ' the file-code label.
        Dim intCodePageA As Integer
        Dim intCodePageB As Integer
        Dim strBOMflagA As String '置換前BOMフラグ
        Dim strBOMflagB As String '置換後BOMフラグ
        ' These two flags choose the save path: text-only changes are written through StreamWriter
        ' from sb, and any byte change is written as raw bytes from bytRtn2.
        Dim bleStrTextFileUpdate As Boolean
        Dim bleByteFileUpdate As Boolean
        '-------------------------------------
        Dim sb As System.Text.StringBuilder
        Dim strCFbefore As String
        ' Filled by the code-page detection; when True, the file-code column is drawn orange.
        Dim bleCFstate As Boolean 'CRLFコードの有無

        ' Pattern counts decide which stages run and where byte results start in the result
        ' arrays.
        Dim CntTextFileReplace As Integer
        Dim CntByteFileReplace As Integer
        ' Each stage fills a pair of arrays: the result text per pattern (1 and 3) and a status
        ' code per pattern (2 and 4), read below as "0" replaced, "1" found but not replaced, "2"
        ' cancelled, "3" error.
        Dim strTRstr1() As String
        Dim strTRstr2() As String
        Dim strTRstr3() As String
        Dim strTRstr4() As String

        ' bleStrState is set by any status "0" row and bleStrState_B by any status "1" row;
        ' together they choose full success, partial success or nothing to replace.
        Dim bleStrState As Boolean
        Dim bleStrState_B As Boolean

        ' Set by a status "2" row or the all-cancel rule; it blocks the byte stage and both save
        ' paths.
        Dim bleAT_SubstFlag_ALLCancel As Boolean

        ' Set by a status "3" row; like cancellation, it blocks the byte stage and saving.
        Dim bleUnknownError As Boolean
        '--------------------------------
        Try
            ' Every per-call variable is reset here so no value from an earlier file survives when
            ' this method runs once per row.
            intRetC = 0
            bytRtn1 = Nothing
            bytRtn2 = Nothing
            bleBomRead = False

            '置換機能内変数定義
            intCodePageA = 0
            intCodePageB = 0
            strBOMflagA = ""
            strBOMflagB = ""

            bleStrTextFileUpdate = False
            bleByteFileUpdate = False

            ' 512 is only the initial capacity; Append grows the buffer to hold the whole file.
            sb = New System.Text.StringBuilder(512)
            strCFbefore = ""
            bleCFstate = False 'CRLFが検出されたか？

            ' The pattern counts are read from the shared pattern lists once per file.
            CntTextFileReplace = TRstr_StringPatternList1_Type.Count
            CntByteFileReplace = TRstr_StringPatternList2_Type.Count

            ' ReDim to the count gives count+1 slots; the loops below only read indexes
            ' 0..count-1.
            ReDim strTRstr1(CntTextFileReplace)
            ReDim strTRstr2(CntTextFileReplace)
            ReDim strTRstr3(CntByteFileReplace)
            ReDim strTRstr4(CntByteFileReplace)

            ' Cleared at the start of every file.
            G_TssRep_NextFileRun = False
            bleStrState = False
            bleStrState_B = False
            bleUnknownError = False
            bleAT_SubstFlag_ALLCancel = False

            bleBomRead = False

            ' Unselected rows skip replacement entirely and only have their state and code page
            ' shown, in the Else branch.
            If bleFiles(intF) = True Then
                ' The text stage runs only when text patterns exist; otherwise intCodePageA stays
                ' 0.
                If CntTextFileReplace > 0 Then '*.txt (文字列置換用)
                    ' A return of 0 means the code page could not be determined. B starts equal to
                    ' A, so if replacement leaves the encoding alone, the comparison after both
                    ' stages finds no change.
                    intCodePageA = mdlTssEngine_GetFileCodePage(strFiles(intF), strFCode, strBOMflagA, bleCFstate)
                    intCodePageB = intCodePageA
                    strBOMflagB = strBOMflagA
                    ' DoEvents keeps the window responsive between the slow file steps.
                    My.Application.DoEvents()
                    ' With code page 0, nothing is read as text and the row is marked as an
                    ' unknown code page.
                    If intCodePageA <> 0 Then 'コードページ実対応
                        clrFCode = SystemColors.WindowText
                        If bleCFstate Then clrFCode = Color.Orange

                        'ストリームを利用して置換前のファイルを読み込む
                        Using SR As New System.IO.StreamReader(strFiles(intF), mdlTssEngineOption_UtfBom_GetEncoding(intCodePageA, strBOMflagA))
                            'StringBuilderの初期化
                            sb.Length = 0
                            '読み込み
                            sb.Append(SR.ReadToEnd())
                            ' The Using block disposes the reader as well; these explicit calls
                            ' only close it earlier.
                            My.Application.DoEvents()
                            SR.Close()
                            SR.Dispose()
                            My.Application.DoEvents()
                            ' Set only after ReadToEnd succeeds; a read failure jumps to Catch
                            ' with the flag still False.
                            bleBomRead = True
                        End Using

                        ' The line-ending description is taken from the buffer before replacement,
                        ' only when that display option is on and the code page is positive.
                        If G_TssStr_FileCrLfPut = G_TssStr_True AndAlso intCodePageA > 0 Then
                            'ここからデータの処理を行う
                            mdlTssEngine_GetFileCrLf("", sb, intCodePageA, strBOMflagA, strCFbefore)
                        End If
                        'ﾌｧｲﾙ置換処理
                        mdlTssEngine_ReplaceFile1(sb, "", bleStrTextFileUpdate, intCodePageA, intCodePageB, strTRstr1, strTRstr2, bleChkCrlf, strBOMflagA, strBOMflagB)
                        ' Measured again with the B code page and BOM flag, because the text
                        ' replacement may have switched the output encoding.
                        If G_TssStr_FileCrLfPut = G_TssStr_True AndAlso intCodePageB > 0 Then
                            'ここからデータの処理を行う
                            mdlTssEngine_GetFileCrLf("", sb, intCodePageB, strBOMflagB, strCFafter)
                        End If

                        'ファイル置換処理後ListViewﾌｧｲﾙ処理
                        For intRows As Integer = 0 To CntTextFileReplace - 1 Step 1
                            ' The status code of each text pattern is mapped to a result cell. For
                            ' example, codes "0","1" give a save-colored cell and a plain cell and
                            ' set both bleStrState and bleStrState_B, which later yields partial
                            ' success.
                            Select Case strTRstr2(intRows)
                                Case "0"
                                    strResultText(intRows) = strTRstr1(intRows)
                                    clrResultColor(intRows) = clrSaveColor '列毎のtextcnangeから
                                    bleStrState = True
                                Case "1"
                                    strResultText(intRows) = strTRstr1(intRows)
                                    clrResultColor(intRows) = SystemColors.WindowText
                                    bleStrState_B = True
                                Case "2" '2回目以降取消し
                                    strResultText(intRows) = "置換ｷｬﾝｾﾙ"
                                    clrResultColor(intRows) = SystemColors.WindowText
                                    bleAT_SubstFlag_ALLCancel = True
                                Case "3"
                                    strResultText(intRows) = strTRstr1(intRows)
                                    clrResultColor(intRows) = Color.Red
                                    bleUnknownError = True

                                Case Else
                                    strResultText(intRows) = ""
                                    clrResultColor(intRows) = SystemColors.WindowText
                            End Select
                        Next

                    Else
                        ' Only result slot 0 carries the message. intCodePageA stays 0, which
                        ' later selects the binary wording of the status when byte patterns exist.
                        strState = "ｺｰﾄﾞﾍﾟｰｼﾞ不明"
                        clrState = Color.Red
                        strResultText(0) = "ｺｰﾄﾞﾍﾟｰｼﾞ不明"
                        clrResultColor(0) = Color.Red
                    End If
                    '-------------------------------------------
                End If
                My.Application.DoEvents()
                ' The byte stage runs even when the code page is unknown, but not after any text
                ' pattern reported cancel or error.
                If CntByteFileReplace > 0 AndAlso bleAT_SubstFlag_ALLCancel = False AndAlso bleUnknownError = False Then '*.zip htm html doc,html
                    ' Without a text read (no text patterns or an unknown code page), the raw
                    ' bytes come from disk; otherwise they come from the replaced text.
                    If bleBomRead = False Then
                        'ストリームを利用して置換前のファイルを読み込む
                        Using fsIn As New System.IO.FileStream(strFiles(intF), System.IO.FileMode.Open, System.IO.FileAccess.Read)
                            ' ReDim with Length-1 gives exactly Length bytes. An empty file gives
                            ' ReDim(-1), a zero-length array, so Read copies nothing.
                            ReDim bytRtn1(fsIn.Length - 1)
                            fsIn.Read(bytRtn1, 0, bytRtn1.Length)
                            My.Application.DoEvents()
                            fsIn.Close()
                            fsIn.Dispose()
                            My.Application.DoEvents()
                        End Using
                    Else
                        bytRtn1 = Nothing
                        ' GetBytes encodes only the characters, so when the BOM flag says " BOM有"
                        ' the BOM bytes for the code page are put in front by hand below.
                        bytRtn1 = mdlTssEngineOption_UtfBom_GetEncoding(intCodePageB, strBOMflagB).GetBytes(sb.ToString())
                        If strBOMflagB = " BOM有" Then
                            Dim bom As Byte() = Nothing
                            Dim Boolean_UtfEncodeBom As Boolean = False
                            ' Only code pages 65001, 1200, 1201, 12000 and 12001 have a BOM table
                            ' here; any other code page leaves Boolean_UtfEncodeBom False and the
                            ' bytes unchanged.
                            Select Case intCodePageB
                                Case 65001
                                    Boolean_UtfEncodeBom = True
                                    bom = {239, 187, 191}
                                Case 1200
                                    Boolean_UtfEncodeBom = True
                                    bom = {255, 254}
                                Case 1201
                                    Boolean_UtfEncodeBom = True
                                    bom = {254, 255}
                                Case 12000
                                    Boolean_UtfEncodeBom = True
                                    bom = {255, 254, 0, 0}
                                Case 12001
                                    Boolean_UtfEncodeBom = True
                                    bom = {0, 0, 254, 255}
                            End Select
                            If Boolean_UtfEncodeBom = True Then
                                ' The new array holds BOM plus content. For example, 3 BOM bytes
                                ' and 10 content bytes give 13 elements, upper bound 12, with the
                                ' content copied starting at offset 3.
                                Dim bytes As Byte() = New Byte(bom.Length + bytRtn1.Length - 1) {}

                                System.Array.Copy(bom, bytes, bom.Length)
                                System.Array.Copy(bytRtn1, 0, bytes, bom.Length, bytRtn1.Length)
                                bytRtn1 = bytes
                            End If
                        End If

                    End If

                    Dim retRtn3 As String = ""
                    ' Byte replacement reads bytRtn1 and fills bytRtn2, the update flag and the
                    ' per-pattern result and status pairs in strTRstr3/strTRstr4.
                    mdlTssEngine_ReplaceFile2(bytRtn1, bytRtn2, retRtn3, bleByteFileUpdate, strTRstr3, strTRstr4, bleMultiThread)

                    '-------------------------------
                    'ファイル置換処理後ListViewﾌｧｲﾙ処理
                    For intRows As Integer = 0 To CntByteFileReplace - 1 Step 1
                        ' Same status mapping as the text stage, shifted by CntTextFileReplace.
                        ' For example, with 2 text patterns, byte pattern 0 lands in slot 2.
                        Select Case strTRstr4(intRows)
                            Case "0"
                                strResultText(intRows + CntTextFileReplace) = strTRstr3(intRows)
                                clrResultColor(intRows + CntTextFileReplace) = clrSaveColor '列毎のtextcnangeから
                                bleStrState = True
                            Case "1"
                                strResultText(intRows + CntTextFileReplace) = strTRstr3(intRows)
                                clrResultColor(intRows + CntTextFileReplace) = SystemColors.WindowText
                                bleStrState_B = True
                            Case "2"
                                strResultText(intRows + CntTextFileReplace) = "置換ｷｬﾝｾﾙ"
                                clrResultColor(intRows + CntTextFileReplace) = SystemColors.WindowText
                                bleAT_SubstFlag_ALLCancel = True
                            Case "3"
                                strResultText(intRows + CntTextFileReplace) = strTRstr3(intRows)
                                clrResultColor(intRows + CntTextFileReplace) = Color.Red
                                bleUnknownError = True
                                '-------------------------------
                            Case Else
                                ' An empty cell means the pattern changed nothing.
                                strResultText(intRows + CntTextFileReplace) = ""   ' "変更なし"の表記
                                clrResultColor(intRows + CntTextFileReplace) = SystemColors.WindowText
                        End Select
                    Next

                End If
                My.Application.DoEvents()
                ' Either a code page change or a BOM change rebuilds the label from the two
                ' parallel lists. The name comes from the index where the code page string sits,
                ' so 65001 with a BOM reads as "<name> (65001) BOM有".
                If intCodePageA <> intCodePageB Or strBOMflagA <> strBOMflagB Then
                    strFCode = G_TssStrRef_EncodingOsAllList_WebNameAll(G_TssStrRef_EncodingOsAllList_CodePageAll.IndexOf(intCodePageB.ToString)) & " (" & intCodePageB.ToString & ")" & strBOMflagB
                    clrFCode = clrSaveColor
                End If

                'ファイル内容整理処理
                If strCFbefore <> strCFafter Then
                    ' Highlights the line-ending column only when replacement changed the
                    ' line-ending description.
                    clrCFafter = clrSaveColor
                End If

                '--------------------------------
                '全ｷｬﾝｾﾙ対応 = 全ｷｬﾝｾﾙの場合、置換内容を表記しない
                'bleStrState_B置換対象抽出あり（末尾追加は抽出に含まない）
                'bleAT_SubstFlag_ALLCancelキャンセル
                'bleUnknownError不明エラー
                If bleStrState = False AndAlso bleStrState_B = False Then
                    ' With no row of status "0" or "1" and SubstFlag 3 or 4, every slot up to
                    ' intColMax, not just the pattern rows, is overwritten with the cancel text,
                    ' and the row counts as cancelled.
                    If G_TssRep_SubstFlag = 4 Or G_TssRep_SubstFlag = 3 Then
                        For ii As Integer = 0 To strResultText.Length - 1 Step 1
                            strResultText(ii) = "置換ｷｬﾝｾﾙ"
                            clrResultColor(ii) = SystemColors.WindowText
                        Next
                        bleAT_SubstFlag_ALLCancel = True
                    End If
                End If
                '------------------------------------------------------
                If intCodePageA = 0 AndAlso CntByteFileReplace > 0 Then
                    ' The binary wording is used when there is no code page and byte patterns
                    ' exist. The checks run in priority order: error, then cancel, then full
                    ' success (only "0" rows), partial success ("0" and "1" rows), and nothing to
                    ' replace (only "1" rows).
                    If bleUnknownError Then
                        strState = "ﾊﾞｲﾅﾘ置換エラー"
                        clrState = Color.Red
                    ElseIf bleAT_SubstFlag_ALLCancel Then
                        strState = "ﾊﾞｲﾅﾘ置換ｷｬﾝｾﾙ"
                        clrState = SystemColors.WindowText
                    ElseIf bleStrState = True AndAlso bleStrState_B = False AndAlso bleUnknownError = False Then
                        strState = "ﾊﾞｲﾅﾘ置換完全成功"
                        clrState = clrSaveColor
                    ElseIf bleStrState = True AndAlso bleStrState_B <> False AndAlso bleUnknownError = False Then
                        strState = "ﾊﾞｲﾅﾘ置換一部成功"
                        clrState = clrSaveColor

                    ElseIf bleStrState = False AndAlso bleStrState_B <> False AndAlso bleUnknownError = False Then
                        strState = "ﾊﾞｲﾅﾘ置換対象なし"
                        clrState = SystemColors.WindowText

                    ElseIf strState = "" Then
                        ' Reached only when none of the flags fits and no status was set earlier;
                        ' an earlier unknown code page status is kept instead.
                        strState = "★未定義エラー"
                        clrState = Color.Red

                    End If
                Else
                    ' Same priority order as the binary branch, with the text wording.
                    If bleUnknownError Then
                        strState = "置換エラー"
                        clrState = Color.Red
                    ElseIf bleAT_SubstFlag_ALLCancel Then
                        strState = "置換ｷｬﾝｾﾙ"
                        clrState = SystemColors.WindowText
                    ElseIf bleStrState = True AndAlso bleStrState_B = False AndAlso bleUnknownError = False Then
                        strState = "置換完全成功"
                        clrState = clrSaveColor
                    ElseIf bleStrState = True AndAlso bleStrState_B <> False AndAlso bleUnknownError = False Then
                        strState = "置換一部成功"
                        clrState = clrSaveColor

                    ElseIf bleStrState = False AndAlso bleStrState_B <> False AndAlso bleUnknownError = False Then
                        strState = "置換対象なし"
                        clrState = SystemColors.WindowText

                    ElseIf strState = "" Then
                        strState = "★未定義エラー"
                        clrState = Color.Red

                    End If
                End If
                My.Application.DoEvents()
                'ファイル書出し
                If G_TssRep_Save AndAlso bleStrTextFileUpdate AndAlso bleByteFileUpdate = False AndAlso bleUnknownError = False AndAlso bleAT_SubstFlag_ALLCancel = False Then 'ファイル書出し
                    ' Text save path: only the text stage changed the file. The timestamps are
                    ' captured before writing so they can be put back when timestamp updating is
                    ' off.
                    Dim DateTimeCreationTime As Date = Nothing
                    Dim DateTimeLastWriteTime As Date = Nothing
                    Dim DateTimeLastAccessTime As Date = Nothing
                    If G_TssStr_FileTimeStampUpdate = G_TssStr_False Then
                        DateTimeCreationTime = IO.File.GetCreationTime(strFiles(intF))
                        DateTimeLastWriteTime = IO.File.GetLastWriteTime(strFiles(intF))
                        DateTimeLastAccessTime = IO.File.GetLastAccessTime(strFiles(intF))
                    End If
                    '----------------------------------

                    If G_TssStr_SaveSendToRecycleBin = G_TssStr_True Then
                        ' A read-only file throws before anything is deleted; Catch then shows
                        ' "置換エラー(...)" in red and the file is left untouched.
                        Dim fa As IO.FileAttributes = IO.File.GetAttributes(strFiles(intF))
                        If (fa And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
                            'ReadOnly属性がONの時
                            Throw New Exception("読取専用ファイルは置換できません。")
                        End If
                        ' The original goes to the recycle bin first, so the StreamWriter below
                        ' creates a fresh file.
                        FileIO.FileSystem.DeleteFile(strFiles(intF), FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                    End If
                    'ストリームを利用して置換後のファイルを書き込む
                    Using SW As New IO.StreamWriter(strFiles(intF), False, mdlTssEngineOption_UtfBom_GetEncoding(intCodePageB, strBOMflagB))
                        '書き込み
                        SW.Write(sb.ToString())
                        ' The buffer is written in the B encoding, so an encoding switch decided
                        ' by the text stage takes effect here.
                        My.Application.DoEvents()
                        SW.Close()
                        SW.Dispose()
                        'ファイルを閉じる
                        My.Application.DoEvents()
                    End Using

                    ' Writing updates the file times, so the captured values are restored
                    ' afterwards.
                    If G_TssStr_FileTimeStampUpdate = G_TssStr_False Then
                        IO.File.SetCreationTime(strFiles(intF), DateTimeCreationTime)
                        IO.File.SetLastWriteTime(strFiles(intF), DateTimeLastWriteTime)
                        IO.File.SetLastAccessTime(strFiles(intF), DateTimeLastAccessTime)
                    End If
                Else '置換スキップ
                    ' Byte save path. It also wins when both stages changed the file, and this
                    ' keeps the text changes too: after a text read, the byte stage started from
                    ' the encoded replaced text.
                    If G_TssRep_Save Then
                        If bleByteFileUpdate AndAlso bleUnknownError = False AndAlso bleAT_SubstFlag_ALLCancel = False Then
                            ' Timestamps are captured here for the same reason as on the text
                            ' path.
                            Dim DateTimeCreationTime As Date = Nothing
                            Dim DateTimeLastWriteTime As Date = Nothing
                            Dim DateTimeLastAccessTime As Date = Nothing
                            If G_TssStr_FileTimeStampUpdate = G_TssStr_False Then
                                DateTimeCreationTime = IO.File.GetCreationTime(strFiles(intF))
                                DateTimeLastWriteTime = IO.File.GetLastWriteTime(strFiles(intF))
                                DateTimeLastAccessTime = IO.File.GetLastAccessTime(strFiles(intF))
                            End If

                            '----------------------------------

                            If G_TssStr_SaveSendToRecycleBin = G_TssStr_True Then
                                ' Same read-only guard as the text path, checked before the file
                                ' is recycled.
                                Dim fa As IO.FileAttributes = IO.File.GetAttributes(strFiles(intF))
                                If (fa And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
                                    'ReadOnly属性がONの時
                                    Throw New Exception("読取専用ファイルは置換できません。")
                                End If
                                FileIO.FileSystem.DeleteFile(strFiles(intF), FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                            End If

                            'クリアしたのファイルに書き込んでﾊﾞｲﾅﾘファイルを上書き処理する。
                            IO.File.Delete(strFiles(intF))

                            'ストリームを利用して置換後のファイルを書き込む
                            Using FsOut As New IO.FileStream(strFiles(intF), IO.FileMode.Create, IO.FileAccess.Write)
                                ' FileMode.Create gives an empty file; when bytRtn2 is Nothing or
                                ' empty, the file is left at zero length.
                                If bytRtn2 IsNot Nothing Then
                                    If bytRtn2.Length > 0 Then
                                        '書き込み
                                        FsOut.Write(bytRtn2, 0, bytRtn2.Length)
                                        My.Application.DoEvents()
                                    End If
                                End If
                                FsOut.Close()
                                FsOut.Dispose()
                                'ファイルを閉じる
                                My.Application.DoEvents()
                            End Using

                            ' Restores the captured timestamps after the byte write.
                            If G_TssStr_FileTimeStampUpdate = G_TssStr_False Then
                                IO.File.SetCreationTime(strFiles(intF), DateTimeCreationTime)
                                IO.File.SetLastWriteTime(strFiles(intF), DateTimeLastWriteTime)
                                IO.File.SetLastAccessTime(strFiles(intF), DateTimeLastAccessTime)
                            End If
                        End If
                    End If
                End If
                My.Application.DoEvents()
            Else
                ' A skipped row is still inspected so its code page and line endings can be shown.
                strState = "置換無視"
                clrState = Color.Orange  'StrStateカラー

                ' Literals are passed for the BOM and line-ending arguments, so only the return
                ' value and strFCode carry the detection back.
                intCodePageA = mdlTssEngine_GetFileCodePage(strFiles(intF), strFCode, "", False)

                If intCodePageA <> 0 Then 'ファイルコードページ = strFCodeに完全版が入る
                    clrFCode = SystemColors.WindowText
                    If G_TssStr_FileCrLfPut = G_TssStr_True AndAlso intCodePageA > 0 Then
                        ' Reads the line endings from the file path, since no buffer was loaded
                        ' for a skipped row.
                        mdlTssEngine_GetFileCrLf(strFiles(intF), Nothing, intCodePageA, strBOMflagB, strCFafter)
                    End If
                    clrCFafter = SystemColors.WindowText
                Else
                    strState = "ｺｰﾄﾞﾍﾟｰｼﾞ不明"
                    clrState = Color.Red
                End If
                '--------------------------------
                If bleMultiThread = False Then
                    ' Only the state, code page and line-ending columns are updated for a skipped
                    ' row; its result cells are left as they are.
                    Direct_FilesUpdate_StateCodepage(intF, strState, clrState, strFCode, clrFCode, strCFafter, clrCFafter)
                Else
                    If Me.InvokeRequired Then
                        ' Me.Invoke runs the update on the UI thread and waits for it, because a
                        ' Parallel.For worker must not touch the ListView directly.
                        Me.Invoke(Invoke_FilesUpdate_StateCodepage, intF, strState, clrState, strFCode, clrFCode, strCFafter, clrCFafter)
                    Else
                        Direct_FilesUpdate_StateCodepage(intF, strState, clrState, strFCode, clrFCode, strCFafter, clrCFafter)
                    End If
                End If
                My.Application.DoEvents()
            End If
            If bleAT_SubstFlag_ALLCancel Then
                ' On cancellation, the file-code column shows the original code page without a BOM
                ' flag, dropping any after-replacement label; for example, 65001 gives "<name>
                ' (65001)".
                strFCode = G_TssStrRef_EncodingOsAllList_WebNameAll(G_TssStrRef_EncodingOsAllList_CodePageAll.IndexOf(intCodePageA.ToString)) & " (" & intCodePageA.ToString & ")"
                clrFCode = SystemColors.WindowText
            End If
            ' SubstFlag 3 or the wait-bar cancel overrides any earlier status with the run-wide
            ' cancel text.
            If G_TssRep_SubstFlag = 3 Or Gble_WaitBarCansel Then
                'ｷｬﾝｾﾙ
                intRetC = intF
                strState = "置換全ｷｬﾝｾﾙ"
                clrState = SystemColors.WindowText
            End If
        Catch ex As Exception
            ' The error is logged only in single-thread mode. The row shows the exception message
            ' in red, and result slots filled before the exception are still shown.
            If bleMultiThread = False Then mdlFileIO_ErrorLogSave(ex, "置換処理", strFiles(intF))
            strState = "置換エラー(" & ex.Message & ")"
            clrState = Color.Red
        End Try

        ' Only selected rows get the full update here, after Try/Catch, so an error status is
        ' shown too; skipped rows were updated in their branch.
        If bleFiles(intF) = True Then
            Try
                If bleMultiThread = False Then
                    ' Writes the file code, line endings, per-pattern results and summary status
                    ' to the row.
                    Direct_FilesUpdate_ReplaceInformation(intF, strFCode, clrFCode, strCFafter, clrCFafter, strResultText, clrResultColor, strState, clrState)
                Else
                    If Me.InvokeRequired Then
                        ' Same update marshalled to the UI thread when called from a worker.
                        Me.Invoke(Invoke_FilesUpdate_ReplaceInformation, intF, strFCode, clrFCode, strCFafter, clrCFafter, strResultText, clrResultColor, strState, clrState)
                    Else
                        Direct_FilesUpdate_ReplaceInformation(intF, strFCode, clrFCode, strCFafter, clrCFafter, strResultText, clrResultColor, strState, clrState)
                    End If
                End If

                ' An exception raised while updating the row is swallowed, so it cannot stop the
                ' rest of the batch.
                My.Application.DoEvents()
            Catch exLast As Exception
            End Try
        End If
    End Sub
#End Region

    '-------------------------------------------------------------------------------

#Region "特殊操作"
    ''' <summary>
    ''' Writes one special-operation outcome into row intRow: column 2 gets the file name and column
    ''' 3 the status. Column 4 is updated only when a backup color was given, and result i goes to
    ''' subitem 7+i, so the single result here lands in subitem 7. It must run on the UI thread.
    ''' </summary>
    Private Sub Direct_FilesUpdate_SpecialOperation(ByVal intRow As Integer,
                                        ByVal strFileText As String,
                                        ByVal strArrResultText() As String,
                                        ByVal clrArrResultColor() As Color,
                                        ByVal strStateText As String,
                                        ByVal clrStateColor As Color,
                                        ByVal strBackupText As String,
                                        ByVal clrBackupColor As Color)
        With Me.ListViewFiles
            ' Per-subitem colors are ignored unless the item style is switched off for subitems.
            .Items(intRow).UseItemStyleForSubItems = False
            .Items(intRow).SubItems(2).Text = strFileText 'ファイル(f)
            .Items(intRow).SubItems(3).Text = strStateText 'ファイル(f)
            .Items(intRow).SubItems(3).ForeColor = clrStateColor
            ' A default Color compares equal to Nothing. Only a failed backup rename sets a color,
            ' so column 4 is otherwise left unchanged.
            If clrBackupColor <> Nothing Then '置換未指定項目がある為のソース
                .Items(intRow).SubItems(4).Text = strBackupText 'ファイル(f)
                .Items(intRow).SubItems(4).ForeColor = clrBackupColor
            End If
            ' The result columns are written only when the details option is on.
            If G_TssStr_SubstitutionDetails = G_TssStr_True Then
                For intTmp1 As Integer = 0 To strArrResultText.Length - 1
                    .Items(intRow).SubItems(6 + intTmp1 + 1).Text = strArrResultText(intTmp1) 'ファイル(f)
                    .Items(intRow).SubItems(6 + intTmp1 + 1).ForeColor = clrArrResultColor(intTmp1)
                Next
            End If
        End With
    End Sub

    '特殊操作処理
    Public Sub SpecialOperation_ReplaceStart(ByVal strMesTitle As String)
        '----------------------------------------------
        If G_TssStr_SubstitutionStartCheck = G_TssStr_True Then
            ' Answering No leaves before any flag, cursor or list state has been changed.
            If MsgBox(strMesTitle & "を開始してよろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, G_Title & strMesTitle & "の実行") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        '項目チェック
        PfrmProcesName = "特殊操作(" & strMesTitle & ")"
        ' The option form is closed before the run; ButtonSpecialOperation_Click disposes it once
        ' its ShowDialog returns.
        Call frmSpecialOperation.Close()
        ' From here on the run is marked as a special operation and the wait screen is shown.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        PbleSpecialOperation = True
        Call mdlMain_ScreenWaitTimer(Me, strMesTitle & "処理の実行", True, 0)
        ' Cleared before either loop, since both loops and SpecialOperation's callers stop on this
        ' flag.
        Gble_WaitBarCansel = False
        If G_WaitTaskbarProgress Then
            Try
                ' Failures of the taskbar progress call are ignored so the run still starts.
                Call mdlWindows7API_TaskbarSetProgressState_Indeterminate(Me.Handle)
            Catch ex As Exception
            End Try
        End If


        ' Per-row file name, selected flag and backup text. ReDim Count-1 gives Count elements; an
        ' empty list gives zero-length arrays and neither loop runs.
        Dim strSStrSorce() As String
        Dim bleSStrSorce() As Boolean
        Dim strTRstrSorce() As String

        ReDim strSStrSorce(ListViewFiles.Items.Count - 1)
        ReDim bleSStrSorce(ListViewFiles.Items.Count - 1)
        ReDim strTRstrSorce(ListViewFiles.Items.Count - 1)

        ' TssEngine_FileList_ResultInit fills the three arrays.
        TssEngine_FileList_ResultInit(strSStrSorce, bleSStrSorce, strTRstrSorce)

        Call ListViewFiles.BeginUpdate()

        Dim tmp1 As Integer = ListViewFiles.Columns.Count - 1

        '----------------------------------
        G_WaitMT_Max = Me.ListViewFiles.Items.Count
        ' G_WaitMT_Max holds the row count and G_WaitMT_Value the progress index.
        G_WaitMT_Value = 0

        ' Sequential path: rows are processed on the UI thread one by one, and the cancel flag is
        ' checked after each row.
        If mdlMain_Files_GetMultiThreadingMode() = False Then
            For tmpFRow As Integer = 0 To G_WaitMT_Max - 1
                Dim bleMultiThreadingMode As Boolean = False
                SpecialOperation(tmpFRow, bleMultiThreadingMode, strMesTitle, strSStrSorce(tmpFRow), bleSStrSorce(tmpFRow), strTRstrSorce(tmpFRow))
                ' Records the last processed index. For example, with 5 rows and a cancel during
                ' row 2, the loop stops with value 2, which is passed to SubstRunFinally.
                G_WaitMT_Value = tmpFRow
                My.Application.DoEvents()
                If Gble_WaitBarCansel Then Exit For
            Next
            G_TssRep_ReplaceMode = False
            Call SubstRunFinally(G_WaitMT_Value)
        Else
            'フレームワークのTaskスレッドを作成
            G_TssMultithreadTask = Task.Factory.StartNew(
                                               Sub()
                                                   ' Parallel path: every row runs in a Parallel.For
                                                   ' inside a Task. Each index touches only its own
                                                   ' array elements, and True makes every UI update go
                                                   ' through Invoke.
                                                   Parallel.For(0, G_WaitMT_Max,
                                                                Sub(intF As Integer, plsParallelForState As ParallelLoopState)
                                                                    SpecialOperation(intF, True, strMesTitle, strSStrSorce(intF), bleSStrSorce(intF), strTRstrSorce(intF))
                                                                    ' Called after each row with the loop state.
                                                                    WaitMessageBox_Multithread(plsParallelForState)
                                                                End Sub)
                                               End Sub)
            ' This method does not wait for the task; right after starting it, it sets mode 0 and
            ' raises the multithread flag.
            G_TssMultithreadMode = 0
            G_TssMultithreadFlag = True
        End If
    End Sub

    ''' <summary>
    ''' Handles one row of the special operation. Mode 0 renames a file whose name ends in the
    ''' search extension and also moves its .bak backup. The ByRef file-name and backup arguments
    ''' are written back into the caller's array elements.
    ''' </summary>
    Private Sub SpecialOperation(ByRef intF As Integer, ByRef bleMultiThreading As Boolean, ByRef strMesTitle As String, ByRef strUpFiles_FileName As String, ByRef bleFiles As Boolean, ByRef strUpFiles_BackupText As String)
        '--------------------------------
        Dim strFilenameA As String = strUpFiles_FileName & vbCrLf
        Dim strArrResultText() As String
        ReDim strArrResultText(0)
        Dim clrArrResultColor() As Color
        ReDim clrArrResultColor(0)
        Dim strState As String = ""
        Dim clrState As Color
        ' Stays Nothing (empty) unless the backup rename fails; this tells the row update to leave
        ' column 4 alone.
        Dim clrBackup As Color = Nothing

        Dim strFilenameC As String = "" '置換や削除後のファイル名
        Dim strBakFilenameD As String = ""
        Try
            If bleFiles Then
                '--------------------------------
                Select Case Pint_SpecialOperationMode
                    Case 0 '既存ファイルの拡張子置換
                        ' Case-insensitive match of "<old extension>" plus vbCrLf. For example,
                        ' "b.TXT" plus vbCrLf matches ".txt" plus vbCrLf, while "b.txt.old" does
                        ' not match.
                        If strFilenameA.IndexOf(Pstr_SpecialOperationSpecialOperation(0) & vbCrLf, StringComparison.OrdinalIgnoreCase) <> -1 Then
                            Try
                                ' The replacement has no vbCrLf, so the marker is removed along
                                ' with the old extension. For example, "b.TXT" plus vbCrLf with
                                ' ".txt"→".md" gives "b.md".
                                strFilenameC = Replace(strFilenameA, Pstr_SpecialOperationSpecialOperation(0) & vbCrLf, Pstr_SpecialOperationSpecialOperation(1), , , CompareMethod.Text)
                                ' File.Move throws if the target already exists; the outer Catch
                                ' then reports failure and the name is not changed.
                                IO.File.Move(strUpFiles_FileName, strFilenameC)
                                strState = "置換成功"
                                clrState = Color.Blue
                                strArrResultText(0) = "成功"
                                clrArrResultColor(0) = Color.Blue
                                Try
                                    ' The backup is handled only for rows that have backup text.
                                    ' Its new name is the new file name plus ".bak".
                                    If strUpFiles_BackupText <> "" Then
                                        strBakFilenameD = Replace(strFilenameA, Pstr_SpecialOperationSpecialOperation(0) & vbCrLf, Pstr_SpecialOperationSpecialOperation(1), , , CompareMethod.Text) & ".bak"
                                        ' An existing "<new>.bak" is deleted first, except when it
                                        ' is the same file as the old backup, compared ignoring
                                        ' case. Without that exception, a rename that only changes
                                        ' letter case would delete the backup it is about to move.
                                        If IO.File.Exists(strFilenameC & ".bak") AndAlso String.Compare(strUpFiles_FileName & ".bak", strBakFilenameD, True) <> 0 Then
                                            IO.File.Delete(strFilenameC & ".bak")
                                        End If
                                        IO.File.Move(strUpFiles_FileName & ".bak", strBakFilenameD)
                                    End If
                                    ' Interlocked keeps the counters correct when rows run in
                                    ' parallel.
                                    Threading.Interlocked.Increment(G_Wait_OrgOK)
                                Catch exBAK As Exception
                                    ' The file itself is already renamed at this point, so the row
                                    ' warns that the backup is lost. The backup text is cleared
                                    ' and column 4 is shown orange.
                                    Call mdlFileIO_ErrorLogSave(exBAK, "拡張子置換(ﾊﾞｯｸｱｯﾌﾟ)", strUpFiles_FileName)
                                    strUpFiles_BackupText = ""
                                    clrBackup = Color.Orange
                                    strState = "置換成功、ﾊﾞｯｸｱｯﾌﾟ喪失(" & exBAK.Message.ToString & ")"
                                    clrState = Color.Red  'StrStateカラー
                                    strArrResultText(0) = "ﾌｧｲﾙ拡張置換は成功、ﾊﾞｯｸｱｯﾌﾟ拡張子置換に失敗(復元操作ができない)"
                                    clrArrResultColor(0) = Color.Orange
                                    Threading.Interlocked.Increment(G_Wait_OrgWarning)
                                End Try
                                ' Stores the new name with the trailing vbCrLf and replaces the
                                ' old entry in G_lvfFileNameSynchronized, found by the old name in
                                ' that same form.
                                strUpFiles_FileName = strFilenameC & vbCrLf
                                G_lvfFileNameSynchronized(G_lvfFileNameSynchronized.IndexOf(strFilenameA)) = strUpFiles_FileName
                            Catch ex As Exception
                                ' Rename failure: the row keeps its old name and the error counter
                                ' is incremented.
                                Call mdlFileIO_ErrorLogSave(ex, "拡張子置換", strUpFiles_FileName)
                                strState = "置換失敗(" & ex.Message.ToString & ")"
                                clrState = Color.Red  'StrStateカラー
                                strArrResultText(0) = ""
                                clrArrResultColor(0) = SystemColors.WindowText
                                Threading.Interlocked.Increment(G_Wait_OrgError)
                            End Try
                        Else
                            ' No matching extension: the file is left as it is and counted as
                            ' unchanged.
                            strState = "置換対象なし"
                            clrState = SystemColors.WindowText
                            strArrResultText(0) = "変更なし"
                            clrArrResultColor(0) = SystemColors.WindowText
                            Threading.Interlocked.Increment(G_Wait_OrgNone)
                        End If

                End Select
            Else
                ' Unselected rows are only labelled and counted as skipped.
                strState = "置換無視"
                clrState = Color.Orange  'StrStateカラー
                strArrResultText(0) = ""
                clrArrResultColor(0) = SystemColors.WindowText

                Threading.Interlocked.Increment(G_Wait_FLskip)
            End If
            ' Same direct-or-Invoke choice as the replacement pass.
            If bleMultiThreading = False Then
                Direct_FilesUpdate_SpecialOperation(intF, strUpFiles_FileName, strArrResultText, clrArrResultColor, strState, clrState, strUpFiles_BackupText, clrBackup)
            Else
                If Me.InvokeRequired Then
                    Me.Invoke(Invoke_FilesUpdate_SpecialOperation, intF, strUpFiles_FileName, strArrResultText, clrArrResultColor, strState, clrState, strUpFiles_BackupText, clrBackup)
                Else
                    Direct_FilesUpdate_SpecialOperation(intF, strUpFiles_FileName, strArrResultText, clrArrResultColor, strState, clrState, strUpFiles_BackupText, clrBackup)
                End If
            End If
            My.Application.DoEvents()
        Catch ex As Exception
            ' Errors outside the inner handlers, such as a failing row update, are reported
            ' through mdlMain_Error.
            Call mdlMain_Error(Me, ex, PfrmProcesName)

        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Releases the components container when disposing, then lets the base Form dispose.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
