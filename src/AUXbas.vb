' Guesses the text encoding of a byte array and returns a Windows code page number: 932
' (Shift_JIS), 50220 (ISO-2022-JP), 51932 (EUC-JP), 65001 (UTF-8), 1200 (UTF-16LE), 65000 (UTF-7),
' 0 when undecided and -1 on an error. AUXbas_GetCodeOld scans the whole array with fixed rules:
' bytes 0–6, 7F or FF give 0, pure 7-bit text gives 932, a JIS escape gives 50220, and otherwise
' counts of Shift_JIS, EUC and UTF-8 sequences decide. AUXbas_GetCodeNew instead calls six private
' Judge functions, each scoring only the first JUDGESIZEMAX bytes as a percentage on which
' all-multibyte text reaches 100 and plain 7-bit text about 50. A Judge may return the JUDGEFIX
' sentinel on a definitive marker (a JIS escape or a byte-order mark), which ends the search at
' once; otherwise the highest score wins. Option Compare Text makes every InStr call without an
' explicit compare method case-insensitive.
Option Compare Text
#Region "Option"
Option Explicit On

Imports System.Text
#End Region

Module AUXbas

	''' <summary>
	''' Sentinel returned by JudgeJIS, JudgeUNI and JudgeUTF8 when fixFlag is set and a definitive
	''' marker is found; AUXbas_GetCodeNew treats any score at or above it as final.
	''' </summary>
	Private Const JUDGEFIX As Integer = 9999
	''' <summary>
	''' Each Judge scores at most the first 1000 bytes (indexes 0 to 999), though a sequence
	''' starting inside that window may read bytes past it.
	''' </summary>
	Private Const JUDGESIZEMAX As Integer = 1000
	''' <summary>
	''' In the Shift_JIS, JIS, EUC, UTF-16 and UTF-8 scorers each byte of a matched multibyte
	''' sequence earns 2 and a plain byte 1, and the score divides by length times 2, so
	''' all-multibyte input scores 100 and all-single-byte input 50.
	''' </summary>
	Private Const SingleByteWeight As Integer = 1
	Private Const Multi_ByteWeight As Integer = 2

	'/// <summary> 文字コード判定を行う </summary> 
	'/// <param name="bytes">文字コード判定するテキスト</param> 
	Public Function AUXbas_GetCodeOld(ByVal bytes() As Byte) As Integer
        ' The whole array is scanned with no JUDGESIZEMAX cap; an empty array passes every loop
        ' and ends at the 7-bit check, returning 932.
        Dim dataLength As Integer = bytes.Length
        Dim b As Byte
        Dim b1 As Byte
        Dim b2 As Byte
        Dim b3 As Byte

        Dim SO_SI As Boolean = False '不正なコード
        Dim i As Integer
        Dim JISCode As Boolean
        Dim SJISFlag As Integer '判定時使用:S-JISとするフラグ
        Dim JISFlag As Integer   '判定時使用:UTF-8とするフラグ
        Dim EUCFlag As Integer   '判定時使用:EUCとするフラグ

        '一応データをさらう(空のチェックは不要)
        For i = 0 To dataLength - 1
            '制御コード(タブ・LF・CR以外)が含まれている場合、バイナリとする
            b = bytes(i)
            ' Flags bytes 0–6, 7F and FF; other control bytes such as tab, LF, CR and ESC pass.
            ' Any flagged byte makes the result 0.
            If Not (b > 6 AndAlso b <> 127) OrElse b = &HFF Then
                SO_SI = True

                ' A zero followed by a byte of 7F or less ends the scan early; the result is the
                ' same 0 the flag would give after the loop.
                If b = 0 AndAlso i < dataLength - 1 AndAlso bytes(i + 1) <= &H7F Then
                    Return 0
                End If
            End If
        Next i
        If SO_SI Then '不正なコード
            Return 0
        End If

        'JISコード内に現れる、ESC のみを判定(それ以外はバイナリとしてみなす)
        JISCode = True
        ' Input with no ESC and no byte at 80 or above counts as pure 7-bit text and is reported
        ' as 932.
        For i = 0 To dataLength - 1
            b = bytes(i)
            If b = &H1B OrElse &H80 <= b Then
                JISCode = False
                Exit For
            End If
        Next i

        If JISCode Then
            Return 932
        End If

        '一応データをさらう
        For i = 0 To dataLength - 3
            b = bytes(i)
            b1 = bytes(i + 1)
            b2 = bytes(i + 2)
            'JIS
            If b = &H1B Then
                If b1 = &H24 AndAlso b2 = &H40 Then
                    '.. 漢字
                    Return 50220
                End If
                If b1 = &H24 AndAlso b2 = &H42 Then
                    '.. 漢字
                    Return 50220
                End If
                If b1 = &H28 AndAlso (b2 = &H42 OrElse b2 = &H4A) Then
                    '.. ASCII,JIS X 0201-1976 Roman
                    Return 50220
                End If
                If b1 = &H28 AndAlso b2 = &H49 Then
                    '.. 半角カナ
                    Return 50220
                End If

                ' The four- and six-byte escapes need extra bounds guards; AndAlso short-circuits,
                ' so bytes(i + 4) and bytes(i + 5) are read only once i < dataLength - 5 holds.
                If i < dataLength - 3 Then
                    b3 = bytes(i + 3)
                    If b1 = &H24 AndAlso b2 = &H28 AndAlso b3 = &H44 Then
                        '.. JIS X 0212-1990
                        Return 50220
                    End If
                    If b1 = &H26 AndAlso b2 = &H40 AndAlso b3 = &H1B AndAlso i < dataLength - 5 AndAlso bytes(i + 4) = &H24 AndAlso bytes(i + 5) = &H42 Then
                        '.. JIS X 0208:1990範囲外の外字
                        '.. (JIS X 0213:2000 を含む)
                        Return 50220
                    End If

                End If
            End If
        Next i

        ' Each of the next three loops scores the whole input independently: a matched sequence
        ' adds its byte count and moves i past its trail bytes (a change to the For variable
        ' carries into the next step), while unmatched bytes add nothing. JISFlag holds the UTF-8
        ' count.
        SJISFlag = 0
        JISFlag = 0
        EUCFlag = 0

        For i = 0 To dataLength - 2
            b = bytes(i)
            b1 = bytes(i + 1)
            'S-JIS
            If (&H81 <= b AndAlso b <= &H9F OrElse &HE0 <= b AndAlso b <= &HFC) _
                    AndAlso (&H40 <= b1 AndAlso b1 <= &H7E OrElse &H80 <= b1 AndAlso b1 <= &HFC) Then
                SJISFlag += 2
                i += 1
                Continue For
            End If
        Next i
        For i = 0 To dataLength - 2
            b = bytes(i)
            b1 = bytes(i + 1)
            '半角カナ
            If (&HA1 <= b AndAlso b <= &HFE AndAlso &HA1 <= b1 AndAlso b1 <= &HFE) OrElse _
                    b = &H8E AndAlso &HA1 <= b1 AndAlso b1 <= &HDF Then
                EUCFlag += 2
                i += 1
                Continue For
            End If
            ' The three-byte 8F form is tried only when a third byte exists.
            If i < dataLength - 2 Then
                b2 = bytes(i + 2)
                '外字部:非全角
                If b = &H8F AndAlso &HA1 <= b1 AndAlso b1 <= &HFE AndAlso &HA1 <= b2 AndAlso b2 <= &HFE Then
                    EUCFlag += 3
                    i += 2
                    Continue For
                End If
            End If
        Next i


        For i = 0 To dataLength - 2
            b = bytes(i)
            b1 = bytes(i + 1)
            'UTF-8
            If (&HC0 <= b AndAlso b <= &HDF AndAlso &H80 <= b1 AndAlso b1 <= &HBF) Then
                JISFlag += 2
                i += 1
                Continue For
            End If
            If i < dataLength - 2 Then
                b2 = bytes(i + 2)
                '外字部＆3バイトの全角
                If (&HE0 <= b AndAlso b <= &HEF AndAlso &H80 <= b1 AndAlso b1 <= &HBF AndAlso &H80 <= b2 AndAlso b2 <= &HBF) Then
                    JISFlag += 3
                    i += 2
                    Continue For
                End If
            End If
        Next i

        ' Only a strict maximum wins, and any tie for first place returns 0. For E3 81 82,
        ' Shift_JIS takes E3 81 as a pair (2), EUC finds nothing (0) and UTF-8 takes all three
        ' (3), so 65001; for E0 A1, Shift_JIS and EUC both score 2 and the result is 0.
        If EUCFlag > SJISFlag AndAlso EUCFlag > JISFlag Then
            Return 51932
        ElseIf SJISFlag > EUCFlag AndAlso SJISFlag > JISFlag Then
            Return 932
        ElseIf JISFlag > EUCFlag AndAlso JISFlag > SJISFlag Then
            Return 65001
        End If

        Return 0
    End Function

    '/// <param name="bytCode">文字コード判定するテキスト</param> 
    Public Function AUXbas_GetCodeNew(ByVal bytCode() As Byte) As Integer
        ' An empty array returns 0 before any Judge runs, so each Judge sees UBound of at least 0
        ' and a nonzero divisor.
        If bytCode.Length = 0 Then Return 0
        Dim lngSJIS, lngJIS, lngEUC, lngUTF7, lngUTF8, lngUNI As Long
        Dim stepCheck As Integer = 0
        Try
            stepCheck = 1
            ' The Judges run in a fixed order with fixFlag True, so a JIS escape is checked before
            ' a UTF-16 or UTF-8 byte-order mark, and the first JUDGEFIX ends the search.
            lngJIS = JudgeJIS(bytCode, True)
            If lngJIS >= JUDGEFIX Then Return 50220

            stepCheck = 2
            lngUNI = JudgeUNI(bytCode, True)
            If lngUNI >= JUDGEFIX Then Return 1200

            stepCheck = 3
            lngUTF8 = JudgeUTF8(bytCode, True)
            If lngUTF8 >= JUDGEFIX Then Return 65001

            stepCheck = 4
            lngUTF7 = JudgeUTF7(bytCode, True)
            If lngUTF7 >= JUDGEFIX Then Return 65000

            stepCheck = 5
            ' JudgeSJIS, JudgeUTF7 and JudgeEUC do not read fixFlag, so their results are plain
            ' percentage scores.
            lngSJIS = JudgeSJIS(bytCode, True)
            If lngSJIS >= JUDGEFIX Then Return 932

            stepCheck = 6
            lngEUC = JudgeEUC(bytCode, True)
            If lngEUC >= JUDGEFIX Then Return 51932

            stepCheck = 7
            ' Each block returns when its score is at least every other score; the blocks run in
            ' the order Shift_JIS, UTF-16, JIS, UTF-7, UTF-8, EUC, so ties go to the earlier one.
            ' For "AB" (41 42), JIS, UTF-8, UTF-7, Shift_JIS and EUC each score 50 and UTF-16
            ' scores 0, so 932 is returned.
            If lngSJIS >= lngSJIS And
                                    lngSJIS >= lngUNI And
                                    lngSJIS >= lngJIS And
                                    lngSJIS >= lngUTF7 And
                                    lngSJIS >= lngUTF8 And
                                    lngSJIS >= lngEUC Then

                Return 932
            End If


            stepCheck = 8
            If lngUNI >= lngSJIS And
                                    lngUNI >= lngUNI And
                                    lngUNI >= lngJIS And
                                    lngUNI >= lngUTF7 And
                                    lngUNI >= lngUTF8 And
                                    lngUNI >= lngEUC Then

                Return 1200
            End If

            stepCheck = 9
            If lngJIS >= lngSJIS And
                                    lngJIS >= lngUNI And
                                    lngJIS >= lngJIS And
                                    lngJIS >= lngUTF7 And
                                    lngJIS >= lngUTF8 And
                                    lngJIS >= lngEUC Then

                Return 50220
            End If

            stepCheck = 10
            If lngUTF7 >= lngSJIS And
                                    lngUTF7 >= lngUNI And
                                    lngUTF7 >= lngJIS And
                                    lngUTF7 >= lngUTF7 And
                                    lngUTF7 >= lngUTF8 And
                                    lngUTF7 >= lngEUC Then

                Return 65000
            End If

            stepCheck = 11
            If lngUTF8 >= lngSJIS And
                                    lngUTF8 >= lngUNI And
                                    lngUTF8 >= lngJIS And
                                    lngUTF8 >= lngUTF7 And
                                    lngUTF8 >= lngUTF8 And
                                    lngUTF8 >= lngEUC Then

                Return 65001
            End If

            stepCheck = 12
            If lngEUC >= lngSJIS And
                                    lngEUC >= lngUNI And
                                    lngEUC >= lngJIS And
                                    lngEUC >= lngUTF7 And
                                    lngEUC >= lngUTF8 And
                                    lngEUC >= lngEUC Then

                Return 51932
            End If

            Return 0
        Catch ex As Exception
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' A lead byte 81–9F or E0–EF followed by a trail 40–7E or 80–FC adds 4 and skips the trail;
    ''' half-width kana A1–DF, printable ASCII and control bytes add 1 each; other bytes, including
    ''' a lead with no valid trail, add nothing.
    ''' </summary>
    Private Function JudgeSJIS(ByRef bytCode() As Byte, Optional ByVal fixFlag As Boolean = False) As Integer
        Dim tempInputLength As Long
        Dim I As Long
        Dim SJWegihtCounter As Long

        ' The window is clamped to UBound, so tempInputLength + 1 is the number of bytes scored;
        ' the lookahead checks against UBound instead, so a pair starting at index 999 still reads
        ' index 1000.
        tempInputLength = JUDGESIZEMAX - 1
        If tempInputLength > UBound(bytCode) Then
            tempInputLength = UBound(bytCode)
        End If

        For I = 0 To tempInputLength

            If (bytCode(I) >= &H81 And bytCode(I) <= &H9F) Or (bytCode(I) >= &HE0 And bytCode(I) <= &HEF) Then
                If I <= UBound(bytCode) - 1 Then
                    If (bytCode(I + 1) >= &H40 And bytCode(I + 1) <= &H7E) Or (bytCode(I + 1) >= &H80 And bytCode(I + 1) <= &HFC) Then
                        SJWegihtCounter = SJWegihtCounter + Multi_ByteWeight * 2
                        I = I + 1
                    End If
                End If
            ElseIf bytCode(I) >= &HA1 And bytCode(I) <= &HDF Then
                SJWegihtCounter = SJWegihtCounter + SingleByteWeight
            ElseIf bytCode(I) >= &H20 And bytCode(I) <= &H7E Then
                SJWegihtCounter = SJWegihtCounter + SingleByteWeight
            ElseIf (bytCode(I) >= &H0 And bytCode(I) <= &H1F) Or (bytCode(I) = &H7F) Then
                SJWegihtCounter = SJWegihtCounter + SingleByteWeight
            End If
        Next I

        ' "AB" gives 2*100/4 = 50, and the single pair 88 9F gives 4*100/4 = 100. CInt rounds the
        ' Double result to the nearest integer, halves to even.
        Return CInt(SJWegihtCounter * 100 / ((tempInputLength + 1) * 2))
    End Function

    ''' <summary>
    ''' Character set selected by the last recognised escape; ctrl is the state before any escape,
    ''' and the three kanji states are scored alike.
    ''' </summary>
    Private Enum JISMODE
        ctrl = 0
        asci
        roma
        kana
        kanO
        kanN
        kanH
    End Enum

    ''' <summary>
    ''' Each of ESC ( B, ESC ( J, ESC ( I, ESC $ @, ESC $ B and ESC $ D sets Jmode, adds 6 and skips
    ''' the two bytes after ESC; with fixFlag set the first of them returns JUDGEFIX instead.
    ''' </summary>
    Private Function JudgeJIS(ByRef bytCode() As Byte, Optional ByVal fixFlag As Boolean = False) As Integer
        Dim Jmode As JISMODE '判定中モード格納
        Dim tempInputLength As Long
        Dim I As Long
        Dim Jwegiht As Long

        tempInputLength = JUDGESIZEMAX - 1
        If tempInputLength > UBound(bytCode) Then
            tempInputLength = UBound(bytCode)
        End If

        For I = 0 To tempInputLength
            ' An ESC too near the end, or followed by no listed sequence, adds nothing and leaves
            ' Jmode unchanged.
            If bytCode(I) = &H1B Then
                If I <= UBound(bytCode) - 2 Then
                    If bytCode(I + 1) = &H28 And bytCode(I + 2) = &H42 Then
                        Jmode = JISMODE.asci
                        Jwegiht = Jwegiht + SingleByteWeight * 3 * 2
                        I = I + 2

                        If fixFlag Then
                            Return JUDGEFIX
                        End If
                    End If
                    If bytCode(I + 1) = &H28 And bytCode(I + 2) = &H4A Then
                        Jmode = JISMODE.roma
                        Jwegiht = Jwegiht + SingleByteWeight * 3 * 2
                        I = I + 2
                        If fixFlag Then
                            Return JUDGEFIX
                        End If
                    End If
                    If bytCode(I + 1) = &H28 And bytCode(I + 2) = &H49 Then
                        Jmode = JISMODE.kana
                        Jwegiht = Jwegiht + SingleByteWeight * 3 * 2
                        I = I + 2
                        If fixFlag Then
                            Return JUDGEFIX
                        End If
                    End If

                    If bytCode(I + 1) = &H24 And bytCode(I + 2) = &H40 Then
                        Jmode = JISMODE.kanO
                        Jwegiht = Jwegiht + SingleByteWeight * 3 * 2
                        I = I + 2
                        If fixFlag Then
                            Return JUDGEFIX
                        End If
                    End If

                    If bytCode(I + 1) = &H24 And bytCode(I + 2) = &H42 Then
                        Jmode = JISMODE.kanN
                        Jwegiht = Jwegiht + SingleByteWeight * 3 * 2
                        I = I + 2
                        If fixFlag Then
                            Return JUDGEFIX
                        End If
                    End If
                    If bytCode(I + 1) = &H24 And bytCode(I + 2) = &H44 Then
                        Jmode = JISMODE.kanH
                        Jwegiht = Jwegiht + SingleByteWeight * 3 * 2
                        I = I + 2
                        If fixFlag Then
                            Return JUDGEFIX
                        End If
                    End If
                End If
            Else
                ' Bytes between escapes are weighed by the active mode: in ctrl, asci and roma
                ' every byte 00–7F adds 1, in kana only 21–5F, and bytes outside these ranges add
                ' nothing.
                Select Case Jmode
                    Case JISMODE.ctrl, JISMODE.asci, JISMODE.roma
                        If bytCode(I) >= &H0 And bytCode(I) <= &H1F Then
                            Jwegiht = Jwegiht + SingleByteWeight
                        End If
                        If bytCode(I) >= &H20 And bytCode(I) <= &H7E Then
                            Jwegiht = Jwegiht + SingleByteWeight
                        End If
                        If bytCode(I) = &H7F Then
                            Jwegiht = Jwegiht + SingleByteWeight
                        End If
                    Case JISMODE.kana
                        If bytCode(I) >= &H21 And bytCode(I) <= &H5F Then
                            Jwegiht = Jwegiht + SingleByteWeight
                        End If
                    Case JISMODE.kanO, JISMODE.kanN, JISMODE.kanH
                        If I <= UBound(bytCode) - 1 Then
                            ' In the kanji modes the test pairs the current byte with the byte
                            ' before it, both 21–7E, then adds 4 and skips the following byte.
                            If (bytCode(I) >= &H21 And bytCode(I) <= &H7E) And (bytCode(I - 1) >= &H21 And bytCode(I - 1) <= &H7E) Then
                                Jwegiht = Jwegiht + Multi_ByteWeight * 2
                                I = I + 1
                            End If
                        End If
                End Select
            End If
        Next I
        ' On the shared scale, 7-bit text with no escape stays in ctrl mode and scores 50.
        Return CInt(Jwegiht * 100 / ((tempInputLength + 1) * 2))
    End Function

    ''' <summary>
    ''' 8E plus A1–DF adds 4, 8F plus two bytes A1–FE adds 6, and a pair both in A1–FE adds 4, each
    ''' skipping its trail bytes; printable ASCII and control bytes add 1, and a lead with no valid
    ''' trail adds nothing.
    ''' </summary>
    Private Function JudgeEUC(ByRef bytCode() As Byte, Optional ByVal fixFlag As Boolean = False) As Integer
        Dim tempInputLength As Long
        Dim I As Long
        Dim EUCWegihtCounter As Long

        tempInputLength = JUDGESIZEMAX - 1
        If tempInputLength > UBound(bytCode) Then
            tempInputLength = UBound(bytCode)
        End If

        For I = 0 To tempInputLength
            If bytCode(I) = &H8E Then
                If I <= UBound(bytCode) - 1 Then
                    If bytCode(I + 1) >= &HA1 And bytCode(I + 1) <= &HDF Then
                        EUCWegihtCounter = EUCWegihtCounter + Multi_ByteWeight * 2
                        I = I + 1
                    End If
                End If
            ElseIf bytCode(I) = &H8F Then
                If I <= UBound(bytCode) - 2 Then
                    If (bytCode(I + 1) >= &HA1 And bytCode(I + 1) <= &HFE) And (bytCode(I + 2) >= &HA1 And bytCode(I + 2) <= &HFE) Then
                        EUCWegihtCounter = EUCWegihtCounter + Multi_ByteWeight * 3
                        I = I + 2
                    End If
                End If
            ElseIf bytCode(I) >= &HA1 And bytCode(I) <= &HFE Then
                If I <= UBound(bytCode) - 1 Then
                    If bytCode(I + 1) >= &HA1 And bytCode(I + 1) <= &HFE Then
                        EUCWegihtCounter = EUCWegihtCounter + Multi_ByteWeight * 2
                        I = I + 1
                    End If
                End If
            ElseIf bytCode(I) >= &H20 And bytCode(I) <= &H7E Then
                EUCWegihtCounter = EUCWegihtCounter + SingleByteWeight
            ElseIf (bytCode(I) >= &H0 And bytCode(I) <= &H1F) Or (bytCode(I) = &H7F) Then
                EUCWegihtCounter = EUCWegihtCounter + SingleByteWeight
            End If
        Next I

        ' A4 A2 gives 4*100/4 = 100; A4 followed by 41 adds nothing for A4 and 1 for 41, so
        ' 1*100/4 = 25.
        Return CInt(EUCWegihtCounter * 100 / ((tempInputLength + 1) * 2))
    End Function

    ''' <summary>
    ''' Steps two bytes at a time and judges each pair by its second, high, byte, as in
    ''' little-endian UTF-16.
    ''' </summary>
    Private Function JudgeUNI(ByRef bytCode() As Byte, Optional ByVal fixFlag As Boolean = False) As Integer
        Dim tempInputLength As Long
        Dim I As Long
        Dim UNIWegihtCounter As Long

        tempInputLength = JUDGESIZEMAX - 1
        If tempInputLength > UBound(bytCode) Then
            tempInputLength = UBound(bytCode)
        End If

        For I = 0 To tempInputLength

            If fixFlag Then
                If bytCode(I) = &HFF Then
                    If I <= UBound(bytCode) - 1 Then
                        If bytCode(I + 1) = &HFE Then
                            Return JUDGEFIX
                        End If
                    End If
                End If
            End If
            ' High bytes 00–33, 4E–9F, D8–DF and F8–FF add 4; a high byte in 34–4D, A0–D7 or E0–F7
            ' zeroes the whole score and stops the scan, so one such pair makes the result 0. For
            ' "A\0B\0" both high bytes are 00, giving 8*100/(4*2) = 100, while "AB" has high byte
            ' 42 and scores 0.
            If I <= UBound(bytCode) - 1 Then
                If bytCode(I + 1) = &H0 Then
                    UNIWegihtCounter = UNIWegihtCounter + Multi_ByteWeight * 2
                ElseIf bytCode(I + 1) >= &H1 And bytCode(I + 1) <= &H33 Then
                    UNIWegihtCounter = UNIWegihtCounter + Multi_ByteWeight * 2
                ElseIf bytCode(I + 1) >= &H34 And bytCode(I + 1) <= &H4D Then
                    UNIWegihtCounter = 0
                    Exit For
                ElseIf bytCode(I + 1) >= &H4E And bytCode(I + 1) <= &H9F Then
                    UNIWegihtCounter = UNIWegihtCounter + Multi_ByteWeight * 2
                ElseIf bytCode(I + 1) >= &HA0 And bytCode(I + 1) <= &HAB Then
                    UNIWegihtCounter = 0
                    Exit For
                ElseIf bytCode(I + 1) >= &HAC And bytCode(I + 1) <= &HD7 Then
                    UNIWegihtCounter = 0
                    Exit For
                ElseIf bytCode(I + 1) >= &HD8 And bytCode(I + 1) <= &HDF Then
                    UNIWegihtCounter = UNIWegihtCounter + Multi_ByteWeight * 2
                ElseIf bytCode(I + 1) >= &HE0 And bytCode(I + 1) <= &HF7 Then
                    UNIWegihtCounter = 0
                    Exit For
                ElseIf bytCode(I + 1) >= &HF8 And bytCode(I + 1) <= &HFF Then
                    UNIWegihtCounter = UNIWegihtCounter + Multi_ByteWeight * 2
                End If

                ' Skips the high byte; with an odd length the last byte is never judged but still
                ' counts in the divisor.
                I = I + 1
            End If
        Next I

        Return CInt(UNIWegihtCounter * 100 / ((tempInputLength + 1) * 2))
    End Function

    ''' <summary>
    ''' Tracks shifted base64 runs that start with '+' and end with '-'. Outside a run, printable
    ''' ASCII and control bytes add 1; a run ended by a non-base64 byte is dropped without scoring
    ''' that byte.
    ''' </summary>
    Private Function JudgeUTF7(ByRef bytCode() As Byte, Optional ByVal fixFlag As Boolean = False) As Integer
        Dim base64Characters As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789+/"
        Dim tempInputLength As Long
        Dim I As Long
        Dim UTF7WegihtCounter As Long
        Dim ShiftMode As Boolean
        ' count is 1 right after '+' and grows by one per base64 character, so it is the run
        ' length including the '+'; 0 means no run.
        Dim count As Long
        Dim pace As Long
        Dim bitCount As Long
        Dim mask As Long

        tempInputLength = JUDGESIZEMAX - 1
        If tempInputLength > UBound(bytCode) Then
            tempInputLength = UBound(bytCode)
        End If

        count = 0
        For I = 0 To tempInputLength
            ' A '+' inside a run is itself a base64 character and is handled by the Else branch.
            If bytCode(I) = &H2B And ShiftMode = False Then
                count = 1
                ShiftMode = True
            ElseIf bytCode(I) = &H2D Then
                If count <= 0 Then
                    count = count + 1
                    UTF7WegihtCounter = UTF7WegihtCounter + count * SingleByteWeight
                ElseIf count = 1 Then
                    count = count + 1
                    UTF7WegihtCounter = UTF7WegihtCounter + count * Multi_ByteWeight
                ElseIf count >= 4 And bitCount < 6 And ((InStr(1, base64Characters, Chr(bytCode(I - 1)), CompareMethod.Binary) - 1) And mask) = 0 Then
                    count = count + 1
                    UTF7WegihtCounter = UTF7WegihtCounter + count * Multi_ByteWeight
                End If

                count = 0
                ShiftMode = False
            Else
                If ShiftMode Then
                    ' Only presence matters here, so the case-insensitive InStr of Option Compare
                    ' Text is enough.
                    If InStr(base64Characters, Chr(bytCode(I))) > 0 Then
                        ' Computed from count before it grows: count 1, 2, 3, 4 give bitCount 6,
                        ' 4, 2, 0 and mask 63, 15, 3, 0, and the values left by the last character
                        ' are the ones tested at the closing '-'.
                        pace = Int(count * 6 / 8)
                        bitCount = count * 6 - pace * 8
                        mask = 2 ^ bitCount - 1
                        count = count + 1
                    Else
                        count = 0
                        ShiftMode = False
                    End If
                Else
                    If (bytCode(I) >= &H20 And bytCode(I) <= &H7E) Then
                        UTF7WegihtCounter = UTF7WegihtCounter + SingleByteWeight
                    ElseIf (bytCode(I) >= &H0 And bytCode(I) <= &H1F) Or (bytCode(I) = &H7F) Then
                        UTF7WegihtCounter = UTF7WegihtCounter + SingleByteWeight
                    End If
                End If
            End If
        Next I

        ' For "+AGE-" the last character E (value 4) leaves mask 3; 4 And 3 is 0, so the '-'
        ' raises count to 5 and adds 10, giving 10*100/(5*2) = 100.
        Return CInt(UTF7WegihtCounter * 100 / ((tempInputLength + 1) * 2))
    End Function

    ''' <summary>
    ''' The masks are tested from FC down to C0, so each branch covers only the leads the earlier
    ''' ones did not take (FC–FF, F8–FB, F0–F7, E0–EF, C0–DF), each needing 5, 4, 3, 2 or 1
    ''' following bytes in 80–BF.
    ''' </summary>
    Private Function JudgeUTF8(ByRef bytCode() As Byte, Optional ByVal fixFlag As Boolean = False) As Integer
        Dim tempInputLength As Long
        Dim I As Long
        Dim UTF8WegihtCounter As Long

        tempInputLength = JUDGESIZEMAX - 1
        If tempInputLength > UBound(bytCode) Then
            tempInputLength = UBound(bytCode)
        End If

        For I = 0 To tempInputLength
            ' With fixFlag, EF BB BF, the UTF-8 byte-order mark, returns JUDGEFIX at any offset
            ' the scan lands on.
            If fixFlag Then
                If bytCode(I) = &HEF Then
                    If I <= UBound(bytCode) - 2 Then
                        If bytCode(I + 1) = &HBB And bytCode(I + 2) = &HBF Then
                            Return JUDGEFIX
                        End If
                    End If
                End If
            End If

            ' A complete sequence adds 2 per byte (12, 10, 8, 6 or 4) and skips its continuation
            ' bytes; a lead without enough valid continuations, or a stray 80–BF byte, adds
            ' nothing.
            If (bytCode(I) And &HFC) = &HFC Then
                If I <= UBound(bytCode) - 5 Then
                    If (bytCode(I + 1) >= &H80 And bytCode(I + 1) <= &HBF) And (bytCode(I + 2) >= &H80 And bytCode(I + 2) <= &HBF) And
                                    (bytCode(I + 3) >= &H80 And bytCode(I + 3) <= &HBF) And (bytCode(I + 4) >= &H80 And bytCode(I + 4) <= &HBF) And
                                    (bytCode(I + 5) >= &H80 And bytCode(I + 5) <= &HBF) Then
                        UTF8WegihtCounter = UTF8WegihtCounter + Multi_ByteWeight * 2 * 3
                        I = I + 5
                    End If
                End If
            ElseIf (bytCode(I) And &HF8) = &HF8 Then
                If I <= UBound(bytCode) - 4 Then
                    If (bytCode(I + 1) >= &H80 And bytCode(I + 1) <= &HBF) And (bytCode(I + 2) >= &H80 And bytCode(I + 2) <= &HBF) And
                           (bytCode(I + 3) >= &H80 And bytCode(I + 3) <= &HBF) And (bytCode(I + 4) >= &H80 And bytCode(I + 4) <= &HBF) Then
                        UTF8WegihtCounter = UTF8WegihtCounter + Multi_ByteWeight * 5
                        I = I + 4
                    End If
                End If
            ElseIf (bytCode(I) And &HF0) = &HF0 Then

                If I <= UBound(bytCode) - 3 Then
                    If (bytCode(I + 1) >= &H80 And bytCode(I + 1) <= &HBF) And (bytCode(I + 2) >= &H80 And bytCode(I + 2) <= &HBF) And
                           (bytCode(I + 3) >= &H80 And bytCode(I + 3) <= &HBF) Then
                        UTF8WegihtCounter = UTF8WegihtCounter + Multi_ByteWeight * 2 * 2
                        I = I + 3
                    End If
                End If
            ElseIf (bytCode(I) And &HE0) = &HE0 Then
                If I <= UBound(bytCode) - 2 Then
                    If (bytCode(I + 1) >= &H80 And bytCode(I + 1) <= &HBF) And (bytCode(I + 2) >= &H80 And bytCode(I + 2) <= &HBF) Then
                        UTF8WegihtCounter = UTF8WegihtCounter + Multi_ByteWeight * 3
                        I = I + 2
                    End If
                End If
            ElseIf (bytCode(I) And &HC0) = &HC0 Then
                If I <= UBound(bytCode) - 1 Then
                    If bytCode(I + 1) >= &H80 And bytCode(I + 1) <= &HBF Then
                        UTF8WegihtCounter = UTF8WegihtCounter + Multi_ByteWeight * 2
                        I = I + 1
                    End If
                End If
            ElseIf bytCode(I) >= &H20 And bytCode(I) <= &H7E Then
                'ASCIIと同じ(00～7F)
                UTF8WegihtCounter = UTF8WegihtCounter + SingleByteWeight
            ElseIf (bytCode(I) >= &H0 And bytCode(I) <= &H1F) Or (bytCode(I) = &H7F) Then
                'ASCIIと同じ(00～7F)
                UTF8WegihtCounter = UTF8WegihtCounter + SingleByteWeight
            End If
        Next I

        ' E3 81 82 gives 6*100/(3*2) = 100; pure ASCII gives 50.
        Return CInt(UTF8WegihtCounter * 100 / ((tempInputLength + 1) * 2))
    End Function

End Module
