' Converts the rows of frm2StringSet.ListViewPattern to and from TAB-separated text, one row per
' line. mdlClipBoard_Copy writes the rows, and mdlClipBoard_Paste reads such text back with help
' from the UnESC, OptionDelete, CodePageDelete and ErrorMsg helpers. Both use the same column
' mapping: list item 0 of CheckedListBoxPattern is the check state, and item j is subitem j+1, so
' subitem 1 is never carried. The undo and redo routines store Copy snapshots in the global arrays
' G_strPatternList_UNDO and G_strPatternList_REDO, next to the selected row index. The shown code
' writes those arrays from index 1 up, so each UBound is the entry count. Option Compare Text
' makes string = tests ignore case.
Option Compare Text
Imports System.Text
Module mdlClipBoard
    ''' <summary>
    ''' Builds the text for rows intCopyStart through intCopyEnd. When bleClipboardMode is True,
    ''' only checked columns are included; when it is False, every column is. When bleSetHead is
    ''' True, a header line goes first. If the range is empty, the result is an empty string.
    ''' </summary>
    Public Function mdlClipBoard_Copy(ByRef bleClipboardMode As Boolean, ByRef bleSetHead As Boolean, ByRef strTitle As String, ByVal intCopyStart As Integer, ByVal intCopyEnd As Integer) As String

        Dim strText As String = ""
        Dim strHead As String = ""
        Dim bleHeadFlg As Boolean = False
        Dim bleTab As Boolean = False


        For intI As Integer = intCopyStart To intCopyEnd
            Dim strText2 As String = ""
            Dim strText3 As String = ""

            ' Item j maps to subitem j for j = 0 and to subitem j+1 otherwise. For example, items
            ' 0, 1, 2 read subitems 0, 2, 3.
            For intJ As Integer = 0 To frm2StringSet.CheckedListBoxPattern.Items.Count - 1
                If frm2StringSet.CheckedListBoxPattern.GetItemChecked(intJ) = True Or bleClipboardMode = False Then
                    '項目
                    Dim intSub As Integer = intJ
                    If intJ >= 1 Then intSub += 1
                    strText2 = frm2StringSet.ListViewPattern.Items(intI).SubItems(intSub).Text

                    'チェックマーク
                    If intJ = 0 Then
                        ' Column 0 is written as ON or OFF from the row's check state, not from
                        ' its subitem text.
                        If frm2StringSet.ListViewPattern.Items(intI).Checked Then
                            strText2 = "ON"
                        Else
                            strText2 = "OFF"
                        End If

                    End If

                    'ヘッダー出力
                    If bleHeadFlg = False And bleSetHead = True Then
                        ' The header is gathered only while bleHeadFlg is False, which means only
                        ' during the first row's column pass.
                        If intJ = 0 Then
                            strHead &= "チェックボックス" & vbTab
                        Else
                            strHead &= frm2StringSet.ListViewPattern.Columns(intSub).Text & vbTab

                        End If
                    End If


                    'データに改行、タブ、二重引用符があればダブル引用符で囲う
                    strText2 = strText2.Replace("""", """""")
                    ' Quotes are always doubled, but the cell is wrapped only when it holds CR, LF
                    ' or TAB. For example, a"b becomes a""b, and x<LF>y becomes "x<LF>y".
                    ' mdlClipBoard_Paste_UnESC undoes both steps.
                    If _
            InStr(strText2, vbCrLf) > 0 Or _
            InStr(strText2, vbCr) > 0 Or _
            InStr(strText2, vbLf) > 0 Or _
            InStr(strText2, vbTab) > 0 Then
                        strText2 = """" & strText2 & """"
                    End If

                    'データにタブがあればダイアログ出力
                    If InStr(strText2, vbTab) > 0 Then
                        ' At this point a TAB can only sit inside a wrapped cell. The flag
                        ' triggers a warning after the loop.
                        bleTab = True
                    End If

                    ' Every cell gets a trailing TAB. The one after the last cell is cut off
                    ' below.
                    strText2 &= vbTab
                    strText3 &= strText2

                End If
            Next

            'ヘッダー強制改行コード
            If strHead <> "" And bleHeadFlg = False Then
                ' Setting the flag here writes the header once, just before the first data line.
                bleHeadFlg = True
                'ヘッダー文字列末尾タブを除去
                strHead = strHead.Substring(0, strHead.Length - 1)
                strText &= strHead & vbCrLf
            End If

            'データー文字列末尾タブを除去
            If strText3 <> "" Then strText3 = strText3.Substring(0, strText3.Length - 1)
            ' Every row, including the last, ends with CRLF, so the text always ends in a line
            ' break when at least one row was copied.
            strText &= strText3 & vbCrLf

        Next

        ' The warning appears only in clipboard mode. Undo and redo snapshots call this method
        ' with False and stay silent.
        If bleClipboardMode Then

            'dialog文言
            Dim strMsg As String = ""

            If bleTab = True Then
                strMsg &= "タブ[TAB]を含んでいます。貼り付け先で削除される場合があるので注意してください。" & vbCrLf
            End If
            If strMsg <> "" Then MsgBox(strMsg, MsgBoxStyle.Exclamation, G_Title & strTitle)

        End If

        Return strText

    End Function
    ''' <summary>
    ''' Reverses mdlClipBoard_Copy: TAB-separated lines back into pattern rows. bleClipboardMode
    ''' True takes only the columns checked in CheckedListBoxPattern, False all of them.
    ''' bleRowUpdate True overwrites from row PintUser_PatternSelectIndex down (adding rows at the
    ''' end when the list runs out), False inserts below that row. Every row is checked first; on
    ''' a fault the message is shown, the list is left as it was and False is returned.
    ''' </summary>
    Public Function mdlClipBoard_Paste(ByRef bleClipboardMode As Boolean, ByRef bleRowUpdate As Boolean, ByVal strText As String, ByRef strTitle As String) As Boolean

        Dim objList As ListView = frm2StringSet.ListViewPattern
        Dim strESC_CodeCr As String = Gstr_TextSS_String_Virtual_Cr
        Dim strESC_CodeLf As String = Gstr_TextSS_String_Virtual_Lf
        ' Inside quotes, CR, LF and TAB are swapped for these codes so that splitting into lines
        ' and cells does not cut them. Any of these codes already present in the pasted text will
        ' also be turned back into control characters by UnESC.
        Dim strESC_CodeTab As String = "TTTTTextSSnet123Virtual00Z478SSTb"

        '列（Copy と同じ対応：項目0は列0、項目jは列j+1）とヘッダー
        Dim intSubs As New List(Of Integer)
        Dim strHead As String = ""
        ' Uses the same item-to-subitem mapping as mdlClipBoard_Copy. The header text is built
        ' only to spot a copied header line.
        For intJ As Integer = 0 To frm2StringSet.CheckedListBoxPattern.Items.Count - 1
            If frm2StringSet.CheckedListBoxPattern.GetItemChecked(intJ) = True Or bleClipboardMode = False Then
                Dim intSub As Integer = intJ
                If intJ >= 1 Then intSub += 1
                intSubs.Add(intSub)
                strHead &= IIf(intJ = 0, "チェックボックス", objList.Columns(intSub).Text) & vbTab
            End If
        Next

        '二重引用符の中の改行、タブをエスケープコードに置き換える
        Dim sblText As New StringBuilder
        Dim bleQuote As Boolean = False
        ' Each quote flips the state, so a doubled quote "" flips it twice and leaves it
        ' unchanged. In "a<TAB>b", the TAB is escaped, while a bare TAB outside quotes stays a
        ' cell separator.
        For Each chrText As Char In strText
            If chrText = """"c Then bleQuote = Not bleQuote
            If bleQuote And chrText = ControlChars.Cr Then
                sblText.Append(strESC_CodeCr)
            ElseIf bleQuote And chrText = ControlChars.Lf Then
                sblText.Append(strESC_CodeLf)
            ElseIf bleQuote And chrText = ControlChars.Tab Then
                sblText.Append(strESC_CodeTab)
            Else
                sblText.Append(chrText)
            End If
        Next

        ' CRLF, lone CR and LF all become one LF before the split. This lets text from any
        ' line-ending style give one entry per line.
        Dim strLines() As String = Split(sblText.ToString.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf), vbLf)
        '最後の改行の後は行ではない、ヘッダー行は飛ばす
        Dim intLast As Integer = UBound(strLines)
        ' A trailing line break leaves an empty last entry, which is dropped. Empty input gives
        ' intLast = -1, so nothing is pasted and True is returned.
        If strLines(intLast) = "" Then intLast -= 1
        Dim intFirst As Integer = 0
        ' The first line is skipped only when it equals this header minus its final TAB, as
        ' produced by Copy with bleSetHead True.
        If intLast >= 0 AndAlso strLines(0) = strHead.Substring(0, strHead.Length - 1) Then intFirst = 1

        '貼り付ける行を作り、リストを変える前にすべて確かめる
        Dim intAnchor As Integer = frm2StringSet.PintUser_PatternSelectIndex
        Dim strRows As New List(Of String())
        For intL As Integer = intFirst To intLast
            Dim intAt As Integer = intAnchor + intL - intFirst
            Dim strRow() As String = {"ON", "", "通常置換", "", "", "", "", ""}
            ' When overwriting an existing row, columns 2 to 7 and the check state start from that
            ' row. Columns not chosen for pasting therefore keep their old values. New rows start
            ' from the default array instead.
            If bleRowUpdate And intAt < objList.Items.Count Then
                For intSub As Integer = 2 To 7
                    strRow(intSub) = objList.Items(intAt).SubItems(intSub).Text
                Next
                strRow(0) = IIf(objList.Items(intAt).Checked, "ON", "OFF")
            End If

            Dim strCells() As String = Split(strLines(intL), vbTab)
            ' Each chosen column takes the cell at the same position. If a line has fewer cells,
            ' the missing columns become empty strings.
            For intK As Integer = 0 To intSubs.Count - 1
                strRow(intSubs(intK)) = ""
                If intK <= UBound(strCells) Then strRow(intSubs(intK)) = mdlClipBoard_Paste_UnESC(strCells(intK), strESC_CodeCr, strESC_CodeLf, strESC_CodeTab)
            Next

            Dim strType As String = ""
            ' The type cell must equal one of the tags of ComboBoxType. Otherwise strType stays
            ' empty and the row is rejected.
            For Each strTag As String In frm2StringSet.ComboBoxType.Tag
                If strRow(2) = strTag Then strType = strTag
            Next
            Dim intBad As Integer = 2
            Dim strBad As String = strRow(2)
            ' For 特殊変換, column 4 must contain only known option tags and column 6 must be a valid
            ' code page. For other types, columns 6 and 7 must contain only option tags. intBad
            ' records which column heading to name in the message.
            If strType = "特殊変換" Then
                intBad = 4 : strBad = mdlClipBoard_Paste_OptionDelete(strRow(4), strType)
                If strBad = "" Then intBad = 6 : strBad = mdlClipBoard_Paste_CodePageDelete(strRow(6))
            ElseIf strType <> "" Then
                intBad = 6 : strBad = mdlClipBoard_Paste_OptionDelete(strRow(6), strType)
                If strBad = "" Then intBad = 7 : strBad = mdlClipBoard_Paste_OptionDelete(strRow(7), strType)
            End If
            ' Validation runs over all lines before any row changes. The first bad line stops the
            ' paste with nothing written. The reported line is intL + 1, so a header line is
            ' counted.
            If strType = "" Or strBad <> "" Then
                Call mdlClipBoard_Paste_ErrorMsg(intL, "の『" & objList.Columns(intBad).Text & "』に使用できない値があります。" & vbCrLf & strBad, strTitle)
                Return False
            End If
            ' Replacing the cell with the matched tag stores the tag's own spelling, since the =
            ' test ignored case.
            strRow(2) = strType
            strRows.Add(strRow)
        Next

        '挿入は基準行の下へ、上書きは基準行から
        Dim intIns As Integer = intAnchor
        For intR As Integer = 0 To strRows.Count - 1
            Dim intAt As Integer = intAnchor + intR
            If bleRowUpdate = False Then
                ' In insert mode, each row passes through mdlListView_TextList_DummyLineAddIns
                ' with intIns and is then written at index intIns.
                mdlListView_TextList_DummyLineAddIns(objList, False, intIns)
                intAt = intIns
            ElseIf intAt >= objList.Items.Count Then
                mdlListView_TextList_DummyLineAddIns(objList, True, 0)
                intAt = objList.Items.Count - 1
            End If
            For intSub As Integer = 2 To 7
                objList.Items(intAt).SubItems(intSub).Text = strRows(intR)(intSub)
            Next
            ' Any first cell other than ON, in any case, unchecks the row. Subitem 0 then receives
            ' the Boolean as text, True or False.
            objList.Items(intAt).Checked = (strRows(intR)(0) = "ON")
            objList.Items(intAt).SubItems(0).Text = objList.Items(intAt).Checked.ToString
        Next

        Return True

    End Function
    ''' <summary>
    ''' Restores the escaped CR, LF and TAB. The outer quotes are then stripped only when the cell
    ''' still contains one of these characters. Finally, each doubled quote is collapsed. Because
    ''' strInputText is ByRef, the caller's variable is changed too.
    ''' </summary>
    Public Function mdlClipBoard_Paste_UnESC(ByRef strInputText As String, ByRef strESC_CodeCr As String, ByRef strESC_CodeLf As String, ByRef strESC_CodeTab As String) As String
        '-------------------------------------------------------------------
        '強制改行文字 データ内改行
        '-------------------------------------------------------------------

        strInputText = strInputText.Replace(strESC_CodeCr, vbCr)
        strInputText = strInputText.Replace(strESC_CodeLf, vbLf)
        strInputText = strInputText.Replace(strESC_CodeTab, vbTab)

        '-------------------------------------------------------------------
        '文頭文末にDQがあれば外す，データ内改行の時にそこがCRLfならDQを外す
        ' ""は"に変換
        '-------------------------------------------------------------------

        If _
        Left(strInputText, 1) = """" And _
        Right(strInputText, 1) = """" Then

            ' A quoted cell with no line break or TAB keeps its quotes. For example, "abc" stays
            ' quoted, while "x<LF>y" becomes x<LF>y.
            If _
       InStr(strInputText, vbCrLf) > 0 Or _
       InStr(strInputText, vbCr) > 0 Or _
       InStr(strInputText, vbLf) > 0 Or _
       InStr(strInputText, vbTab) > 0 Then
                strInputText = strInputText.Substring(1, strInputText.Length - 2)
            End If
        End If

        ' For example, "x""y<LF>z" ends as x"y<LF>z.
        Return strInputText.Replace("""""", """")

    End Function
    ''' <summary>
    ''' Removes each known option tag for the given type, at most once each (count 1). Anything left
    ''' over is returned. An empty result means the cell held only valid tags, and Paste rejects any
    ''' non-empty result.
    ''' </summary>
    Public Function mdlClipBoard_Paste_OptionDelete(ByVal strInputText As String, ByRef strType As String) As String

        Select Case strType

            Case "特殊変換"

                ' Because each tag is removed only once, writing the same tag twice leaves a copy
                ' behind and the cell fails validation.
                strInputText = Replace(strInputText, "[abc⇒ABC]", "", 1, 1)
                strInputText = Replace(strInputText, "[ABC⇒abc]", "", 1, 1)
                strInputText = Replace(strInputText, "[Abc⇒Ａｂｃ]", "", 1, 1)
                strInputText = Replace(strInputText, "[ａｂｃ⇒ＡＢＣ]", "", 1, 1)
                strInputText = Replace(strInputText, "[ＡＢＣ⇒ａｂｃ]", "", 1, 1)
                strInputText = Replace(strInputText, "[Ａｂｃ⇒Abc]", "", 1, 1)
                strInputText = Replace(strInputText, "[123⇒１２３]", "", 1, 1)
                strInputText = Replace(strInputText, "[１２３⇒123]", "", 1, 1)
                strInputText = Replace(strInputText, "[ｱｲｳ ⇒アイウ]", "", 1, 1)
                strInputText = Replace(strInputText, "[ｱｲｳ ⇒あいう]", "", 1, 1)
                strInputText = Replace(strInputText, "[アイウ⇒ｱｲｳ]", "", 1, 1)
                strInputText = Replace(strInputText, "[アイウ⇒あいう]", "", 1, 1)
                strInputText = Replace(strInputText, "[あいう⇒ｱｲｳ]", "", 1, 1)
                strInputText = Replace(strInputText, "[あいう⇒アイウ]", "", 1, 1)
                strInputText = Replace(strInputText, "[#$%⇒＃＄％]", "", 1, 1)
                strInputText = Replace(strInputText, "[＃＄％⇒#$%]", "", 1, 1)
                strInputText = Replace(strInputText, "[ﾞﾟ･⇒゛゜・]", "", 1, 1)
                strInputText = Replace(strInputText, "[゛゜・⇒ﾞﾟ･]", "", 1, 1)
                strInputText = Replace(strInputText, "[ﾛﾛﾛ⇒□□□]", "", 1, 1)
                strInputText = Replace(strInputText, "[□□□⇒ﾛﾛﾛ]", "", 1, 1)
                strInputText = Replace(strInputText, "[康煕⇒一般]", "", 1, 1)
                strInputText = Replace(strInputText, "[一般⇒康煕]", "", 1, 1)
                strInputText = Replace(strInputText, "[言詞⇒言词]", "", 1, 1)
                strInputText = Replace(strInputText, "[言词⇒言詞]", "", 1, 1)
                strInputText = Replace(strInputText, "[CrLf]", "", 1, 1)
                strInputText = Replace(strInputText, "[Cr]", "", 1, 1)
                strInputText = Replace(strInputText, "[Lf]", "", 1, 1)

            Case Else

                strInputText = Replace(strInputText, "[横ｽｸﾛｰﾙ]", "", 1, 1)
                strInputText = Replace(strInputText, "[WC最長ﾏｯﾁ]", "", 1, 1)
                strInputText = Replace(strInputText, "[WC単一行]", "", 1, 1)
                strInputText = Replace(strInputText, "[英字大小区別無]", "", 1, 1)
                strInputText = Replace(strInputText, "[ﾋﾟﾘｵﾄﾞ変更]", "", 1, 1)
                strInputText = Replace(strInputText, "[複数行ﾓｰﾄﾞ]", "", 1, 1)
                strInputText = Replace(strInputText, "[ECMAScript]", "", 1, 1)
                strInputText = Replace(strInputText, "[改行合せ]", "", 1, 1)
                strInputText = Replace(strInputText, "[16進数入力]", "", 1, 1)

                strInputText = Replace(strInputText, "[abc⇒ABC]", "", 1, 1)
                strInputText = Replace(strInputText, "[ABC⇒abc]", "", 1, 1)
                strInputText = Replace(strInputText, "[Abc⇒Ａｂｃ]", "", 1, 1)
                strInputText = Replace(strInputText, "[ａｂｃ⇒ＡＢＣ]", "", 1, 1)
                strInputText = Replace(strInputText, "[ＡＢＣ⇒ａｂｃ]", "", 1, 1)
                strInputText = Replace(strInputText, "[Ａｂｃ⇒Abc]", "", 1, 1)
                strInputText = Replace(strInputText, "[123⇒１２３]", "", 1, 1)
                strInputText = Replace(strInputText, "[１２３⇒123]", "", 1, 1)
                strInputText = Replace(strInputText, "[ｱｲｳ ⇒アイウ]", "", 1, 1)
                strInputText = Replace(strInputText, "[ｱｲｳ ⇒あいう]", "", 1, 1)
                strInputText = Replace(strInputText, "[アイウ⇒ｱｲｳ]", "", 1, 1)
                strInputText = Replace(strInputText, "[アイウ⇒あいう]", "", 1, 1)
                strInputText = Replace(strInputText, "[あいう⇒ｱｲｳ]", "", 1, 1)
                strInputText = Replace(strInputText, "[あいう⇒アイウ]", "", 1, 1)
                strInputText = Replace(strInputText, "[#$%⇒＃＄％]", "", 1, 1)
                strInputText = Replace(strInputText, "[＃＄％⇒#$%]", "", 1, 1)
                strInputText = Replace(strInputText, "[ﾞﾟ･⇒゛゜・]", "", 1, 1)
                strInputText = Replace(strInputText, "[゛゜・⇒ﾞﾟ･]", "", 1, 1)
                strInputText = Replace(strInputText, "[ﾛﾛﾛ⇒□□□]", "", 1, 1)
                strInputText = Replace(strInputText, "[□□□⇒ﾛﾛﾛ]", "", 1, 1)
                strInputText = Replace(strInputText, "[康煕⇒一般]", "", 1, 1)
                strInputText = Replace(strInputText, "[一般⇒康煕]", "", 1, 1)
                strInputText = Replace(strInputText, "[言詞⇒言词]", "", 1, 1)
                strInputText = Replace(strInputText, "[言词⇒言詞]", "", 1, 1)
                strInputText = Replace(strInputText, "[CrLf]", "", 1, 1)
                strInputText = Replace(strInputText, "[Cr]", "", 1, 1)
                strInputText = Replace(strInputText, "[Lf]", "", 1, 1)

                'コードページ

                If strType = "ﾊﾞｲﾅﾘｰ" Then
                    For i As Integer = 0 To frm2StringSet.ComboBoxBinSearch.Items.Count - 1

                        Dim strCp As String = "[CP_" & frm2StringSet.ComboBoxBinSearch.Tag(i).ToString & "]"
                        Dim b As Integer = InStr(strInputText, strCp)
                        If InStr(strInputText, strCp) > 0 Then strInputText = Replace(strInputText, strCp, "", 1, 1)
                        If b > 0 Then Exit For
                    Next
                End If

        End Select

        ' Keeps the result a non-null string for the caller's test against "".
        If strInputText Is Nothing Then strInputText = ""

        Return strInputText

    End Function
    ''' <summary>
    ''' Checks a code page cell and writes a normalized form back through the ByRef argument, such
    ''' as 65001 BOM無. It returns "" when the cell is valid. Otherwise it returns the original text
    ''' plus a reason, which Paste shows as the bad value.
    ''' </summary>
    Public Function mdlClipBoard_Paste_CodePageDelete(ByRef strInputText As String) As String

        Dim strOrgin As String = strInputText
        Dim strBom As String = ""

        ' The Trim calls drop the leading space, so the search is for BOM有 or BOM無 anywhere in the
        ' cell.
        If InStr(strOrgin, " BOM有".Trim) > 0 Or InStr(strOrgin, " BOM無".Trim) > 0 Then


            '「BOM有」か「BOM無」の指定がある場合

            If InStr(strOrgin, " BOM有".Trim) > 0 And InStr(strOrgin, " BOM無".Trim) = 0 Then
                strOrgin = strOrgin.Replace(" BOM有".Trim, "")
                strBom = " BOM有"
            Else
                strOrgin = strOrgin.Replace(" BOM無".Trim, "")
                strBom = " BOM無"
            End If

            'BOMの有無を指定できないコードページは指定を外す

            Dim intCodePage As Integer = -1
            Try
                intCodePage = Integer.Parse(strOrgin)
            Catch ex As Exception

            End Try

            Dim bleBomError As Boolean = False
            ' Only these five code pages accept a BOM marker. Any other number, or a failed parse
            ' (-1), returns an error.
            Select Case intCodePage
                Case 65001
                    bleBomError = True
                Case 1200
                    bleBomError = True
                Case 1201
                    bleBomError = True
                Case 12000
                    bleBomError = True
                Case 12001
                    bleBomError = True
                Case Else
                    bleBomError = False
            End Select

            If bleBomError = False Then
                Return strInputText & " (BOMの有無を指定できないコードページ)"
            End If

            ' Normalizes, for example, " 1200  BOM無" to 1200 BOM無.
            strInputText = intCodePage.ToString & strBom

        Else

            '「BOM有」「BOM無」の指定がない場合
            Dim intCodePage As Integer = -1
            ' Integer.Parse throws on text that is not a number. The catch leaves -1, which is
            ' tested next.
            Try
                intCodePage = Integer.Parse(strOrgin)
            Catch ex As Exception

            End Try

            '存在しないコードページ

            If intCodePage = -1 Then
                Return strInputText & " (存在しないコードページ)"
            End If

            'コードページ存在している時

            Dim objEnc As Encoding
            ' Encoding.GetEncoding throws for a code page this runtime does not know, and that is
            ' reported as non-existent.
            Try
                objEnc = System.Text.Encoding.GetEncoding(intCodePage)
            Catch ex As Exception
                Return strInputText & " (存在しないコードページ)"
            End Try

            'コードページがパターン設定で表示されている

            Dim bleCodePage As Boolean = False
            ' The code page must also be among the tags of ComboBoxEnhanc.
            For i As Integer = 0 To frm2StringSet.ComboBoxEnhanc.Items.Count - 1
                If frm2StringSet.ComboBoxEnhanc.Tag(i).ToString = intCodePage.ToString Then bleCodePage = True
            Next

            If bleCodePage = False Then
                Return strInputText & " (設定で非表示にされているコードページ)"
            End If

            'bom
            Select Case intCodePage
                Case 65001
                    'UTF-8N(BOMなしUTF-8)
                    strInputText = intCodePage.ToString & " BOM無"
                Case 1200
                    'UTF-16LE
                    strInputText = intCodePage.ToString & " BOM有"
                Case 1201
                    'UTF-16BE
                    strInputText = intCodePage.ToString & " BOM有"
                Case 12000
                    'UTF-32LE
                    strInputText = intCodePage.ToString & " BOM有"
                Case 12001
                    'UTF-32BE
                    strInputText = intCodePage.ToString & " BOM有"
                Case Else
                    strInputText = intCodePage.ToString
            End Select

        End If
        ' The empty return value tells Paste that the cell is valid. The normalized text was
        ' already written through the ByRef argument.
        Return ""

    End Function
    ''' <summary>
    ''' intRow -1 shows the message alone. Any other value is a zero-based line index and is shown
    ''' as a one-based line number before the message.
    ''' </summary>
    Public Sub mdlClipBoard_Paste_ErrorMsg(ByRef intRow As Integer, ByRef strMsg As String, ByRef strTitle As String)
        If intRow = -1 Then
            MsgBox(strMsg, MsgBoxStyle.Critical, G_Title & strTitle)
        Else
            MsgBox("クリップボードの" & (intRow + 1).ToString & "行目" & strMsg, MsgBoxStyle.Critical, G_Title & strTitle)
        End If

    End Sub
    ''' <summary>
    ''' Resets both histories together. Each array keeps only slot 0, so both counts become 0.
    ''' </summary>
    Public Sub mdlClipBoard_PatternLIst_UNDO_CLEAR()
        Dim strTitle As String = "元に戻す - バッファの初期化処理"

        Try

            ReDim G_strPatternList_UNDO(0)
            ReDim G_intPatternList_UNDO(0)
            ReDim G_strPatternList_REDO(0)
            ReDim G_intPatternList_REDO(0)

            mdlClipBoard_HistoryCount()

        Catch ex As Exception
            MsgBox(strTitle & "でシステムエラーが発生しました。", MsgBoxStyle.Critical, G_Title & strTitle)
            mdlClipBoard_HistoryCount()
        End Try

    End Sub
    ''' <summary>
    ''' Appends a snapshot of the whole list and the selected row index to the undo history. Returns
    ''' False after clearing all history if anything fails.
    ''' </summary>
    Public Function mdlClipBoard_PatternList_UNDO_SAVE() As Boolean
        Dim strTitle As String = "元に戻す - バッファの保存処理"

        Try


            ' When the limit is reached, the oldest entry at index 1 is removed first. For
            ' example, with a limit of 3 and UBound 3, removing the entry gives 2 and appending
            ' brings it back to 3.
            If UBound(G_strPatternList_UNDO) >= G_TssInt_PatternHistory Then
                '履歴が設定を超えていた時の処理
                mdlClipBoard_ArrayRemove(G_strPatternList_UNDO, 1)
                mdlClipBoard_ArrayRemove(G_intPatternList_UNDO, 1)
            End If

            ReDim Preserve G_strPatternList_UNDO(UBound(G_strPatternList_UNDO) + 1)
            ReDim Preserve G_intPatternList_UNDO(UBound(G_intPatternList_UNDO) + 1)

            G_strPatternList_UNDO(UBound(G_strPatternList_UNDO)) = ""
            ' The snapshot has every column and no header and shows no dialog. This is the same
            ' layout mdlClipBoard_Paste reads when bleClipboardMode is False.
            G_strPatternList_UNDO(UBound(G_strPatternList_UNDO)) = mdlClipBoard_Copy(False, False, strTitle, 0, frm2StringSet.ListViewPattern.Items.Count - 1)

            Try
                ' The slot is preset to 0 first. If no row is selected, SelectedItems(0) throws,
                ' the inner catch swallows it and the 0 remains.
                G_intPatternList_UNDO(UBound(G_intPatternList_UNDO)) = CStr(0)
                G_intPatternList_UNDO(UBound(G_intPatternList_UNDO)) = frm2StringSet.ListViewPattern.SelectedItems(0).Index
            Catch ex As Exception
            End Try

            mdlClipBoard_HistoryCount()
            Return True

        Catch ex As Exception
            ' On failure, mdlClipBoard_PatternLIst_UNDO_CLEAR empties both the undo and the redo
            ' history, not just this one.
            MsgBox(strTitle & "でシステムエラーが発生しました。", MsgBoxStyle.Critical, G_Title & strTitle)
            mdlClipBoard_HistoryCount()
            mdlClipBoard_PatternLIst_UNDO_CLEAR()
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Works like the undo save but has no history limit, so the redo arrays grow without trimming.
    ''' </summary>
    Public Function mdlClipBoard_PatternList_REDO_SAVE() As Boolean
        Dim strTitle As String = "やり直し - バッファの保存処理"

        Try

            ReDim Preserve G_strPatternList_REDO(UBound(G_strPatternList_REDO) + 1)
            ReDim Preserve G_intPatternList_REDO(UBound(G_intPatternList_REDO) + 1)

            G_strPatternList_REDO(UBound(G_strPatternList_REDO)) = ""
            G_strPatternList_REDO(UBound(G_strPatternList_REDO)) = mdlClipBoard_Copy(False, False, strTitle, 0, frm2StringSet.ListViewPattern.Items.Count - 1)

            Try
                G_intPatternList_REDO(UBound(G_intPatternList_REDO)) = CStr(0)
                G_intPatternList_REDO(UBound(G_intPatternList_REDO)) = frm2StringSet.ListViewPattern.SelectedItems(0).Index
            Catch ex As Exception
            End Try

            mdlClipBoard_HistoryCount()
            Return True

        Catch ex As Exception
            MsgBox(strTitle & "でシステムエラーが発生しました。", MsgBoxStyle.Critical, G_Title & strTitle)
            mdlClipBoard_HistoryCount()
            mdlClipBoard_PatternLIst_UNDO_CLEAR()
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Shows the undo and redo counts, as UBound, on the form. Errors are ignored.
    ''' </summary>
    Public Sub mdlClipBoard_HistoryCount()

        Try
            frm2StringSet.Label8.Text = UBound(G_strPatternList_UNDO)
            frm2StringSet.Label7.Text = UBound(G_strPatternList_REDO)
            ' The format adds group separators, so a count of 1234 shows as 1,234.
            frm2StringSet.LabelHistoryCount.Text = UBound(G_strPatternList_UNDO).ToString("###,##0")

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Shifts the elements after deleteIndex left by one and drops the last slot. For example,
    ''' {a,b,c,d} with index 1 copies 4-1-1 = 2 elements and becomes {a,c,d}.
    ''' </summary>
    Private Sub mdlClipBoard_ArrayRemove(ByRef TargetArray() As String, ByVal deleteIndex As Integer)
        Array.Copy(TargetArray, deleteIndex + 1, TargetArray, deleteIndex, TargetArray.Length - deleteIndex - 1)
        ReDim Preserve TargetArray(TargetArray.Length - 2)
    End Sub
    ''' <summary>
    ''' Scrolls the first selected row into view. With no selection, SelectedItems(0) throws and the
    ''' call does nothing.
    ''' </summary>
    Public Sub mdlClipBoard_PatternEnsureVisible()
        Try
            frm2StringSet.ListViewPattern.EnsureVisible(frm2StringSet.ListViewPattern.SelectedItems(0).Index)
        Catch ex As Exception

        End Try
    End Sub
End Module
