' Works out which code page and line-break style a file uses, turns the rows of a pattern list
' view into parallel rule lists, checks those rules, and applies them to loaded text or to raw
' bytes. mdlTssEngine_SetStringPatternList must run first, since
' mdlTssEngine_VerificationStringPatternList12, mdlTssEngine_ReplaceFile1 and
' mdlTssEngine_ReplaceFile2 read its module-level TRstr_ and TRreg_ lists by rule index. Text
' rules go through Regex.Replace with MatchEvaluator delegates that read the pattern, replacement,
' options and counters from module fields set just before each call, so only one such replace can
' be under way at a time. Binary rules are applied to a hyphen-separated hex string of the bytes.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System
Imports System.Collections
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions


''' <summary>
''' All rule lists and evaluator state live in shared module fields, so every caller reads and
''' overwrites the same copies. Under Option Compare Text, the = and Select Case string comparisons
''' here compare as text under the current culture and ignore case, while String.IndexOf and Replace
''' calls keep their own comparison rules.
''' </summary>
Module mdlTssEngine

    ' 置換エンジン前処理

    Public Const strRegex_charset As String = "<meta[\s\t]+[^>]*charset[\s\t]*=[""\s\t]*([\w()-]+)[""\s\t\w()=-]+>"

    Private Const JUDGEFIX As Integer = 9999
    Private Const SingleByteWeight As Integer = 1
    ''' <summary>
    ''' Weight per accepted code unit in JudgeUTF16 and JudgeUTF32: each unit adds Multi_ByteWeight
    ''' times its size in bytes, so 4 points per UTF-16 unit and 8 points per UTF-32 unit.
    ''' </summary>
    Private Const Multi_ByteWeight As Integer = 2

    ''' <summary>
    ''' Returns the code page to use for strFile, or 0 when none can be settled. strWebName receives
    ''' the display text or the error text, strUTF_BOM the BOM text from mdlFileIO_UtfBomChechk, and
    ''' bleCPwarning is only ever set to True, never cleared, so the caller must reset it. The
    ''' failure paths bump G_Wait_CPerror and the meta fallbacks bump G_Wait_CPwarning; both use
    ''' Interlocked so calls on several threads can share the counters.
    ''' </summary>
    Public Function mdlTssEngine_GetFileCodePage(ByRef strFile As String, _
                                                 ByRef strWebName As String, _
                                                 ByRef strUTF_BOM As String, _
                                                 ByRef bleCPwarning As Boolean) As Integer

        Try
            ' G_TssInt_EncodingMode picks the method: 0 detects from the bytes and optionally the
            ' meta tag, 2 uses the fixed G_TssInt_EncodingMode3_Code. Any other value matches
            ' neither case and ends at the 判定不能 failure after the Select.
            Select Case G_TssInt_EncodingMode
                Case 0

                    '#######################################################################
                    '#　文字コード指定 = コード種別判定  
                    '#######################################################################

                    Dim Code() As Byte = FileIO.FileSystem.ReadAllBytes(strFile)

                    ' A Nothing byte array is reported as a read error with code page 0.
                    If Code Is Nothing = True Then
                        strWebName = "ファイル読込エラー"
                        Threading.Interlocked.Increment(G_Wait_CPerror)
                        Return 0
                    End If

                    Dim intDetermination As Integer = 0

                    ' With G_TssInt_EncodingMode1_Version 500 only AUXbas_GetCodeOld is used.
                    ' Otherwise AUXbas_GetCodeNew runs first, and AUXbas_GetCodeOld is tried when
                    ' it gives 0 or, under version 530, when it gives 1200 or 932.
                    If G_TssInt_EncodingMode1_Version = 500 Then
                        intDetermination = AUXbas_GetCodeOld(Code)
                    Else
                        intDetermination = AUXbas_GetCodeNew(Code)

                        If intDetermination = 0 OrElse (G_TssInt_EncodingMode1_Version = 530 AndAlso (intDetermination = 1200 OrElse intDetermination = 932)) Then
                            intDetermination = AUXbas_GetCodeOld(Code)
                        End If
                    End If

                    ' The same "still undecided" test comes before each later stage, so under
                    ' version 530 a 1200 or 932 answer can still be overridden by a BOM. UTF-32
                    ' marks are checked before UTF-16 ones because FF FE 00 00 also starts with
                    ' the UTF-16 LE mark FF FE; once 12000 or 12001 is set, the two-byte stage no
                    ' longer applies.
                    If intDetermination = 0 OrElse (G_TssInt_EncodingMode1_Version = 530 AndAlso (intDetermination = 1200 OrElse intDetermination = 932)) Then
                        If Not Code.Length < 4 Then
                            ' FF FE 00 00 marks UTF-32 little-endian (12000); 00 00 FE FF marks
                            ' big-endian (12001).
                            If Code(0) = 255 AndAlso Code(1) = 254 AndAlso Code(2) = 0 AndAlso Code(3) = 0 Then
                                intDetermination = 12000
                            End If

                            If Code(0) = 0 AndAlso Code(1) = 0 AndAlso Code(2) = 254 AndAlso Code(3) = 255 Then
                                intDetermination = 12001
                            End If
                        End If
                    End If

                    ' FF FE gives 1200 (UTF-16 LE) and FE FF gives 1201 (BE); under version 530
                    ' this can also turn a detected 932 into 1200 or 1201.
                    If intDetermination = 0 OrElse (G_TssInt_EncodingMode1_Version = 530 AndAlso (intDetermination = 1200 OrElse intDetermination = 932)) Then
                        If Not Code.Length < 2 Then
                            If Code(0) = 255 AndAlso Code(1) = 254 Then
                                intDetermination = 1200
                            End If

                            If Code(0) = 254 AndAlso Code(1) = 255 Then
                                intDetermination = 1201
                            End If
                        End If
                    End If

                    Dim intLeBe As Integer
                    ' Statistical fallback, only when nothing has been decided yet. intLeBe 2
                    ' tests the little-endian layout and 0 the big-endian one; a score above 85
                    ' accepts a layout, and when both pass, the later big-endian test wins.
                    If intDetermination = 0 Then
                        intLeBe = 2
                        If JudgeUTF32(Code, intLeBe) > 85 Then
                            intDetermination = 12000
                        End If

                        intLeBe = 0
                        If JudgeUTF32(Code, intLeBe) > 85 Then
                            intDetermination = 12001
                        End If
                    End If

                    ' Same fallback for UTF-16, with intLeBe 1 for little-endian and 0 for
                    ' big-endian. It runs only when the UTF-32 test set nothing, and again
                    ' big-endian wins when both score above 85.
                    If intDetermination = 0 Then
                        intLeBe = 1
                        If JudgeUTF16(Code, intLeBe) > 85 Then
                            intDetermination = 1200
                        End If

                        intLeBe = 0
                        If JudgeUTF16(Code, intLeBe) > 85 Then
                            intDetermination = 1201
                        End If
                    End If

                    ' G_TssInt_EncodingMode1_MetaMode 0 uses the byte result alone; any other
                    ' value also reads the HTML meta charset and lets
                    ' G_TssInt_EncodingMode1_MetaOption choose between the two.
                    Select Case G_TssInt_EncodingMode1_MetaMode

                        Case 0
                            '#######################################################################
                            '#　MetaCharset チェック無し
                            '#######################################################################

                            If intDetermination = 0 Then
                                strWebName = "判定不能"
                                Threading.Interlocked.Increment(G_Wait_CPerror)
                                Return 0
                            End If

                            ' The display text is the web name, the code page in parentheses and
                            ' the BOM text, e.g. the name for 1200 followed by " (1200)" and
                            ' strUTF_BOM. The name is the entry of
                            ' G_TssStrRef_EncodingOsAllList_WebNameAll at the position where
                            ' CodePageAll holds the same number as text.
                            strUTF_BOM = mdlFileIO_UtfBomChechk(intDetermination, strFile)
                            strWebName = G_TssStrRef_EncodingOsAllList_WebNameAll(G_TssStrRef_EncodingOsAllList_CodePageAll.IndexOf(intDetermination.ToString)) & " (" & intDetermination.ToString & ")" & strUTF_BOM

                            Return intDetermination

                        Case Else
                            '#######################################################################
                            '#　MetaCharset チェック有り
                            '#######################################################################
                            Dim intGetCodePage As Integer = 0                                               'GetHTMLcharset関数にわたす
                            Dim srtGetCharsetName As String = ""

                            ' mdlTssEngine_GetHTMLcharset writes intGetCodePage only when the
                            ' charset name maps to an encoding, so the 0 set above is what stands
                            ' for "no usable meta tag".
                            mdlTssEngine_GetHTMLcharset(strFile, intGetCodePage, srtGetCharsetName)

                            strUTF_BOM = mdlFileIO_UtfBomChechk(intDetermination, strFile)

                            ' Under Option Strict Off the Integer is tested as a Boolean, so any
                            ' non-zero code page is True. strWebName gets no BOM text here; each
                            ' option below appends strUTF_BOM itself where it needs it.
                            If intDetermination Then
                                strWebName = G_TssStrRef_EncodingOsAllList_WebNameAll(G_TssStrRef_EncodingOsAllList_CodePageAll.IndexOf(intDetermination.ToString)) & " (" & intDetermination.ToString & ")"
                            Else
                                strWebName = ""
                            End If

                            ' Any difference flags a warning, including a file with no usable meta
                            ' tag (intGetCodePage 0) but a detected code page.
                            If intDetermination <> intGetCodePage Then
                                bleCPwarning = True
                            End If

                            Select Case G_TssInt_EncodingMode1_MetaOption

                                ' A usable meta charset wins outright; without one the byte result
                                ' is used but counted as a warning, and with neither the call
                                ' fails. The display text records both sources, the meta name
                                ' first and then both results in brackets.
                                Case 0
                                    '# Metaチェック 優先
                                    If intGetCodePage Then
                                        intDetermination = intGetCodePage
                                        strWebName = srtGetCharsetName & strUTF_BOM & " / Metaﾀｸﾞ判定[ charset= " & srtGetCharsetName & " / TextSS.net= " & strWebName & " ]"
                                        Return intDetermination
                                    Else
                                        If intDetermination = 0 Then
                                            strWebName = "判定不能[ charset= " & srtGetCharsetName & " / TextSS.net= " & strWebName & " ]"
                                            Threading.Interlocked.Increment(G_Wait_CPerror)
                                            Return 0
                                        Else
                                            bleCPwarning = True
                                            ' strWebName appears twice: once as the lead name and
                                            ' again inside the brackets as the byte-based result.
                                            strWebName = strWebName & strUTF_BOM & " / TextSS.net判定[ charste= " & srtGetCharsetName & " / TextSS.net= " & strWebName & " ]"
                                            Threading.Interlocked.Increment(G_Wait_CPwarning)
                                            Return intDetermination
                                        End If
                                    End If

                                ' Only the meta tag counts: without a usable charset the call
                                ' fails even when the bytes gave a code page.
                                Case 1
                                    '#　Metaを信じる
                                    If intGetCodePage = 0 Then
                                        intDetermination = 0
                                        strWebName = "判定不能[ charset= " & srtGetCharsetName & " ]"
                                        Threading.Interlocked.Increment(G_Wait_CPerror)
                                        Return 0
                                    Else
                                        intDetermination = intGetCodePage
                                        strWebName = srtGetCharsetName & strUTF_BOM & " / Metaﾀｸﾞ判定[ charset= " & srtGetCharsetName & " / TextSS.net= " & strWebName & " ]"
                                        Return intDetermination
                                    End If

                                ' The byte result ranks first and is returned with the display
                                ' text built before the options, without BOM text and without
                                ' bumping the warning counter. The meta charset is used only when
                                ' the bytes gave nothing, and then counts as a warning.
                                Case 2
                                    '#　どちらがヒエラルキー上位？
                                    If intDetermination Then
                                        If intDetermination <> intGetCodePage Then
                                            bleCPwarning = True
                                        End If
                                        Return intDetermination
                                    Else
                                        If intGetCodePage Then
                                            bleCPwarning = True
                                            intDetermination = intGetCodePage
                                            strWebName = srtGetCharsetName & strUTF_BOM & " / Metaﾀｸﾞ判定[ charset= " & srtGetCharsetName & " / TextSS.net= " & strWebName & " ]"
                                            Threading.Interlocked.Increment(G_Wait_CPwarning)
                                            Return intDetermination
                                        Else
                                            intDetermination = 0
                                            strWebName = "判定不能[ charset= " & srtGetCharsetName & " / TextSS.net= " & strWebName & " ]"
                                            Threading.Interlocked.Increment(G_Wait_CPerror)
                                            Return 0
                                        End If
                                    End If

                                ' Only the byte result counts; the meta charset appears just in
                                ' the display text.
                                Case 3
                                    '# 自己信頼
                                    If intDetermination = 0 Then
                                        strWebName = "判定不能[ TextSS.net= " & strWebName & " ]"
                                        Threading.Interlocked.Increment(G_Wait_CPerror)
                                        Return 0
                                    Else
                                        strWebName = strWebName & strUTF_BOM & " / TextSS.net判定[ charset= " & srtGetCharsetName & " / TextSS.net= " & strWebName & " ]"
                                        Return intDetermination
                                    End If

                                ' Meta and byte results must be equal. When neither gave a code
                                ' page both are 0, so this branch returns 0 without bumping
                                ' G_Wait_CPerror.
                                Case 4
                                    '# 両者合意
                                    If intGetCodePage = intDetermination Then
                                        strWebName = strWebName & strUTF_BOM & " / MetaﾀｸﾞとTextSS.net判定が一致[ charset= " & srtGetCharsetName & " / TextSS.net= " & strWebName & " ]"
                                        Return intDetermination
                                    Else
                                        intDetermination = 0
                                        strWebName = "判定不能[ charset= " & srtGetCharsetName & " / TextSS.net= " & strWebName & " ]"
                                        Threading.Interlocked.Increment(G_Wait_CPerror)
                                        Return 0
                                    End If

                                ' Any other option value leaves the Select and ends at the 判定不能
                                ' failure below.
                                Case Else


                            End Select
                    End Select

                Case 2

                    '#######################################################################
                    '#　文字コード指定　 = 文字コードを指定 
                    '#######################################################################

                    If G_TssInt_EncodingMode3_Code > 0 Then
                        ' A fixed code page above 0 is returned as is, with its display name
                        ' looked up the same way as for detected pages; 0 or less counts as a
                        ' failure.
                        strWebName = G_TssStrRef_EncodingOsAllList_WebNameAll(G_TssStrRef_EncodingOsAllList_CodePageAll.IndexOf(G_TssInt_EncodingMode3_Code.ToString)) & " (" & G_TssInt_EncodingMode3_Code.ToString & ")"
                        Return G_TssInt_EncodingMode3_Code
                    Else
                        strWebName = "判定不能"
                        Threading.Interlocked.Increment(G_Wait_CPerror)
                        Return 0

                    End If
            End Select

            ' Reached by an EncodingMode other than 0 or 2, or by a MetaOption outside 0 to 4.
            strWebName = "判定不能"
            Threading.Interlocked.Increment(G_Wait_CPerror)
            Return 0

        Catch ex As Exception
            ' Any exception, e.g. from reading the file, becomes the display text and the call
            ' returns 0.
            strWebName = ex.Message
            Threading.Interlocked.Increment(G_Wait_CPerror)
            Return 0

        End Try
    End Function

    ''' <summary>
    ''' Looks for a meta charset in the first G_TssInt_EncodingMode1_MetaByte characters of strFile.
    ''' intCharsetCP is written only when Encoding.GetEncoding accepts the captured name, so the
    ''' caller must pass 0 in. strCharseName is written whenever the regex matches: as the bare
    ''' name, or as "name (code page)" when the name is known, e.g. Shift_JIS becomes "Shift_JIS
    ''' (932)".
    ''' </summary>
    Public Sub mdlTssEngine_GetHTMLcharset(ByRef strFile As String, _
                                           ByRef intCharsetCP As Integer, _
                                           ByRef strCharseName As String)

        'ref intGetCodePage =サブルーチン呼出前にvalue値ゼロにること

        Dim strBuff() As Char = Space(G_TssInt_EncodingMode1_MetaByte)
        Dim strText As String

        ' The file is decoded as ASCII, which is enough for an ASCII meta tag; bytes above 127
        ' become '?'. A UTF-16 or UTF-32 file yields NUL characters between the letters, so its
        ' tag does not match.
        Using oSR As StreamReader = New StreamReader(strFile, Encoding.ASCII)
            ' ReadBlock may return fewer characters than requested for a short file; the rest of
            ' the buffer keeps the spaces it started with, and Trim removes them.
            oSR.ReadBlock(strBuff, 0, G_TssInt_EncodingMode1_MetaByte)
        End Using

        strText = Trim(New String(strBuff))

        Dim oRegexCharset As MatchCollection = Regex.Matches _
                            (Trim(New String(strBuff)), _
                            strRegex_charset, RegexOptions.IgnoreCase)

        ' Only the first match in the block is used.
        If oRegexCharset.Count > 0 Then
            strCharseName = oRegexCharset(0).Groups(1).Value

            Try
                ' An unknown name throws here and is ignored: intCharsetCP stays as passed in and
                ' strCharseName keeps the bare name without a code page.
                Dim oEnc As Encoding = Encoding.GetEncoding(strCharseName)
                intCharsetCP = oEnc.CodePage
                strCharseName = strCharseName & " (" & intCharsetCP.ToString & ")"

            Catch ex As Exception
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Scores how well bytCode fits UTF-16 by looking at one byte of each two-byte unit from index
    ''' 2 on, past a possible BOM. intLeBe selects that byte: 1 is the second byte of a unit (the
    ''' high byte in little-endian), 0 the first (the high byte in big-endian). Each unit whose byte
    ''' is in an accepted range adds 4 points; a byte in a rejected range zeroes the score and
    ''' stops. The result is the points as a percentage of twice the file length.
    ''' </summary>
    Private Function JudgeUTF16(ByRef bytCode() As Byte, _
                                ByRef intLeBe As Integer) As Integer

        '#######################################################################
        '#　全てのを調査によりコード種別判定
        '#　UTF16専用
        '#######################################################################

        Dim lngCodeCount As Long

        Dim lngPoint As Long
        Dim lngWeightPoint As Long
        ' The loop variable is also advanced inside the body, so the loop visits 2, 4, 6 and so
        ' on; the inner test skips a last index that has no partner byte.
        For lngCodeCount = 2 To UBound(bytCode)

            If lngCodeCount <= UBound(bytCode) - 1 Then

                ' High bytes 00–33, 4E–9F, D8–DF and F8–FF score; 34–4D, A0–D7 and E0–F7 reject. A
                ' single rejected byte anywhere after the BOM position therefore drops the result
                ' to 0.
                If bytCode(lngCodeCount + intLeBe) = &H0 Then         '\0     & &H0

                    lngPoint += Multi_ByteWeight * 2

                ElseIf bytCode(lngCodeCount + intLeBe) >= &H1 AndAlso bytCode(lngCodeCount + intLeBe) <= &H33 Then  '\a...3    & &H1...&H33

                    lngPoint += Multi_ByteWeight * 2

                ElseIf bytCode(lngCodeCount + intLeBe) >= &H34 AndAlso bytCode(lngCodeCount + intLeBe) <= &H4D Then    ' 4...M  & &H34...&H4D

                    lngPoint = 0

                    Exit For

                ElseIf bytCode(lngCodeCount + intLeBe) >= &H4E AndAlso bytCode(lngCodeCount + intLeBe) <= &H9F Then    ' N...Ÿ    & &H4E...&H9F

                    lngPoint += Multi_ByteWeight * 2

                ElseIf bytCode(lngCodeCount + intLeBe) >= &HA0 AndAlso bytCode(lngCodeCount + intLeBe) <= &HAB Then   ' &HA0...&HAB

                    lngPoint = 0

                    Exit For

                ElseIf bytCode(lngCodeCount + intLeBe) >= &HAC AndAlso bytCode(lngCodeCount + intLeBe) <= &HD7 Then   ' &HAC...&HD7

                    lngPoint = 0

                    Exit For

                ElseIf bytCode(lngCodeCount + intLeBe) >= &HD8 AndAlso bytCode(lngCodeCount + intLeBe) <= &HDF Then   ' &HD8...&HDF

                    lngPoint += Multi_ByteWeight * 2

                ElseIf bytCode(lngCodeCount + intLeBe) >= &HE0 AndAlso bytCode(lngCodeCount + intLeBe) <= &HF7 Then   ' &HE0...&HF7

                    lngPoint = 0

                    Exit For

                ElseIf bytCode(lngCodeCount + intLeBe) >= &HF8 AndAlso bytCode(lngCodeCount + intLeBe) <= &HFF Then   ' &HF8...&HFF

                    lngPoint += Multi_ByteWeight * 2

                End If
            End If

            lngCodeCount += 1

        Next


        ' Example: 100 bytes that all pass give 49 units (indices 2 to 98) and 196 points, and 196
        ' × 100 / 200 = 98, above the 85 the caller needs. A 10-byte file tops out at 4 units,
        ' 1600 / 20 = 80, so short files cannot pass. The division is floating point and the
        ' result is rounded into the Long.
        lngWeightPoint = ((lngPoint * 100) / ((UBound(bytCode) + 1) * 2))

        Return lngWeightPoint

    End Function

    ''' <summary>
    ''' Same scoring as JudgeUTF16 for four-byte units from index 4 on, 8 points per accepted unit,
    ''' with the same divisor of twice the length. intLeBe 2 classifies the third byte of each unit
    ''' and 0 the first. In addition, a non-zero fourth byte (intLeBe 2) or second byte (intLeBe 0)
    ''' throws away the points gathered so far but, unlike a rejected byte, does not stop the loop.
    ''' </summary>
    Private Function JudgeUTF32(ByRef bytCode() As Byte, _
                                ByRef intLeBe As Integer) As Integer

        '#######################################################################
        '#　全てのを調査によりコード種別判定
        '#　UTF32（LE,BE）判定
        '#######################################################################

        Dim lngCodeCount As Long

        Dim lngPoint As Long
        Dim lngWeightPoint As Long
        ' Three extra increments in the body make the step 4; the inner test skips a tail shorter
        ' than four bytes.
        For lngCodeCount = 4 To UBound(bytCode)

            If lngCodeCount <= UBound(bytCode) - 3 Then

                If intLeBe = 2 AndAlso bytCode(lngCodeCount + 3) <> &H0 Then

                    lngPoint = 0

                End If

                If intLeBe = 0 AndAlso bytCode(lngCodeCount + 1) <> &H0 Then

                    lngPoint = 0

                End If


                ' The classified byte uses the same accept and reject ranges as JudgeUTF16.
                If bytCode(lngCodeCount + intLeBe) = &H0 Then         '\0     & &H0

                    lngPoint += Multi_ByteWeight * 4

                ElseIf bytCode(lngCodeCount + intLeBe) >= &H1 AndAlso bytCode(lngCodeCount + intLeBe) <= &H33 Then  '\a...3    & &H1...&H33

                    lngPoint += Multi_ByteWeight * 4

                ElseIf bytCode(lngCodeCount + intLeBe) >= &H34 AndAlso bytCode(lngCodeCount + intLeBe) <= &H4D Then    ' 4...M  & &H34...&H4D

                    lngPoint = 0

                    Exit For

                ElseIf bytCode(lngCodeCount + intLeBe) >= &H4E AndAlso bytCode(lngCodeCount + intLeBe) <= &H9F Then    ' N...Ÿ    & &H4E...&H9F

                    lngPoint += Multi_ByteWeight * 4

                ElseIf bytCode(lngCodeCount + intLeBe) >= &HA0 AndAlso bytCode(lngCodeCount + intLeBe) <= &HAB Then   ' &HA0...&HAB

                    lngPoint = 0

                    Exit For

                ElseIf bytCode(lngCodeCount + intLeBe) >= &HAC AndAlso bytCode(lngCodeCount + intLeBe) <= &HD7 Then   ' &HAC...&HD7

                    lngPoint = 0

                    Exit For

                ElseIf bytCode(lngCodeCount + intLeBe) >= &HD8 AndAlso bytCode(lngCodeCount + intLeBe) <= &HDF Then   ' &HD8...&HDF

                    lngPoint += Multi_ByteWeight * 4

                ElseIf bytCode(lngCodeCount + intLeBe) >= &HE0 AndAlso bytCode(lngCodeCount + intLeBe) <= &HF7 Then   ' &HE0...&HF7

                    lngPoint = 0

                    Exit For

                ElseIf bytCode(lngCodeCount + intLeBe) >= &HF8 AndAlso bytCode(lngCodeCount + intLeBe) <= &HFF Then   ' &HF8...&HFF

                    lngPoint += Multi_ByteWeight * 4

                End If
            End If

            lngCodeCount += 1
            lngCodeCount += 1
            lngCodeCount += 1

        Next


        ' Example: 100 bytes that all pass give 24 units (indices 4 to 96), 192 points and 19200 /
        ' 200 = 96.
        lngWeightPoint = ((lngPoint * 100) / ((UBound(bytCode) + 1) * 2))

        Return lngWeightPoint

    End Function

    ''' <summary>
    ''' Reports which line breaks occur in strFile, or in sbltext when strFile is empty, as
    ''' strGetCrlf: any of CrLf, Cr and Lf joined by "/" in that order, or an empty string when
    ''' there are none. The file is read whole with the encoding
    ''' mdlTssEngineOption_UtfBom_GetEncoding returns for the given code page and BOM text.
    ''' </summary>
    Public Sub mdlTssEngine_GetFileCrLf(ByRef strFile As String, _
                                        ByVal sbltext As System.Text.StringBuilder, _
                                        ByRef intGetCodePage As Integer, _
                                        ByRef strGetUtfBom As String, _
                                        ByRef strGetCrlf As String)

        strGetCrlf = ""
        Dim sblTextBuff As New StringBuilder(512)
        Dim intPreCharLen As Integer
        Dim intCrLfCnt As Integer
        Dim intCrCnt As Integer
        Dim intLfCnt As Integer

        ' An empty file name means the text to inspect is the one already in sbltext.
        If strFile <> "" Then

            Using oSR As StreamReader = _
                        New StreamReader(strFile, mdlTssEngineOption_UtfBom_GetEncoding(intGetCodePage, strGetUtfBom))

                sblTextBuff.Length = 0
                sblTextBuff.Append(oSR.ReadToEnd())
                My.Application.DoEvents()
                oSR.Close()
                oSR.Dispose()
                My.Application.DoEvents()
            End Using

        Else

            sblTextBuff.Length = 0
            sblTextBuff.Append(sbltext.ToString)

        End If

        ' CR LF pairs are replaced by one character first, so each pair shortens the text by one
        ' and its CR and LF are not counted again; the later removals then count only lone CRs and
        ' lone LFs. Example: "a" + CrLf + "b" + Cr + "c" + Lf gives counts 1, 1 and 1 and the
        ' result "CrLf/Cr/Lf".
        intPreCharLen = sblTextBuff.Length
        sblTextBuff.Replace(ControlChars.CrLf, "Z")
        intCrLfCnt = intPreCharLen - sblTextBuff.Length

        intPreCharLen = sblTextBuff.Length
        sblTextBuff.Replace(ControlChars.Cr, "")

        intCrCnt = intPreCharLen - sblTextBuff.Length

        intPreCharLen = sblTextBuff.Length
        sblTextBuff.Replace(ControlChars.Lf, "")
        intLfCnt = intPreCharLen - sblTextBuff.Length

        If intCrLfCnt > 0 Then
            strGetCrlf = strGetCrlf & "CrLf"
        End If

        If intCrCnt > 0 Then

            If strGetCrlf <> "" Then
                strGetCrlf = strGetCrlf & "/"
            End If

            strGetCrlf = strGetCrlf & "Cr"
        End If

        If intLfCnt > 0 Then

            If strGetCrlf <> "" Then
                strGetCrlf = strGetCrlf & "/"
            End If

            strGetCrlf = strGetCrlf & "Lf"
        End If
    End Sub

    ''' <summary>
    ''' Regex options per rule, kept parallel to the List1 (text rule) and List2 (binary rule)
    ''' collections below and grown with ReDim Preserve as rules are added.
    ''' </summary>
    Public TRreg_StringPatternList1_RegOpt() As RegexOptions
    Public TRreg_StringPatternList2_RegOpt() As RegexOptions

    ''' <summary>
    ''' Parallel lists for text rules, all indexed by the rule's position among the text rules.
    ''' Index holds the 1-based row number in the pattern list as text, which is what error messages
    ''' and logs show.
    ''' </summary>
    Public TRstr_StringPatternList1_Index As New ArrayList
    Public TRstr_StringPatternList1_Type As New ArrayList
    Public TRstr_StringPatternList1_Comment As New ArrayList
    Public TRstr_StringPatternList1_Search As New ArrayList
    Public TRstr_StringPatternList1_Subst As New ArrayList
    Public TRstr_StringPatternList1_SearchOpt As New ArrayList
    Public TRstr_StringPatternList1_SubstOpt As New ArrayList

    ''' <summary>
    ''' Parallel lists for binary rules. Search and Subst hold the hyphenated hex form the replace
    ''' step uses, e.g. "41-42-"; SearchLog and SubstLog keep the row's text as typed.
    ''' </summary>
    Public TRstr_StringPatternList2_Index As New ArrayList
    Public TRstr_StringPatternList2_Type As New ArrayList
    Public TRstr_StringPatternList2_Comment As New ArrayList
    Public TRstr_StringPatternList2_Search As New ArrayList
    Public TRstr_StringPatternList2_SearchLog As New ArrayList
    Public TRstr_StringPatternList2_Subst As New ArrayList
    Public TRstr_StringPatternList2_SubstLog As New ArrayList
    Public TRstr_StringPatternList2_SearchOpt As New ArrayList
    Public TRstr_StringPatternList2_SubstOpt As New ArrayList

    ''' <summary>
    ''' Messages that mdlTssEngine_VerificationStringPatternList12 returns for the first faulty row.
    ''' </summary>
    Public TRstr_Error01 As String = "『検索と置換のパターンリスト』の『チェックボックス』がOFFでは置換できません。"
    Public TRstr_Error02 As String = "『検索する文字列』は必ず入力してください。"
    Public TRstr_Error03 As String = "『検索する文字列』に16進数データを入力してください。"
    Public TRstr_Error04 As String = "ワイルドカードの * が単一行のみの場合、『検索する文字列』に２つ以上の改行は入力できません。"
    Public TRstr_Error05 As String = "マッチ文字列 $xx に特殊変換を行う場合は『置換する文字列』に $0 （マッチした文字列すべて） などを入力してください。"

    ''' <summary>
    ''' Rebuilds every rule list from rows intStart to intEnd of objList, which is used late-bound
    ''' as a list view with Items, Checked and SubItems. Columns 2 to 7 give the type, comment,
    ''' search text, replacement, search options and replacement options. A row is taken when
    ''' checked, and always when the range is one row. Text rule types go to List1, ﾊﾞｲﾅﾘｰ to List2,
    ''' and other types are skipped. It always returns True; conversion errors are left in the
    ''' binary result array instead.
    ''' </summary>
    Public Function mdlTssEngine_SetStringPatternList(ByRef objList As Object, _
                                                      ByRef intStart As Integer, _
                                                      ByRef intEnd As Integer, _
                                                      ByRef TRstr_StringPatternList2_Result() As String, _
                                                      ByRef TRstr_StringPatternList2_Finally() As String) As Boolean

        TRstr_StringPatternList1_Index.Clear()
        TRstr_StringPatternList1_Type.Clear()
        TRstr_StringPatternList1_Comment.Clear()
        TRstr_StringPatternList1_Search.Clear()
        TRstr_StringPatternList1_Subst.Clear()
        TRstr_StringPatternList1_SearchOpt.Clear()
        TRstr_StringPatternList1_SubstOpt.Clear()

        TRstr_StringPatternList2_Index.Clear()
        TRstr_StringPatternList2_Type.Clear()
        TRstr_StringPatternList2_Comment.Clear()
        TRstr_StringPatternList2_Search.Clear()
        TRstr_StringPatternList2_SearchLog.Clear()
        TRstr_StringPatternList2_Subst.Clear()
        TRstr_StringPatternList2_SubstLog.Clear()
        TRstr_StringPatternList2_SearchOpt.Clear()
        TRstr_StringPatternList2_SubstOpt.Clear()

        ' Both arrays start over as Nothing, so with no binary rule they stay Nothing.
        TRstr_StringPatternList2_Result = Nothing
        TRstr_StringPatternList2_Finally = Nothing

        Dim strGetCombo As String = ""
        Dim strTRstrPatternList_Search As String = ""
        Dim intTRstrPatternList_Cnt As Integer = 0
        Dim intTRstrPatternList_Cnt2 As Integer = 0

        For intCnt As Integer = intStart To intEnd

            ' Negative indices are skipped without error.
            If intCnt >= 0 Then
                Dim objRow As Object = objList.Items(intCnt)

                ' Or evaluates both sides, but the outcome is simple: a one-row range is processed
                ' even when its row is unchecked.
                If (objRow.Checked = True Or intStart = intEnd) Then

                    strGetCombo = objRow.SubItems(2).Text

                    Select Case strGetCombo

                        Case "通常置換", "ﾜｲﾙﾄﾞｶｰﾄﾞ", "正規表現", "特殊変換"

                            ' TRreg_StringPatternList1_RegOpt is indexed like the other List1
                            ' collections: by the text rule's own position, binary rows excluded.
                            ReDim Preserve TRreg_StringPatternList1_RegOpt(TRstr_StringPatternList1_Index.Count)

                            TRreg_StringPatternList1_RegOpt(TRstr_StringPatternList1_Index.Count) = RegexOptions.None
                            ' Options live in columns 6 and 7 as text tags, such as "[WC最長ﾏｯﾁ]" or
                            ' "[CP_932]".
                            Dim strSearch As String = objRow.SubItems(4).Text
                            Dim strSubst As String = objRow.SubItems(5).Text
                            Dim strSearchOpt As String = objRow.SubItems(6).Text
                            Dim strSubstOpt As String = objRow.SubItems(7).Text

                            ' The slot starts at None and is handed, with both option texts and
                            ' the rule type, to mdlTssEngineOption_OptionEx_Set; Compiled is added
                            ' afterwards only when G_TssStr_RegexCompiled equals G_TssStr_True.
                            mdlTssEngineOption_OptionEx_Set(strSearchOpt, strSubstOpt, TRreg_StringPatternList1_RegOpt(TRstr_StringPatternList1_Index.Count), strGetCombo)

                            If G_TssStr_RegexCompiled = G_TssStr_True Then
                                TRreg_StringPatternList1_RegOpt(TRstr_StringPatternList1_Index.Count) += RegexOptions.Compiled
                            End If

                            ' A plain rule becomes a literal pattern. Regex.Escape would turn CR
                            ' and LF into the escape codes \r and \n, so they are swapped for
                            ' marker words first and put back as the real characters afterwards.
                            ' The marker words contain only letters and digits, which Regex.Escape
                            ' leaves alone.
                            If strGetCombo = "通常置換" Then

                                strSearch = strSearch.Replace(ControlChars.CrLf, "TTTTTextSSnet123Virtual00Z478SSCL").Replace(ControlChars.Cr, "TTTTTextSSnet123Virtual00Z478SSCr").Replace(ControlChars.Lf, "TTTTTextSSnet123Virtual00Z478SSLf")
                                strSearch = Regex.Escape(strSearch)
                                strSearch = strSearch.Replace("TTTTTextSSnet123Virtual00Z478SSCL", ControlChars.CrLf).Replace("TTTTTextSSnet123Virtual00Z478SSCr", ControlChars.Cr).Replace("TTTTTextSSnet123Virtual00Z478SSLf", ControlChars.Lf)

                            End If

                            ' Wildcards are translated in three passes. First the bracketed
                            ' literals [*], [?], [#], [(], [)], [[] and []] become marker words
                            ' ahead of the bare characters, so their inner character is not read
                            ' as a wildcard; "[!" is handled before "[" for the same reason. Then
                            ' the text is escaped like a plain rule, and last the markers become
                            ' regex: * is .* or lazy .*?, ? is one character, # one digit, ( ) a
                            ' group, [! ] a negated class and [ ] a class.
                            If strGetCombo = "ﾜｲﾙﾄﾞｶｰﾄﾞ" Then

                                strSearch = strSearch.Replace("[*]", "TTTTTextSSnet123Virtual01Z478SS") _
                                    .Replace("[?]", "TTTTTextSSnet123Virtual02Z478SS") _
                                    .Replace("[#]", "TTTTTextSSnet123Virtual03Z478SS") _
                                    .Replace("[(]", "TTTTTextSSnet123Virtual04Z478SS") _
                                    .Replace("[)]", "TTTTTextSSnet123Virtual05Z478SS") _
                                    .Replace("[[]", "TTTTTextSSnet123Virtual06Z478SS") _
                                    .Replace("[]]", "TTTTTextSSnet123Virtual07Z478SS") _
                                    .Replace("*", "TTTTTextSSnet123VirtualAsut890SS") _
                                    .Replace("?", "TTTTTextSSnet123VirtualQues890SS") _
                                    .Replace("#", "TTTTTextSSnet123VirtualSyar890SS") _
                                    .Replace("(", "TTTTTextSSnet123VirtualkakoA9ASS") _
                                    .Replace(")", "TTTTTextSSnet123VirtualkakoB9BSS") _
                                    .Replace("[!", "TTTTTextSSnet123VirtualkakoC9CSS") _
                                    .Replace("[", "TTTTTextSSnet123VirtualkakoD9DSS") _
                                    .Replace("]", "TTTTTextSSnet123VirtualkakoE9ESS")

                                strSearch = strSearch.Replace(ControlChars.CrLf, "TTTTTextSSnet123Virtual00Z478SSCL").Replace(ControlChars.Cr, "TTTTTextSSnet123Virtual00Z478SSCr").Replace(ControlChars.Lf, "TTTTTextSSnet123Virtual00Z478SSLf")
                                strSearch = Regex.Escape(strSearch)
                                strSearch = strSearch.Replace("TTTTTextSSnet123Virtual00Z478SSCL", ControlChars.CrLf).Replace("TTTTTextSSnet123Virtual00Z478SSCr", ControlChars.Cr).Replace("TTTTTextSSnet123Virtual00Z478SSLf", ControlChars.Lf)

                                ' "[WC最長ﾏｯﾁ]" in the search options makes * greedy; otherwise it
                                ' matches as little as possible. Example: "a*b#" becomes
                                ' "a.*?b\d{1,1}", and "[!0-9]" becomes "[^0-9]".
                                If strSearchOpt.IndexOf("[WC最長ﾏｯﾁ]") >= 0 Then
                                    strSearch = strSearch.Replace("TTTTTextSSnet123VirtualAsut890SS", ".*")
                                Else
                                    strSearch = strSearch.Replace("TTTTTextSSnet123VirtualAsut890SS", ".*?")
                                End If

                                strSearch = strSearch.Replace("TTTTTextSSnet123VirtualQues890SS", ".{1,1}") _
                                    .Replace("TTTTTextSSnet123VirtualSyar890SS", "\d{1,1}") _
                                    .Replace("TTTTTextSSnet123VirtualkakoA9ASS", "(") _
                                    .Replace("TTTTTextSSnet123VirtualkakoB9BSS", ")") _
                                    .Replace("TTTTTextSSnet123VirtualkakoC9CSS", "[^") _
                                    .Replace("TTTTTextSSnet123VirtualkakoD9DSS", "[") _
                                    .Replace("TTTTTextSSnet123VirtualkakoE9ESS", "]") _
                                    .Replace("TTTTTextSSnet123Virtual01Z478SS", "\*") _
                                    .Replace("TTTTTextSSnet123Virtual02Z478SS", "\?") _
                                    .Replace("TTTTTextSSnet123Virtual03Z478SS", "\#") _
                                    .Replace("TTTTTextSSnet123Virtual04Z478SS", "[(]") _
                                    .Replace("TTTTTextSSnet123Virtual05Z478SS", "[)]") _
                                    .Replace("TTTTTextSSnet123Virtual06Z478SS", "[[]") _
                                    .Replace("TTTTTextSSnet123Virtual07Z478SS", "[]]")

                            End If

                            ' The lists are appended together so they stay parallel; Index stores
                            ' intCnt + 1, the 1-based row.
                            TRstr_StringPatternList1_Index.Add((intCnt + 1).ToString)
                            TRstr_StringPatternList1_Type.Add(strGetCombo)
                            TRstr_StringPatternList1_Comment.Add(objRow.SubItems(3).Text)
                            TRstr_StringPatternList1_Search.Add(strSearch)
                            TRstr_StringPatternList1_Subst.Add(strSubst)
                            TRstr_StringPatternList1_SearchOpt.Add(strSearchOpt)
                            TRstr_StringPatternList1_SubstOpt.Add(strSubstOpt)

                        ' For binary rows the search and replacement texts are turned into hex by
                        ' mdlTssEngineOption_16TextToByte into list slots that start empty. Result
                        ' and Finally grow one slot per binary rule, and a conversion message left
                        ' in Result keeps the replacement text from being converted.
                        Case "ﾊﾞｲﾅﾘｰ"

                            TRstr_StringPatternList2_Index.Add((intCnt + 1).ToString)
                            TRstr_StringPatternList2_Type.Add(strGetCombo)
                            TRstr_StringPatternList2_Comment.Add(objRow.SubItems(3).Text)
                            TRstr_StringPatternList2_SearchOpt.Add(objRow.SubItems(6).Text)
                            TRstr_StringPatternList2_SubstOpt.Add(objRow.SubItems(7).Text)

                            TRstr_StringPatternList2_Search.Add("")
                            TRstr_StringPatternList2_Subst.Add("")

                            ReDim Preserve TRstr_StringPatternList2_Result(intTRstrPatternList_Cnt2)
                            ReDim Preserve TRstr_StringPatternList2_Finally(intTRstrPatternList_Cnt2)

                            ' The slot has just been created and holds Nothing, which VB's =
                            ' treats as equal to "", so the search text is always converted.
                            If TRstr_StringPatternList2_Result(intTRstrPatternList_Cnt2) = "" Then
                                Dim intCodePage_Search As Integer = 0
                                Dim strGetCombo_CP As String = objRow.SubItems(6).Text

                                ' A "[CP_n]" tag in the options gives the code page for the text,
                                ' e.g. "[CP_932]" yields 932; without the tag 0 is passed.
                                If strGetCombo_CP.IndexOf("[CP_") >= 0 Then

                                    strGetCombo_CP = strGetCombo_CP.Substring(strGetCombo_CP.IndexOf("[CP_"))
                                    strGetCombo_CP = strGetCombo_CP.Substring(0, strGetCombo_CP.IndexOf("]")).Replace("[CP_", "")
                                    intCodePage_Search = Integer.Parse(strGetCombo_CP)

                                End If

                                mdlTssEngineOption_16TextToByte(objRow.SubItems(4).Text, _
                                                                TRstr_StringPatternList2_Search(intTRstrPatternList_Cnt2), _
                                                                objRow.SubItems(6).Text, _
                                                                intCodePage_Search, _
                                                                TRstr_StringPatternList2_Result(intTRstrPatternList_Cnt2), _
                                                                TRstr_StringPatternList2_Finally(intTRstrPatternList_Cnt2), _
                                                                "『検索する文字列』", _
                                                                False)
                            End If

                            ' The replacement is converted only if the search conversion left no
                            ' message in Result.
                            If TRstr_StringPatternList2_Result(intTRstrPatternList_Cnt2) = "" Then
                                Dim intCodePage_Subst As Integer = 0
                                Dim strGetCombo_CP As String = objRow.SubItems(7).Text

                                If strGetCombo_CP.IndexOf("[CP_") >= 0 Then

                                    strGetCombo_CP = strGetCombo_CP.Substring(strGetCombo_CP.IndexOf("[CP_"))
                                    strGetCombo_CP = strGetCombo_CP.Substring(0, strGetCombo_CP.IndexOf("]")).Replace("[CP_", "")
                                    intCodePage_Subst = Integer.Parse(strGetCombo_CP)

                                End If

                                mdlTssEngineOption_16TextToByte(objRow.SubItems(5).Text, _
                                                                TRstr_StringPatternList2_Subst(intTRstrPatternList_Cnt2), _
                                                                objRow.SubItems(7).Text, _
                                                                intCodePage_Subst, _
                                                                TRstr_StringPatternList2_Result(intTRstrPatternList_Cnt2), _
                                                                TRstr_StringPatternList2_Finally(intTRstrPatternList_Cnt2), _
                                                                "『置換する文字列』", _
                                                                True)

                            End If


                            TRstr_StringPatternList2_SearchLog.Add(objRow.SubItems(4).Text)
                            TRstr_StringPatternList2_SubstLog.Add(objRow.SubItems(5).Text)

                            Dim valueSearchTRT As String = ""
                            Dim valueSubstTRT As String = ""

                            ' The hex digits are split into pairs with a "-" after each, e.g.
                            ' "0D0A" becomes "0D-0A-", the same layout mdlTssEngine_ReplaceFile2
                            ' builds from the file bytes. An empty conversion stays "".
                            If TRstr_StringPatternList2_Search(intTRstrPatternList_Cnt2).ToString.Length > 0 Then

                                For ctr As Integer = 0 To TRstr_StringPatternList2_Search(intTRstrPatternList_Cnt2).ToString.Length - 1 Step 2

                                    valueSearchTRT = valueSearchTRT & TRstr_StringPatternList2_Search(intTRstrPatternList_Cnt2).ToString.Substring(ctr, 2) & "-"

                                Next

                            End If

                            TRstr_StringPatternList2_Search(intTRstrPatternList_Cnt2) = valueSearchTRT

                            If TRstr_StringPatternList2_Subst(intTRstrPatternList_Cnt2).ToString.Length > 0 Then

                                For ctr As Integer = 0 To TRstr_StringPatternList2_Subst(intTRstrPatternList_Cnt2).ToString.Length - 1 Step 2

                                    valueSubstTRT = valueSubstTRT & TRstr_StringPatternList2_Subst(intTRstrPatternList_Cnt2).ToString.Substring(ctr, 2) & "-"

                                Next

                            End If

                            TRstr_StringPatternList2_Subst(intTRstrPatternList_Cnt2) = valueSubstTRT

                            ' Binary rules get None, plus Compiled when enabled;
                            ' mdlTssEngineOption_OptionEx_Set is not called for them.
                            ReDim Preserve TRreg_StringPatternList2_RegOpt(intTRstrPatternList_Cnt2)

                            TRreg_StringPatternList2_RegOpt(intTRstrPatternList_Cnt2) = RegexOptions.None
                            If G_TssStr_RegexCompiled = G_TssStr_True Then
                                TRreg_StringPatternList2_RegOpt(intTRstrPatternList_Cnt2) += RegexOptions.Compiled
                            End If

                            intTRstrPatternList_Cnt2 += 1

                    End Select
                    intTRstrPatternList_Cnt += 1
                End If
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' Checks the rules mdlTssEngine_SetStringPatternList has just built, before a test or a run.
    ''' On a fault it returns False with the message, the text box to focus (Nothing for the check
    ''' box) and the 1-based list row of the first faulty row. TRstr_StringPatternList2_Result is
    ''' the binary rules' result array (Nothing when there is no binary rule).
    ''' </summary>
    Public Function mdlTssEngine_VerificationStringPatternList12(ByRef strMsg As String, ByRef objFocus As Object, ByRef intRow As Integer, ByRef TRstr_StringPatternList2_Result() As String) As Boolean

        Dim intCount1 As Integer = TRstr_StringPatternList1_Index.Count
        intRow = 0

        ' One pass covers the text rules first and then the binary rules; intBin is negative for a
        ' text rule and otherwise the binary rule's index. Each rule yields at most one message,
        ' taken in the order of the tests below.
        For intCnt As Integer = 0 To intCount1 + TRstr_StringPatternList2_Index.Count - 1
            Dim intBin As Integer = intCnt - intCount1
            Dim intLine As Integer = CInt(If(intBin < 0, TRstr_StringPatternList1_Index(intCnt), TRstr_StringPatternList2_Index(intBin)))
            Dim strErr As String = ""
            Dim objBox As Object = frm2StringSet.TextBoxSearch

            ' An unchecked row is taken only for a one-row range. The editor's own test and its 次へ
            ' check run while the editor is shown and may use it; the run screen may not.
            If frm2StringSet.Visible = False And frm2StringSet.ListViewPattern.Items(intLine - 1).Checked = False Then
                strErr = TRstr_Error01 : objBox = Nothing
            ElseIf intBin >= 0 Then
                ' For a binary rule, a conversion message from mdlTssEngine_SetStringPatternList
                ' comes first, and the replacement box gets focus when that message names
                ' 『置換する文字列』. Otherwise an empty hex search gives Error03.
                If TRstr_StringPatternList2_Result(intBin) <> "" Then
                    strErr = TRstr_StringPatternList2_Result(intBin)
                    If strErr.IndexOf("『置換する文字列』") >= 0 Then objBox = frm2StringSet.TextBoxSubst
                ElseIf TRstr_StringPatternList2_Search(intBin) = "" Then
                    strErr = TRstr_Error03
                End If
            Else
                Dim strType As String = TRstr_StringPatternList1_Type(intCnt)
                Dim strSearch As String = TRstr_StringPatternList1_Search(intCnt)
                Dim strSubstOpt As String = TRstr_StringPatternList1_SubstOpt(intCnt)
                ' Text rule tests: every type but 特殊変換 needs search text; a single-line wildcard
                ' ([WC単一行]) may hold at most one line break; and a wildcard or regex rule whose
                ' replacement options ask for a conversion (⇒ or a line-break tag) needs a "$" in
                ' its replacement.
                If strType <> "特殊変換" And strSearch = "" Then
                    strErr = TRstr_Error02
                ElseIf strType = "ﾜｲﾙﾄﾞｶｰﾄﾞ" And TRstr_StringPatternList1_SearchOpt(intCnt).IndexOf("[WC単一行]") >= 0 And _
                       UBound(Split(strSearch.Replace(ControlChars.CrLf, ControlChars.Lf).Replace(ControlChars.Cr, ControlChars.Lf), ControlChars.Lf)) >= 2 Then
                    ' After CrLf and Cr are turned into Lf, two or more Lf split the text into
                    ' three or more parts, UBound 2 or more. Example: "a" + CrLf + "b" + CrLf +
                    ' "c" fails, "a" + CrLf + "b" passes.
                    strErr = TRstr_Error04
                ElseIf (strType = "ﾜｲﾙﾄﾞｶｰﾄﾞ" Or strType = "正規表現") And TRstr_StringPatternList1_Subst(intCnt).IndexOf("$") < 0 And _
                       (strSubstOpt.IndexOf("⇒") >= 0 Or strSubstOpt.IndexOf("[CrLf]") >= 0 Or strSubstOpt.IndexOf("[Cr]") >= 0 Or strSubstOpt.IndexOf("[Lf]") >= 0) Then
                    strErr = TRstr_Error05 : objBox = frm2StringSet.TextBoxSubst
                End If
            End If

            ' Rows do not come in row order, since all text rules are tested before any binary
            ' one, so only the fault with the lowest row number is kept.
            If strErr <> "" And (intRow = 0 Or intLine < intRow) Then
                strMsg = strErr : objFocus = objBox : intRow = intLine
            End If
        Next

        ' intRow stays 0 only when no rule had a fault.
        Return intRow = 0

    End Function

    ''' <summary>
    ''' State shared between mdlTssEngine_ReplaceFile1 and the match evaluators below.
    ''' mintDeleGate_Mode is 1 for plain rules, where the evaluator proposes the replacement text as
    ''' is, and 0 for wildcard and regex rules, where the match is converted and replaced again.
    ''' mintDeleGate_RepCnt counts replacements for the current rule, and the two result strings
    ''' carry a user cancel back from the confirmation evaluator.
    ''' </summary>
    Private mintDeleGate_Line As Integer = 0
    Private mintDeleGate_RepCnt As Integer = 0
    Private mintDeleGate_Mode As Integer = 0
    Private mbleDeleGate_LdTextSave As Boolean = False
    Private mstrDeleGate_StringPatternList1_Result As String = ""
    Private mstrDeleGate_StringPatternList1_Finally As String = ""

    ''' <summary>
    ''' Applies every text rule, in list order, to sblTextLoad in place, so each rule sees the
    ''' output of the one before. The Result and Finally arrays get one entry per rule, with Finally
    ''' "0" changed, "1" unchanged, "2" cancelled by the user and "3" error, and they must already
    ''' have a slot for every text rule. bleLoadTextSave becomes True once a rule changes something.
    ''' Returns False at the first cancel or error.
    ''' </summary>
    Public Function mdlTssEngine_ReplaceFile1(ByRef sblTextLoad As StringBuilder, _
                                              ByRef strError As String, _
                                              ByRef bleLoadTextSave As Boolean, _
                                              ByRef intGetCodePage As Integer, _
                                              ByRef intNewCodePage As Integer, _
                                              ByRef TRstr_StringPatternList1_Result() As String, _
                                              ByRef TRstr_StringPatternList1_Finally() As String, _
                                              ByRef bleChkCrlf As Boolean, _
                                              ByRef strGetUtfBom As String, _
                                              ByRef strNewUtfBom As String) As Boolean

        Dim strTssEscape As String = ""

        ' With bleChkCrlf the dominant line break is found by the same counting as
        ' mdlTssEngine_GetFileCrLf. CrLf is the default, and Cr or Lf win only with strictly more
        ' breaks than each of the other two, so a tie such as 3 Cr and 3 Lf gives CrLf.
        ' strTssEscape goes to mdlTssEngineOption_OptionEx_Run with each rule's options.
        If bleChkCrlf = True Then

            Dim strText As String
            Dim sblText As New StringBuilder
            Dim intPreCharLen As Integer = 0
            Dim intCrLfCnt As Integer = 0
            Dim intCrCnt As Integer = 0
            Dim intLfCnt As Integer = 0

            sblText.Length = 0
            sblText.Append(sblTextLoad)

            intPreCharLen = sblText.Length
            sblText.Replace(ControlChars.CrLf, "Z")
            intCrLfCnt = intPreCharLen - sblText.Length

            intPreCharLen = sblText.Length
            sblText.Replace(ControlChars.Cr, "")

            intCrCnt = intPreCharLen - sblText.Length

            intPreCharLen = sblText.Length
            sblText.Replace(ControlChars.Lf, "")
            intLfCnt = intPreCharLen - sblText.Length

            strTssEscape = ControlChars.CrLf

            If intCrCnt > intCrLfCnt AndAlso intCrCnt > intLfCnt Then
                strTssEscape = ControlChars.Cr
            End If

            If intLfCnt > intCrLfCnt AndAlso intLfCnt > intCrCnt Then
                strTssEscape = ControlChars.Lf
            End If

        End If


        For intCnt As Integer = 0 To TRstr_StringPatternList1_Type.Count - 1

            Try
                My.Application.DoEvents()

                ' sblTextOpen is a copy of the text before this rule; the final comparison against
                ' it decides between a count and 変更なし.
                Dim sblTextOpen As New StringBuilder(512)

                With sblTextOpen

                    .Length = 0
                    .Append(sblTextLoad)

                End With

                ' strSubstOpt holds the search pattern and strSubstOptRE the replacement; both
                ' pass through mdlTssEngineOption_OptionEx_Run with the rule's options and
                ' strTssEscape before the evaluators get them.
                Dim strSubstOpt As String = TRstr_StringPatternList1_Search(intCnt)
                Dim strSubstOptRE As String = TRstr_StringPatternList1_Subst(intCnt)

                Select Case TRstr_StringPatternList1_Type(intCnt)

                    Case "通常置換"

                        mdlTssEngineOption_OptionEx_Run(strSubstOpt, _
                                                        strSubstOptRE, _
                                                        TRstr_StringPatternList1_SearchOpt(intCnt), _
                                                        TRstr_StringPatternList1_SubstOpt(intCnt), _
                                                        strTssEscape)

                        ' The evaluator fields are reset for this rule: the display position and
                        ' prefix for the confirmation screen, the count, the pattern and the
                        ' options. mbleDeleGate_Return turns False only when the user cancels in
                        ' the confirmation evaluator.
                        mintDeleGate_DisplayOldIndex = 0
                        msblDeleGate_DisplayForward.Length = 0
                        mintDeleGate_Mode = 1
                        mintDeleGate_RepCnt = 0
                        mintDeleGate_Line = intCnt
                        mstrDeleGate_LoadText = sblTextOpen.ToString
                        mstrDeleGate_SearcString = strSubstOpt
                        mstrDeleGate_SubstString = strSubstOptRE
                        mregDeleGate_RegOpt = TRreg_StringPatternList1_RegOpt(intCnt)
                        mbleDeleGate_Return = True

                        mstrDeleGate_SearcOpt = TRstr_StringPatternList1_SearchOpt(intCnt)
                        mstrDeleGate_SubstOpt = TRstr_StringPatternList1_SubstOpt(intCnt)

                        ' With the confirmation screen on and no request to run the rest, each
                        ' match is shown and waited on by mdlTssEngine_DeleGate_Screen.
                        ' G_TssRep_SubstFlag is set to 0 for the run; if nothing set it during the
                        ' replace, for example because nothing matched, the earlier value is put
                        ' back.
                        If G_TssRep_Screen = True AndAlso G_TssRep_NextFileRun = False Then

                            G_TssRep_SubstFlagOld = G_TssRep_SubstFlag
                            G_TssRep_SubstFlag = 0

                            With sblTextLoad
                                .Length = 0
                                .Append(Regex.Replace(sblTextOpen.ToString, mstrDeleGate_SearcString, myDeleGate_Screen, mregDeleGate_RegOpt))
                            End With

                            If G_TssRep_SubstFlag = 0 Then
                                G_TssRep_SubstFlag = G_TssRep_SubstFlagOld
                            End If

                            mbleDeleGate_LdTextSave = bleLoadTextSave

                            ' After a cancel the result strings come from the evaluator
                            ' ("ﾕｰｻﾞｰｷｬﾝｾﾙ", Finally "2") and processing stops.
                            If mbleDeleGate_Return = False Then
                                TRstr_StringPatternList1_Result(intCnt) = mstrDeleGate_StringPatternList1_Result
                                TRstr_StringPatternList1_Finally(intCnt) = mstrDeleGate_StringPatternList1_Finally
                                Return False
                            End If

                        Else

                            ' Without the screen, a plain rule is applied only when
                            ' G_TssRep_SubstFlag is 1; any other value leaves the text as is and
                            ' the rule reports 変更なし. mdlTssEngine_DeleGate_Return returns the
                            ' replacement literally, so "$" references are not expanded for plain
                            ' rules.
                            If G_TssRep_SubstFlag = 1 Then

                                With sblTextLoad
                                    .Length = 0
                                    .Append(Regex.Replace(sblTextOpen.ToString, mstrDeleGate_SearcString, myDeleGate_Return, mregDeleGate_RegOpt))
                                End With

                            End If

                        End If

                        ' An ordinal comparison decides the result. A rule whose replacements
                        ' equal their matches, e.g. "a" replaced with "a", still counts them in
                        ' mintDeleGate_RepCnt but reports 変更なし.
                        If Not sblTextLoad.ToString.Equals(sblTextOpen.ToString, StringComparison.Ordinal) Then  '2020-05-23改変

                            bleLoadTextSave = True
                            TRstr_StringPatternList1_Result(intCnt) = mintDeleGate_RepCnt.ToString & "箇所"
                            TRstr_StringPatternList1_Finally(intCnt) = "0"

                        Else

                            TRstr_StringPatternList1_Result(intCnt) = "変更なし"
                            TRstr_StringPatternList1_Finally(intCnt) = "1"

                        End If

                    ' Wildcard rules use mode 0: each match is converted per the replacement
                    ' options by mdlTssEngine_DeleGate_WCRG_Conv and then replaced by running the
                    ' same pattern again on the converted match; without the screen this is done
                    ' by mdlTssEngine_DeleGate_NoDisplay.
                    Case "ﾜｲﾙﾄﾞｶｰﾄﾞ"

                        Try

                            mdlTssEngineOption_OptionEx_Run(strSubstOpt, _
                                                            strSubstOptRE, _
                                                            TRstr_StringPatternList1_SearchOpt(intCnt), _
                                                            TRstr_StringPatternList1_SubstOpt(intCnt), _
                                                            strTssEscape)

                            mintDeleGate_DisplayOldIndex = 0
                            msblDeleGate_DisplayForward.Length = 0
                            mintDeleGate_Mode = 0
                            mintDeleGate_RepCnt = 0
                            mintDeleGate_Line = intCnt
                            mstrDeleGate_LoadText = sblTextOpen.ToString
                            mstrDeleGate_SearcString = strSubstOpt
                            mstrDeleGate_SubstString = strSubstOptRE
                            mregDeleGate_RegOpt = TRreg_StringPatternList1_RegOpt(intCnt)
                            mbleDeleGate_Return = True


                            mstrDeleGate_SearcOpt = TRstr_StringPatternList1_SearchOpt(intCnt)
                            mstrDeleGate_SubstOpt = TRstr_StringPatternList1_SubstOpt(intCnt)


                            If G_TssRep_Screen = True AndAlso G_TssRep_NextFileRun = False Then

                                G_TssRep_SubstFlagOld = G_TssRep_SubstFlag
                                G_TssRep_SubstFlag = 0

                                With sblTextLoad
                                    .Length = 0
                                    .Append(Regex.Replace(sblTextOpen.ToString, mstrDeleGate_SearcString, myDeleGate_Screen, mregDeleGate_RegOpt))
                                End With

                                If G_TssRep_SubstFlag = 0 Then
                                    G_TssRep_SubstFlag = G_TssRep_SubstFlagOld
                                End If

                                mbleDeleGate_LdTextSave = bleLoadTextSave

                                If mbleDeleGate_Return = False Then
                                    TRstr_StringPatternList1_Result(intCnt) = mstrDeleGate_StringPatternList1_Result
                                    TRstr_StringPatternList1_Finally(intCnt) = mstrDeleGate_StringPatternList1_Finally
                                    Return False
                                End If

                            Else

                                If G_TssRep_SubstFlag = 1 Then

                                    With sblTextLoad
                                        .Length = 0
                                        .Append(Regex.Replace(sblTextOpen.ToString, mstrDeleGate_SearcString, myDeleGate_NoDisplay, mregDeleGate_RegOpt))
                                    End With

                                End If

                            End If

                            If Not sblTextLoad.ToString.Equals(sblTextOpen.ToString, StringComparison.Ordinal) Then  '2020-05-23改変

                                bleLoadTextSave = True
                                TRstr_StringPatternList1_Result(intCnt) = mintDeleGate_RepCnt.ToString & "箇所"
                                TRstr_StringPatternList1_Finally(intCnt) = "0"

                            Else

                                TRstr_StringPatternList1_Result(intCnt) = "変更なし"
                                TRstr_StringPatternList1_Finally(intCnt) = "1"

                            End If

                        Catch exWC As Exception

                            ' Any exception in a wildcard rule is reported with the fixed
                            ' wildcard message instead of the exception text. The log and
                            ' strError use the row number from TRstr_StringPatternList1_Index.
                            Dim err_type As String = "置換処理"
                            Dim strTRstrPatternList_Cnt As String = TRstr_StringPatternList1_Index(intCnt).ToString & "行目"
                            mdlFileIO_ErrorLogSaveReplace("ワイルドカードのパターンが不正です。", err_type, strTRstrPatternList_Cnt)
                            bleLoadTextSave = False
                            TRstr_StringPatternList1_Result(intCnt) = "ワイルドカードのパターンが不正です。"
                            TRstr_StringPatternList1_Finally(intCnt) = "3"
                            strError = "パターンリストの行：" & TRstr_StringPatternList1_Index(intCnt).ToString & "　" & TRstr_StringPatternList1_Result(intCnt)
                            Return False


                        End Try

                    ' Regex rules follow the wildcard path, except that the option texts as left
                    ' by mdlTssEngineOption_OptionEx_Run are written back into the shared option
                    ' lists, so the evaluators and any later call read those values. Errors here
                    ' go to the outer handler, which reports the exception text.
                    Case "正規表現"

                        Dim strTRstrPatternList As String = TRstr_StringPatternList1_SearchOpt(intCnt)
                        Dim strTRstrPatternList_Type As String = TRstr_StringPatternList1_SubstOpt(intCnt)

                        mdlTssEngineOption_OptionEx_Run(strSubstOpt, _
                                                        strSubstOptRE, _
                                                        strTRstrPatternList, _
                                                        strTRstrPatternList_Type, _
                                                        strTssEscape)

                        TRstr_StringPatternList1_SubstOpt(intCnt) = strTRstrPatternList_Type
                        TRstr_StringPatternList1_SearchOpt(intCnt) = strTRstrPatternList

                        mintDeleGate_DisplayOldIndex = 0
                        msblDeleGate_DisplayForward.Length = 0
                        mintDeleGate_Mode = 0
                        mintDeleGate_RepCnt = 0
                        mintDeleGate_Line = intCnt
                        mstrDeleGate_LoadText = sblTextOpen.ToString
                        mstrDeleGate_SearcString = strSubstOpt
                        mstrDeleGate_SubstString = strSubstOptRE
                        mregDeleGate_RegOpt = TRreg_StringPatternList1_RegOpt(intCnt)
                        mbleDeleGate_Return = True

                        mstrDeleGate_SearcOpt = TRstr_StringPatternList1_SearchOpt(intCnt)
                        mstrDeleGate_SubstOpt = TRstr_StringPatternList1_SubstOpt(intCnt)

                        If G_TssRep_Screen = True AndAlso G_TssRep_NextFileRun = False Then

                            G_TssRep_SubstFlagOld = G_TssRep_SubstFlag
                            G_TssRep_SubstFlag = 0

                            With sblTextLoad
                                .Length = 0
                                .Append(Regex.Replace(sblTextOpen.ToString, mstrDeleGate_SearcString, myDeleGate_Screen, mregDeleGate_RegOpt))
                            End With

                            If G_TssRep_SubstFlag = 0 Then
                                G_TssRep_SubstFlag = G_TssRep_SubstFlagOld
                            End If

                            mbleDeleGate_LdTextSave = bleLoadTextSave

                            If mbleDeleGate_Return = False Then
                                TRstr_StringPatternList1_Result(intCnt) = mstrDeleGate_StringPatternList1_Result
                                TRstr_StringPatternList1_Finally(intCnt) = mstrDeleGate_StringPatternList1_Finally
                                Return False
                            End If

                        Else

                            If G_TssRep_SubstFlag = 1 Then

                                With sblTextLoad
                                    .Length = 0
                                    .Append(Regex.Replace(sblTextOpen.ToString, mstrDeleGate_SearcString, myDeleGate_NoDisplay, mregDeleGate_RegOpt))
                                End With

                            End If

                        End If

                        If Not sblTextLoad.ToString.Equals(sblTextOpen.ToString, StringComparison.Ordinal) Then  '2020-05-23改変

                            bleLoadTextSave = True
                            TRstr_StringPatternList1_Result(intCnt) = mintDeleGate_RepCnt.ToString & "箇所"
                            TRstr_StringPatternList1_Finally(intCnt) = "0"

                        Else

                            TRstr_StringPatternList1_Result(intCnt) = "変更なし"
                            TRstr_StringPatternList1_Finally(intCnt) = "1"

                        End If

                    ' 特殊変換 rules use no regex: each tag found in the rule's search text runs its
                    ' converter on sblTextLoad in place, in the fixed order below, so several tags
                    ' in one rule apply one after another.
                    Case "特殊変換"

                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[abc⇒ABC]") <> -1 Then
                            mdlTssEngineOption_NarrAlpU_01(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[ABC⇒abc]") <> -1 Then
                            mdlTssEngineOption_NarrAlpL_02(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[Abc⇒Ａｂｃ]") <> -1 Then
                            mdlTssEngineOption_NarrAlpW_03(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[ａｂｃ⇒ＡＢＣ]") <> -1 Then
                            mdlTssEngineOption_WideAlpU_04(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[ＡＢＣ⇒ａｂｃ]") <> -1 Then
                            mdlTssEngineOption_WideAlpL_05(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[Ａｂｃ⇒Abc]") <> -1 Then
                            mdlTssEngineOption_WideAlpN_06(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[123⇒１２３]") <> -1 Then
                            mdlTssEngineOption_NarrNumW_07(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[１２３⇒123]") <> -1 Then
                            mdlTssEngineOption_WideNumN_08(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[ｱｲｳ ⇒アイウ]") <> -1 Then
                            mdlTssEngineOption_NarKanaW_09(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[ｱｲｳ ⇒あいう]") <> -1 Then
                            mdlTssEngineOption_NarKanaH_10(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[アイウ⇒ｱｲｳ]") <> -1 Then
                            mdlTssEngineOption_WidKanaN_11(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[アイウ⇒あいう]") <> -1 Then
                            mdlTssEngineOption_WidKanaH_12(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[あいう⇒ｱｲｳ]") <> -1 Then
                            mdlTssEngineOption_WidHiraN_13(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[あいう⇒アイウ]") <> -1 Then
                            mdlTssEngineOption_WidHiraK_14(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[#$%⇒＃＄％]") <> -1 Then
                            mdlTssEngineOption_AsciiNar_15(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[＃＄％⇒#$%]") <> -1 Then
                            mdlTssEngineOption_AsciiWid_16(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[ﾞﾟ･⇒゛゜・]") <> -1 Then
                            mdlTssEngineOption_KigouNar_17(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[゛゜・⇒ﾞﾟ･]") <> -1 Then
                            mdlTssEngineOption_KigouWid_18(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[ﾛﾛﾛ⇒□□□]") <> -1 Then
                            mdlTssEngineOption_SpaceNar_19(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[□□□⇒ﾛﾛﾛ]") <> -1 Then
                            mdlTssEngineOption_SpaceWid_20(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[康煕⇒一般]") <> -1 Then
                            mdlTssEngineOption_KgxToPan_21(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[一般⇒康煕]") <> -1 Then
                            mdlTssEngineOption_PanToKgx_22(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[言詞⇒言词]") <> -1 Then
                            mdlTssEngineOption_SimplChi_23(sblTextLoad)
                        End If
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[言词⇒言詞]") <> -1 Then
                            mdlTssEngineOption_TradiChi_24(sblTextLoad)
                        End If

                        ' [CrLf] first turns every break into Lf and then every Lf into CrLf, so
                        ' existing CrLf pairs do not become Cr Cr Lf; e.g. "a" + CrLf + "b" + Cr
                        ' gives "a" + CrLf + "b" + CrLf. Each line-break tag also sets
                        ' strTssEscape, which later rules in this call use. The test for "[Cr]"
                        ' does not match "[CrLf]", whose "Cr" is followed by "L".
                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[CrLf]") <> -1 Then
                            sblTextLoad.Replace(ControlChars.CrLf, ControlChars.Lf).Replace(ControlChars.Cr, ControlChars.Lf).Replace(ControlChars.Lf, ControlChars.CrLf)
                            strTssEscape = ControlChars.CrLf
                        End If

                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[Cr]") <> -1 Then
                            sblTextLoad.Replace(ControlChars.CrLf, ControlChars.Cr).Replace(ControlChars.Lf, ControlChars.Cr)
                            strTssEscape = ControlChars.Cr
                        End If

                        If TRstr_StringPatternList1_Search(intCnt).ToString.IndexOf("[Lf]") <> -1 Then
                            sblTextLoad.Replace(ControlChars.CrLf, ControlChars.Lf).Replace(ControlChars.Cr, ControlChars.Lf)
                            strTssEscape = ControlChars.Lf
                        End If

                        ' Search options other than "" or "0" name the code page to save with: "n
                        ' BOM有" or "n BOM無" sets both parts; a bare 65001 means no BOM, 1200,
                        ' 1201, 12000 and 12001 mean a BOM, and any other number gets an empty BOM
                        ' text. Example: "65001 BOM有" gives 65001 and " BOM有". A non-numeric
                        ' remainder makes Integer.Parse throw, and the outer handler reports it.
                        If TRstr_StringPatternList1_SearchOpt(intCnt).ToString <> "" _
                        AndAlso TRstr_StringPatternList1_SearchOpt(intCnt).ToString <> "0" Then

                            If TRstr_StringPatternList1_SearchOpt(intCnt).ToString.IndexOf(" BOM有") <> -1 Or TRstr_StringPatternList1_SearchOpt(intCnt).ToString.IndexOf(" BOM無") <> -1 Then

                                If TRstr_StringPatternList1_SearchOpt(intCnt).ToString.IndexOf(" BOM有") <> -1 Then

                                    strNewUtfBom = " BOM有"
                                    intNewCodePage = Integer.Parse(TRstr_StringPatternList1_SearchOpt(intCnt).ToString.Replace(" BOM有", ""))

                                Else

                                    strNewUtfBom = " BOM無"
                                    intNewCodePage = Integer.Parse(TRstr_StringPatternList1_SearchOpt(intCnt).ToString.Replace(" BOM無", ""))

                                End If

                            Else

                                Select Case TRstr_StringPatternList1_SearchOpt(intCnt).ToString

                                    Case "65001"

                                        strNewUtfBom = " BOM無"
                                        intNewCodePage = Integer.Parse(TRstr_StringPatternList1_SearchOpt(intCnt).ToString)
                                        Exit Select

                                    Case "1200", "1201", "12000", "12001"
                                        strNewUtfBom = " BOM有"
                                        intNewCodePage = Integer.Parse(TRstr_StringPatternList1_SearchOpt(intCnt).ToString)
                                        Exit Select

                                    Case Else

                                        strNewUtfBom = ""
                                        intNewCodePage = Integer.Parse(TRstr_StringPatternList1_SearchOpt(intCnt).ToString)

                                End Select

                            End If

                        End If

                        ' The dominant line break is counted again, since the conversions above
                        ' may have changed it.
                        If bleChkCrlf = True Then

                            Dim strText As String
                            Dim sblText As New StringBuilder
                            Dim intPreCharLen As Integer = 0
                            Dim intCrLfCnt As Integer = 0
                            Dim intCrCnt As Integer = 0
                            Dim intLfCnt As Integer = 0

                            sblText.Length = 0
                            sblText.Append(sblTextLoad)

                            intPreCharLen = sblText.Length
                            sblText.Replace(ControlChars.CrLf, "Z")
                            intCrLfCnt = intPreCharLen - sblText.Length

                            intPreCharLen = sblText.Length
                            sblText.Replace(ControlChars.Cr, "")

                            intCrCnt = intPreCharLen - sblText.Length

                            intPreCharLen = sblText.Length
                            sblText.Replace(ControlChars.Lf, "")
                            intLfCnt = intPreCharLen - sblText.Length

                            strTssEscape = ControlChars.CrLf

                            If intCrCnt > intCrLfCnt AndAlso intCrCnt > intLfCnt Then
                                strTssEscape = ControlChars.Cr
                            End If

                            If intLfCnt > intCrLfCnt AndAlso intLfCnt > intCrCnt Then
                                strTssEscape = ControlChars.Lf
                            End If

                        End If

                        ' A rule counts as a change when the text differs or the target code page
                        ' or BOM differs from the loaded ones. intNewCodePage and strNewUtfBom
                        ' keep what the caller or an earlier rule set, so once an earlier rule
                        ' changed them, a later 特殊変換 rule without a code page also reports 成功.
                        If Not sblTextLoad.ToString.Equals(sblTextOpen.ToString, StringComparison.Ordinal) Or _
                            intNewCodePage <> intGetCodePage Or _
                            strNewUtfBom <> strGetUtfBom Then  '2020-05-23改変

                            bleLoadTextSave = True
                            TRstr_StringPatternList1_Result(intCnt) = "成功"
                            TRstr_StringPatternList1_Finally(intCnt) = "0"

                        Else

                            TRstr_StringPatternList1_Result(intCnt) = "変更なし"
                            TRstr_StringPatternList1_Finally(intCnt) = "1"

                        End If

                End Select

            Catch ex As Exception
                ' Any other failure of a rule is logged with its row, clears bleLoadTextSave, and
                ' stops the run with the exception text in the rule's result and in strError.
                Dim err_type As String = "置換処理"
                Dim strTRstrPatternList_Cnt As String = TRstr_StringPatternList1_Index(intCnt).ToString & "行目"
                mdlFileIO_ErrorLogSave(ex, err_type, strTRstrPatternList_Cnt)
                bleLoadTextSave = False
                TRstr_StringPatternList1_Result(intCnt) = ex.Message
                TRstr_StringPatternList1_Finally(intCnt) = "3"
                strError = "パターンリストの行：" & TRstr_StringPatternList1_Index(intCnt).ToString & "　" & ex.Message
                Return False

            End Try

        Next

        Return True

    End Function

    ''' <summary>
    ''' Applies every binary rule in order to the bytes of bytInBin and writes the outcome to
    ''' bytOutBin. The bytes become text such as "41-42-", each rule's hex pattern runs over it with
    ''' Regex.Replace, and the text is parsed back into bytes. With bleMultiThread False
    ''' replacements are counted through the shared mdlTssEngine_DeleGate_Return evaluator; with
    ''' True a plain replacement string is used, and mregDeleGate_RegOpt is the only module field
    ''' written.
    ''' </summary>
    Public Function mdlTssEngine_ReplaceFile2(ByRef bytInBin() As Byte, _
                                              ByRef bytOutBin() As Byte, _
                                              ByRef strError As String, _
                                              ByRef bleLdBin_Save As Boolean, _
                                              ByRef TRstr_StringPatternList2_Result() As String, _
                                              ByRef TRstr_StringPatternList2_Finally() As String, _
                                              ByRef bleMultiThread As Boolean) As Boolean

        Dim intTRstrPatternList_Cnt As Integer = 0

        Try
            Dim strResult As String = ""

            ' BitConverter gives "XX-XX" with upper-case digits and no trailing hyphen; adding one
            ' gives every byte the same three-character "XX-" cell. Because "-" stands only at
            ' every third character, a pattern made of hex pairs each followed by "-" can only
            ' match whole bytes.
            strResult = BitConverter.ToString(bytInBin)

            If strResult.Length > 0 Then strResult = strResult & "-"

            Dim strLeft As String = ""

            For intTRstrPatternList_Cnt = 0 To TRstr_StringPatternList2_Type.Count - 1

                My.Application.DoEvents()

                strLeft = strResult

                mregDeleGate_RegOpt = TRreg_StringPatternList2_RegOpt(intTRstrPatternList_Cnt)

                ' The replacement holds only hex digits and hyphens, so both paths insert it
                ' literally; an empty replacement deletes the matched bytes.
                If bleMultiThread = False Then

                    mintDeleGate_RepCnt = 0
                    mstrDeleGate_SubstString = TRstr_StringPatternList2_Subst(intTRstrPatternList_Cnt)
                    ' mintDeleGate_RepCnt is reset per rule, so the count reported below is for
                    ' this rule alone.
                    strResult = Regex.Replace(strResult, TRstr_StringPatternList2_Search(intTRstrPatternList_Cnt), myDeleGate_Return, mregDeleGate_RegOpt)

                Else

                    strResult = Regex.Replace(strResult, _
                                                TRstr_StringPatternList2_Search(intTRstrPatternList_Cnt), _
                                                TRstr_StringPatternList2_Subst(intTRstrPatternList_Cnt), _
                                                mregDeleGate_RegOpt)
                End If

                ' A changed string marks the file for saving; the single-thread path reports the
                ' count ("n箇所"), the multi-thread path only 成功.
                If strLeft <> strResult Then
                    bleLdBin_Save = True

                    If bleMultiThread = False Then
                        TRstr_StringPatternList2_Result(intTRstrPatternList_Cnt) = mintDeleGate_RepCnt.ToString & "箇所"
                        TRstr_StringPatternList2_Finally(intTRstrPatternList_Cnt) = "0"
                    Else
                        TRstr_StringPatternList2_Result(intTRstrPatternList_Cnt) = "成功"
                        TRstr_StringPatternList2_Finally(intTRstrPatternList_Cnt) = "0"
                    End If

                Else
                    TRstr_StringPatternList2_Result(intTRstrPatternList_Cnt) = "変更なし"
                    TRstr_StringPatternList2_Finally(intTRstrPatternList_Cnt) = "1"

                End If


            Next

            ' The text is turned back into bytes three characters at a time. Example: "41-0D-" has
            ' length 6, so two bytes, 0x41 and 0x0D. An empty text gives an empty array.
            ReDim bytOutBin(-1)

            If strResult.Length > 0 Then

                ReDim bytOutBin(strResult.Length \ 3 - 1)

                For intCntChar As Integer = 0 To strResult.Length - 1 Step 3
                    bytOutBin(intCntChar \ 3) = CByte(Val("&H" & strResult.Substring(intCntChar, 2)))
                Next

            End If

        Catch ex As Exception

            ' The log is written only on the single-thread path. When a rule fails,
            ' intTRstrPatternList_Cnt still holds its index, which picks the row and result slot
            ' to report.
            If bleMultiThread = False Then
                Dim err_type As String = "置換処理"
                Dim strTRstrPatternList_Cnt As String = TRstr_StringPatternList2_Index(intTRstrPatternList_Cnt).ToString & "行目"
                mdlFileIO_ErrorLogSave(ex, err_type, strTRstrPatternList_Cnt)
            End If

            bleLdBin_Save = False
            TRstr_StringPatternList2_Result(intTRstrPatternList_Cnt) = ex.Message
            TRstr_StringPatternList2_Finally(intTRstrPatternList_Cnt) = "3"
            strError = "パターンリストの行：" & TRstr_StringPatternList2_Index(intTRstrPatternList_Cnt).ToString & "　" & ex.Message
            Return False

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Inputs for the match evaluators, set by mdlTssEngine_ReplaceFile1 (and, for the replacement,
    ''' by mdlTssEngine_ReplaceFile2) just before each Regex.Replace. mstrDeleGate_LoadText is the
    ''' text the regex runs over, so match positions index into it. The three MatchEvaluator
    ''' instances are created once and reused for every replace.
    ''' </summary>
    Private mstrDeleGate_LoadText As String
    Private mstrDeleGate_SearcString As String
    Private mstrDeleGate_SubstString As String
    Private mstrDeleGate_SearcOpt As String = ""
    Private mstrDeleGate_SubstOpt As String = ""
    Private mregDeleGate_RegOpt As RegexOptions
    Private mbleDeleGate_Return As Boolean
    Private mintDeleGate_DisplayOldIndex As Integer
    Private msblDeleGate_DisplayForward As New StringBuilder
    Private myDeleGate_Screen As New MatchEvaluator(AddressOf mdlTssEngine_DeleGate_Screen)
    Private myDeleGate_NoDisplay As New MatchEvaluator(AddressOf mdlTssEngine_DeleGate_NoDisplay)
    Private myDeleGate_Return As New MatchEvaluator(AddressOf mdlTssEngine_DeleGate_Return)

    ''' <summary>
    ''' Evaluator for the confirmation screen. It first works out the proposed replacement: the
    ''' replacement text in mode 1, or a second replace of the converted match in mode 0. Once the
    ''' user has cancelled or stopped (G_TssRep_SubstFlag 3 or 4, or Gble_WaitBarCansel), and
    ''' whenever the screen is off, it returns that proposal and counts it without asking. Otherwise
    ''' it shows the match in context and pumps messages with DoEvents until the form sets
    ''' G_TssRep_SubstFlag: 1 accepts, 2 keeps the match, 3 and 4 cancel.
    ''' </summary>
    Public Function mdlTssEngine_DeleGate_Screen(ByVal m As Match) As String

        Dim strMatchValue As String = m.Value
        Dim strBuff As String = ""

        If mintDeleGate_Mode = 0 Then
            strBuff = Regex.Replace(mdlTssEngine_DeleGate_WCRG_Conv(m.Value), mstrDeleGate_SearcString, mstrDeleGate_SubstString, mregDeleGate_RegOpt)
        Else
            strBuff = mstrDeleGate_SubstString
        End If

        If G_TssRep_SubstFlag = 3 Or Gble_WaitBarCansel Or G_TssRep_SubstFlag = 4 Then
            mintDeleGate_RepCnt = mintDeleGate_RepCnt + 1
            Return strBuff
        End If

        If G_TssRep_Screen = False Or G_TssRep_NextFileRun = True Then
            mintDeleGate_RepCnt = mintDeleGate_RepCnt + 1
            Return strBuff
        End If

        ' msblDeleGate_DisplayForward gathers the text before the current match: the unchanged
        ' text since the previous match plus each earlier decision, accepted replacement or kept
        ' match, so the screen shows the result so far. mintDeleGate_DisplayOldIndex then moves to
        ' just after this match.
        msblDeleGate_DisplayForward.Append(mstrDeleGate_LoadText.Substring(mintDeleGate_DisplayOldIndex, m.Index - mintDeleGate_DisplayOldIndex))
        mintDeleGate_DisplayOldIndex = m.Index + m.Length

        ' The wait is timed so it can be taken out of the elapsed time: masking with
        ' Integer.MaxValue keeps the tick count non-negative, and on leaving, the paused span is
        ' added to G_WaitTimeStart.
        G_WaitTimeStop1 = Environment.TickCount And Integer.MaxValue
        G_TssRep_SubstFlag = 0

        ' The text after the match is taken from the original text, not from earlier replacements.
        frm3Beginning.TssBar_LabelComment3.Text = PfrmTssBarComment8

        frm3Beginning.Put_Confirmation(msblDeleGate_DisplayForward.ToString, _
                                       m.Value, _
                                       mstrDeleGate_LoadText.Substring(m.Index + m.Length), _
                                       strBuff)

        frm3Beginning.Subst_Screen_ConfirmButton(True)

        frm3Beginning.Enabled = True
        frm3Beginning.Activate()
        frm3Beginning.ButtonYes.Focus()
        frmWait.Visible = False 'おまじない2020-05-18追加

        ' Taskbar progress is switched to indeterminate while the prompt waits; a failure of that
        ' call is ignored.
        If G_WaitTaskbarProgress = True Then
            Try
                mdlWindows7API_TaskbarSetProgressState_Indeterminate(frm3Beginning.Handle)
            Catch ex As Exception

            End Try
        End If

        While True

            ' A request to run the rest during the wait counts as accepting this match.
            If G_TssRep_NextFileRun = True Then
                G_TssRep_SubstFlag = 1
            End If

            If G_TssRep_SubstFlag = 1 Or G_TssRep_SubstFlag = 2 Then

                If G_TssRep_SubstFlag = 1 Then
                    ' Accepting uses the text currently in the form's replacement box, so an edit
                    ' made there replaces the match.
                    strMatchValue = frm3Beginning.TextBoxSubst.Text
                    mbleDeleGate_Return = True
                    mintDeleGate_RepCnt = mintDeleGate_RepCnt + 1
                    msblDeleGate_DisplayForward.Append(strMatchValue)
                Else
                    strMatchValue = m.Value
                    msblDeleGate_DisplayForward.Append(strMatchValue)
                End If

                G_WaitTimeStart += (Environment.TickCount And Integer.MaxValue) - G_WaitTimeStop1
                Exit While
            End If

            My.Application.DoEvents()

            ' Flag 3 or the wait-bar cancel returns at once with the match unchanged and skips the
            ' form reset below; flag 4 also cancels but leaves the loop so the form is reset.
            ' Either way mbleDeleGate_Return becomes False and the caller stops this rule with
            ' "ﾕｰｻﾞｰｷｬﾝｾﾙ".
            If G_TssRep_SubstFlag = 3 Or Gble_WaitBarCansel Then
                mbleDeleGate_LdTextSave = False
                mbleDeleGate_Return = False
                G_WaitTimeStart += (Environment.TickCount And Integer.MaxValue) - G_WaitTimeStop1
                mstrDeleGate_StringPatternList1_Result = "ﾕｰｻﾞｰｷｬﾝｾﾙ"
                mstrDeleGate_StringPatternList1_Finally = "2"
                Return strMatchValue
            End If

            If G_TssRep_SubstFlag = 4 Then
                mbleDeleGate_LdTextSave = False
                mbleDeleGate_Return = False
                G_WaitTimeStart += (Environment.TickCount And Integer.MaxValue) - G_WaitTimeStop1
                mstrDeleGate_StringPatternList1_Result = "ﾕｰｻﾞｰｷｬﾝｾﾙ"
                mstrDeleGate_StringPatternList1_Finally = "2"
                Exit While
            End If

            My.Application.DoEvents()

        End While

        ' Hides the confirmation controls, clears the cancel flag and shows the wait form again
        ' before the next match.
        frm3Beginning.Subst_Screen_Confirm(False)
        frm3Beginning.Subst_Screen_ConfirmButton(False)

        Gble_WaitBarCansel = False
        frmWait.Visible = True 'おまじない2020-05-18
        frm3Beginning.Enabled = False

        Gble_WaitBarCansel = False

        My.Application.DoEvents()

        Return strMatchValue

    End Function

    ''' <summary>
    ''' Evaluator without a screen: counts the match, converts it with
    ''' mdlTssEngine_DeleGate_WCRG_Conv and runs the rule's pattern and replacement over the
    ''' converted text, so group references such as $1 are expanded. If the converted text no longer
    ''' matches, it comes back converted but unreplaced.
    ''' </summary>
    Public Function mdlTssEngine_DeleGate_NoDisplay(ByVal m As Match) As String

        mintDeleGate_RepCnt = mintDeleGate_RepCnt + 1

        Return Regex.Replace(mdlTssEngine_DeleGate_WCRG_Conv(m.Value), mstrDeleGate_SearcString, mstrDeleGate_SubstString, mregDeleGate_RegOpt)

    End Function

    ''' <summary>
    ''' Evaluator for plain and binary rules: counts the match and returns mstrDeleGate_SubstString
    ''' unchanged, so no "$" substitution takes place.
    ''' </summary>
    Public Function mdlTssEngine_DeleGate_Return(ByVal m As Match) As String

        mintDeleGate_RepCnt = mintDeleGate_RepCnt + 1

        Return mstrDeleGate_SubstString

    End Function

    ''' <summary>
    ''' Same as mdlTssEngine_DeleGate_NoDisplay but with pattern, replacement and options passed in
    ''' and no count kept; mdlTssEngine_DeleGate_WCRG_Conv still reads the shared
    ''' mstrDeleGate_SubstOpt field.
    ''' </summary>
    Public Function mdlTssEngine_DeleGate_MultiThread(ByVal m As Match, _
                                                      ByVal SearcString As String, _
                                                      ByVal SubstString As String, _
                                                      ByVal RegOpt As RegexOptions) As String

        Dim strMatchValue As String = m.Value

        Return Regex.Replace(mdlTssEngine_DeleGate_WCRG_Conv(strMatchValue), SearcString, SubstString, RegOpt)

    End Function

    ''' <summary>
    ''' Applies the conversions named by tags in mstrDeleGate_SubstOpt to a copy of inString and
    ''' returns it; inString itself is not changed. Tags apply in the fixed order below, each by its
    ''' mdlTssEngineOption_ helper, and the line-break tags come last and work as in the 特殊変換 case
    ''' of mdlTssEngine_ReplaceFile1. With no tag the text comes back as it was.
    ''' </summary>
    Public Function mdlTssEngine_DeleGate_WCRG_Conv(ByRef inString As String) As String

        Dim sblRegCnv As StringBuilder = New StringBuilder

        sblRegCnv.Clear()
        sblRegCnv.Append(inString)

        If mstrDeleGate_SubstOpt.ToString.IndexOf("[abc⇒ABC]") <> -1 Then
            mdlTssEngineOption_NarrAlpU_01(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[ABC⇒abc]") <> -1 Then
            mdlTssEngineOption_NarrAlpL_02(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[Abc⇒Ａｂｃ]") <> -1 Then
            mdlTssEngineOption_NarrAlpW_03(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[ａｂｃ⇒ＡＢＣ]") <> -1 Then
            mdlTssEngineOption_WideAlpU_04(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[ＡＢＣ⇒ａｂｃ]") <> -1 Then
            mdlTssEngineOption_WideAlpL_05(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[Ａｂｃ⇒Abc]") <> -1 Then
            mdlTssEngineOption_WideAlpN_06(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[123⇒１２３]") <> -1 Then
            mdlTssEngineOption_NarrNumW_07(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[１２３⇒123]") <> -1 Then
            mdlTssEngineOption_WideNumN_08(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[ｱｲｳ ⇒アイウ]") <> -1 Then
            mdlTssEngineOption_NarKanaW_09(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[ｱｲｳ ⇒あいう]") <> -1 Then
            mdlTssEngineOption_NarKanaH_10(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[アイウ⇒ｱｲｳ]") <> -1 Then
            mdlTssEngineOption_WidKanaN_11(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[アイウ⇒あいう]") <> -1 Then
            mdlTssEngineOption_WidKanaH_12(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[あいう⇒ｱｲｳ]") <> -1 Then
            mdlTssEngineOption_WidHiraN_13(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[あいう⇒アイウ]") <> -1 Then
            mdlTssEngineOption_WidHiraK_14(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[#$%⇒＃＄％]") <> -1 Then
            mdlTssEngineOption_AsciiNar_15(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[＃＄％⇒#$%]") <> -1 Then
            mdlTssEngineOption_AsciiWid_16(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[ﾞﾟ･⇒゛゜・]") <> -1 Then
            mdlTssEngineOption_KigouNar_17(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[゛゜・⇒ﾞﾟ･]") <> -1 Then
            mdlTssEngineOption_KigouWid_18(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[ﾛﾛﾛ⇒□□□]") <> -1 Then
            mdlTssEngineOption_SpaceNar_19(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[□□□⇒ﾛﾛﾛ]") <> -1 Then
            mdlTssEngineOption_SpaceWid_20(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[康煕⇒一般]") <> -1 Then
            mdlTssEngineOption_KgxToPan_21(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[一般⇒康煕]") <> -1 Then
            mdlTssEngineOption_PanToKgx_22(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[言詞⇒言词]") <> -1 Then
            mdlTssEngineOption_SimplChi_23(sblRegCnv)
        End If
        If mstrDeleGate_SubstOpt.ToString.IndexOf("[言词⇒言詞]") <> -1 Then
            mdlTssEngineOption_TradiChi_24(sblRegCnv)
        End If

        If mstrDeleGate_SubstOpt.ToString.IndexOf("[CrLf]") <> -1 Then
            sblRegCnv.Replace(ControlChars.CrLf, ControlChars.Lf).Replace(ControlChars.Cr, ControlChars.Lf).Replace(ControlChars.Lf, ControlChars.CrLf)
        End If

        If mstrDeleGate_SubstOpt.ToString.IndexOf("[Cr]") <> -1 Then
            sblRegCnv.Replace(ControlChars.CrLf, ControlChars.Cr).Replace(ControlChars.Lf, ControlChars.Cr)
        End If

        If mstrDeleGate_SubstOpt.ToString.IndexOf("[Lf]") <> -1 Then
            sblRegCnv.Replace(ControlChars.CrLf, ControlChars.Lf).Replace(ControlChars.Cr, ControlChars.Lf)
        End If

        Return sblRegCnv.ToString
    End Function

End Module
