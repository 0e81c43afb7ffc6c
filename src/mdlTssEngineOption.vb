' Holds shared marker constants, Japanese status messages for a replace workflow, and helpers that
' a text replace engine can call. The option helpers look for bracketed tokens in option strings
' with IndexOf and turn them into line-break normalisation or RegexOptions flags. The converter
' routines each rewrite the StringBuilder they are given, in place, between character forms: ASCII
' case, narrow and full-width letters, digits, symbols and spaces, half-width katakana, full-width
' katakana and hiragana, a table-driven character swap, and simplified or traditional Chinese. The
' routines keep no state between calls, so the caller's call order is the order in which
' conversions apply. The hex routine builds a compact string of two-digit hex pairs, either from a
' hex listing or from text encoded through the code-page selector at the end, and reports problems
' through ByRef error and status arguments. Option Compare Text makes every = string comparison in
' the module ignore case, width and kana type.
Option Compare Text
Module mdlTssEngineOption
    ''' <summary>
    ''' Fixed marker strings kept as compile-time constants. They share one long leading text and
    ''' differ in a middle or trailing part, and no value here occurs inside another, so a search
    ''' for one can never match part of a different one.
    ''' </summary>
    Public Const Gstr_TextSS_String_Virtual_WC_A As String = "TTTTTextSSnet123VirtualAsut890SS"
    Public Const Gstr_TextSS_String_Virtual_WC_Q As String = "TTTTTextSSnet123VirtualQues890SS"
    Public Const Gstr_TextSS_String_Virtual_WC_S As String = "TTTTTextSSnet123VirtualSyar890SS"
    Public Const Gstr_TextSS_String_Virtual_WC_1 As String = "TTTTTextSSnet123VirtualkakoA9ASS"
    Public Const Gstr_TextSS_String_Virtual_WC_2 As String = "TTTTTextSSnet123VirtualkakoB9BSS"
    Public Const Gstr_TextSS_String_Virtual_WC_3 As String = "TTTTTextSSnet123VirtualkakoC9CSS"
    Public Const Gstr_TextSS_String_Virtual_WC_4 As String = "TTTTTextSSnet123VirtualkakoD9DSS"
    Public Const Gstr_TextSS_String_Virtual_WC_5 As String = "TTTTTextSSnet123VirtualkakoE9ESS"
    Public Const Gstr_TextSS_String_Virtual_WC_Z1 As String = "TTTTTextSSnet123Virtual01Z478SS"
    Public Const Gstr_TextSS_String_Virtual_WC_Z2 As String = "TTTTTextSSnet123Virtual02Z478SS"
    Public Const Gstr_TextSS_String_Virtual_WC_Z3 As String = "TTTTTextSSnet123Virtual03Z478SS"
    Public Const Gstr_TextSS_String_Virtual_WC_Z4 As String = "TTTTTextSSnet123Virtual04Z478SS"
    Public Const Gstr_TextSS_String_Virtual_WC_Z5 As String = "TTTTTextSSnet123Virtual05Z478SS"
    Public Const Gstr_TextSS_String_Virtual_WC_Z6 As String = "TTTTTextSSnet123Virtual06Z478SS"
    Public Const Gstr_TextSS_String_Virtual_WC_Z7 As String = "TTTTTextSSnet123Virtual07Z478SS"
    Public Const Gstr_TextSS_String_Virtual_CL As String = "TTTTTextSSnet123Virtual00Z478SSCL"
    Public Const Gstr_TextSS_String_Virtual_Cr As String = "TTTTTextSSnet123Virtual00Z478SSCr"
    Public Const Gstr_TextSS_String_Virtual_Lf As String = "TTTTTextSSnet123Virtual00Z478SSLf"

    ''' <summary>
    ''' Status-bar messages in Japanese for the replace workflow: setup, pattern test, preparing
    ''' file-list output, the two cannot-replace cases (no active pattern, no files), completion,
    ''' searching, a candidate awaiting the user's choice, and cancellation outcomes that differ by
    ''' whether a backup was restored and whether files were saved. Unlike the markers above, these
    ''' are Public variables rather than constants, so any code can reassign them at run time.
    ''' </summary>
    Public PfrmTssBarComment1 As String = "置換の実行方法と置換候補の表示設定を行います。"
    Public PfrmTssBarComment2 As String = "検索と置換のパターンリストをテストしています。"
    Public PfrmTssBarComment3 As String = "ファイルリストに置換結果を出力する領域を作成しています。"
    Public PfrmTssBarComment4 As String = "検索と置換のパターンリストに何も登録されていない、もしくはチェックボックスがすべてOFFなので置換できません。"
    Public PfrmTssBarComment5 As String = "ファイルリストにファイルが１つも登録されていないので置換できません。"
    Public PfrmTssBarComment6 As String = "置換が完了しました。ファイルリストに結果を出力したので確認してください。"
    Public PfrmTssBarComment7 As String = "検索と置換を実行しています。"
    Public PfrmTssBarComment8 As String = "置換候補を発見しました。右上の『置換候補確認時の操作』のいずれかを選択してください。"
    Public PfrmTssBarComment9 As String = "ユーザーによりキャンセルされました。バックアップしている場合は復元してファイルリストに戻ります。"
    Public PfrmTssBarComment10 As String = "ユーザーによりキャンセルされました。ファイルリストに戻ります。ファイルへの保存は行っていません。"
    Public PfrmTssBarComment11 As String = "置換が完了しました。ファイルリストに結果を出力したので確認してください。ファイルへの保存は行っていません。"
    Public PfrmTssBarComment12 As String = "ユーザーによりキャンセルされました。バックアップを復元しました。"
    Public PfrmTssBarComment13 As String = "ユーザーによりキャンセルされました。バックアップの復元もキャンセルされました。"

    ''' <summary>
    ''' Normalises line breaks in the search text and the replacement text to the caller's break
    ''' string, each under its own option string. The [改行合せ] token in strSearchOpt controls
    ''' strSearch only, and the token in strSubstsOpt controls strSubsts only. Both texts are ByRef
    ''' and are rewritten in place; without the token a text is left exactly as passed.
    ''' </summary>
    Sub mdlTssEngineOption_OptionEx_Run(ByRef strSearch As String, ByRef strSubsts As String, ByRef strSearchOpt As String, ByRef strSubstsOpt As String, ByRef TRstr_CrLf As String)
        If strSearchOpt.IndexOf("[改行合せ]") >= 0 Then
            ' CrLf must be folded first, because doing Cr first would turn each CrLf pair into two
            ' Lf and double every Windows break. Traced with TRstr_CrLf = vbCrLf, "a\r\nb\rc"
            ' becomes "a\nb\nc" and then "a\r\nb\r\nc", so mixed endings come out uniform.
            strSearch = strSearch.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Replace(vbLf, TRstr_CrLf)
        End If
        If strSubstsOpt.IndexOf("[改行合せ]") >= 0 Then
            strSubsts = strSubsts.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Replace(vbLf, TRstr_CrLf)
        End If
    End Sub
    ''' <summary>
    ''' Adds regex flags to regRegOpt from tokens in strSearchOpt and from the engine type in
    ''' strType; strSubstsOpt is not read. The caller's starting value is kept, and each chosen flag
    ''' is added to it numerically. Example: type 正規表現 with "[英字大小区別無][ﾋﾟﾘｵﾄﾞ変更]" and a start of
    ''' None gives 1 + 16 = 17, IgnoreCase with Singleline. The wildcard type with only "[複数行ﾓｰﾄﾞ]"
    ''' gives 16 + 2 = 18.
    ''' </summary>
    Sub mdlTssEngineOption_OptionEx_Set(ByRef strSearchOpt As String, ByRef strSubstsOpt As String, ByRef regRegOpt As System.Text.RegularExpressions.RegexOptions, ByRef strType As String)
        Dim sbText As New System.Text.StringBuilder()
        ' Tokens are found with String.IndexOf, which Option Compare does not affect, so each
        ' token must appear exactly as written, including the half-width katakana in some of them.
        If strSearchOpt.IndexOf("[英字大小区別無]") <> -1 Then
            'MultiLine 2
            'IgnoreCase 1
            regRegOpt = regRegOpt + System.Text.RegularExpressions.RegexOptions.IgnoreCase
        End If
        ' In wildcard mode Singleline is the default, so . also matches a newline, and [WC単一行]
        ' or [ECMAScript] turns that off.
        If strType = "ﾜｲﾙﾄﾞｶｰﾄﾞ" Then
            ' In .NET, ECMAScript may be combined only with IgnoreCase and Multiline, and Regex
            ' construction rejects any other mix. For that reason the Singleline default is
            ' withheld whenever the ECMAScript token is present.
            If strSearchOpt.IndexOf("[WC単一行]") = -1 AndAlso strSearchOpt.IndexOf("[ECMAScript]") = -1 Then
                'MultiLine 2
                'Singleline 16
                regRegOpt = regRegOpt + System.Text.RegularExpressions.RegexOptions.Singleline
            End If
        End If
        ' The type tests use = under Option Compare Text, so they ignore case, width and kana
        ' type. A strType equal to neither literal gets only the token-driven flags.
        If strType = "正規表現" Then
            '[ピリオド変更]
            'MultiLine 2
            'Singleline 16
            If strSearchOpt.IndexOf("[ﾋﾟﾘｵﾄﾞ変更]") <> -1 Then
                ' In regex mode Singleline is opt-in, so . matches a line break only when the
                ' [ﾋﾟﾘｵﾄﾞ変更] token is given.
                regRegOpt = regRegOpt + System.Text.RegularExpressions.RegexOptions.Singleline
            End If
        End If
        ' Multiline makes ^ and $ match at every line start and end. It applies to both engine
        ' types, independently of the Singleline choices above.
        If strSearchOpt.IndexOf("[複数行ﾓｰﾄﾞ]") <> -1 Then
            regRegOpt = regRegOpt + System.Text.RegularExpressions.RegexOptions.Multiline
        End If
        ' In wildcard mode the test above has already kept Singleline out when this token is
        ' present, so the two flags never meet there.
        If strSearchOpt.IndexOf("[ECMAScript]") <> -1 Then
            regRegOpt = regRegOpt + System.Text.RegularExpressions.RegexOptions.ECMAScript
        End If
    End Sub

    ''' <summary>
    ''' Uppercases ASCII a–z with one StringBuilder.Replace pass per letter, leaving full-width
    ''' letters and other scripts untouched. The caller's builder object is modified directly. Each
    ''' pass scans the whole buffer, so the work is 26 scans of the text.
    ''' </summary>
    Sub mdlTssEngineOption_NarrAlpU_01(ByRef sblText As System.Text.StringBuilder)
        sblText.Replace("a"c, "A"c)
        sblText.Replace("b"c, "B"c)
        sblText.Replace("c"c, "C"c)
        sblText.Replace("d"c, "D"c)
        sblText.Replace("e"c, "E"c)
        sblText.Replace("f"c, "F"c)
        sblText.Replace("g"c, "G"c)
        sblText.Replace("h"c, "H"c)
        sblText.Replace("i"c, "I"c)
        sblText.Replace("j"c, "J"c)
        sblText.Replace("k"c, "K"c)
        sblText.Replace("l"c, "L"c)
        sblText.Replace("m"c, "M"c)
        sblText.Replace("n"c, "N"c)
        sblText.Replace("o"c, "O"c)
        sblText.Replace("p"c, "P"c)
        sblText.Replace("q"c, "Q"c)
        sblText.Replace("r"c, "R"c)
        sblText.Replace("s"c, "S"c)
        sblText.Replace("t"c, "T"c)
        sblText.Replace("u"c, "U"c)
        sblText.Replace("v"c, "V"c)
        sblText.Replace("w"c, "W"c)
        sblText.Replace("x"c, "X"c)
        sblText.Replace("y"c, "Y"c)
        sblText.Replace("z"c, "Z"c)
    End Sub
    ''' <summary>
    ''' Lowercases ASCII A–Z, mirroring the routine above. If both are applied, the one called last
    ''' decides the case.
    ''' </summary>
    Sub mdlTssEngineOption_NarrAlpL_02(ByRef sblText As System.Text.StringBuilder)
        sblText.Replace("A"c, "a"c)
        sblText.Replace("B"c, "b"c)
        sblText.Replace("C"c, "c"c)
        sblText.Replace("D"c, "d"c)
        sblText.Replace("E"c, "e"c)
        sblText.Replace("F"c, "f"c)
        sblText.Replace("G"c, "g"c)
        sblText.Replace("H"c, "h"c)
        sblText.Replace("I"c, "i"c)
        sblText.Replace("J"c, "j"c)
        sblText.Replace("K"c, "k"c)
        sblText.Replace("L"c, "l"c)
        sblText.Replace("M"c, "m"c)
        sblText.Replace("N"c, "n"c)
        sblText.Replace("O"c, "o"c)
        sblText.Replace("P"c, "p"c)
        sblText.Replace("Q"c, "q"c)
        sblText.Replace("R"c, "r"c)
        sblText.Replace("S"c, "s"c)
        sblText.Replace("T"c, "t"c)
        sblText.Replace("U"c, "u"c)
        sblText.Replace("V"c, "v"c)
        sblText.Replace("W"c, "w"c)
        sblText.Replace("X"c, "x"c)
        sblText.Replace("Y"c, "y"c)
        sblText.Replace("Z"c, "z"c)
    End Sub
    ''' <summary>
    ''' Widens ASCII letters to full-width while keeping case, lower-case block first. The two
    ''' blocks are disjoint and no output is an ASCII letter, so the pass order does not change the
    ''' result: "Ab" becomes "Ａｂ".
    ''' </summary>
    Sub mdlTssEngineOption_NarrAlpW_03(ByRef sblText As System.Text.StringBuilder)
        sblText.Replace("a"c, "ａ"c)
        sblText.Replace("b"c, "ｂ"c)
        sblText.Replace("c"c, "ｃ"c)
        sblText.Replace("d"c, "ｄ"c)
        sblText.Replace("e"c, "ｅ"c)
        sblText.Replace("f"c, "ｆ"c)
        sblText.Replace("g"c, "ｇ"c)
        sblText.Replace("h"c, "ｈ"c)
        sblText.Replace("i"c, "ｉ"c)
        sblText.Replace("j"c, "ｊ"c)
        sblText.Replace("k"c, "ｋ"c)
        sblText.Replace("l"c, "ｌ"c)
        sblText.Replace("m"c, "ｍ"c)
        sblText.Replace("n"c, "ｎ"c)
        sblText.Replace("o"c, "ｏ"c)
        sblText.Replace("p"c, "ｐ"c)
        sblText.Replace("q"c, "ｑ"c)
        sblText.Replace("r"c, "ｒ"c)
        sblText.Replace("s"c, "ｓ"c)
        sblText.Replace("t"c, "ｔ"c)
        sblText.Replace("u"c, "ｕ"c)
        sblText.Replace("v"c, "ｖ"c)
        sblText.Replace("w"c, "ｗ"c)
        sblText.Replace("x"c, "ｘ"c)
        sblText.Replace("y"c, "ｙ"c)
        sblText.Replace("z"c, "ｚ"c)

        sblText.Replace("A"c, "Ａ"c)
        sblText.Replace("B"c, "Ｂ"c)
        sblText.Replace("C"c, "Ｃ"c)
        sblText.Replace("D"c, "Ｄ"c)
        sblText.Replace("E"c, "Ｅ"c)
        sblText.Replace("F"c, "Ｆ"c)
        sblText.Replace("G"c, "Ｇ"c)
        sblText.Replace("H"c, "Ｈ"c)
        sblText.Replace("I"c, "Ｉ"c)
        sblText.Replace("J"c, "Ｊ"c)
        sblText.Replace("K"c, "Ｋ"c)
        sblText.Replace("L"c, "Ｌ"c)
        sblText.Replace("M"c, "Ｍ"c)
        sblText.Replace("N"c, "Ｎ"c)
        sblText.Replace("O"c, "Ｏ"c)
        sblText.Replace("P"c, "Ｐ"c)
        sblText.Replace("Q"c, "Ｑ"c)
        sblText.Replace("R"c, "Ｒ"c)
        sblText.Replace("S"c, "Ｓ"c)
        sblText.Replace("T"c, "Ｔ"c)
        sblText.Replace("U"c, "Ｕ"c)
        sblText.Replace("V"c, "Ｖ"c)
        sblText.Replace("W"c, "Ｗ"c)
        sblText.Replace("X"c, "Ｘ"c)
        sblText.Replace("Y"c, "Ｙ"c)
        sblText.Replace("Z"c, "Ｚ"c)
    End Sub
    ''' <summary>
    ''' Uppercases full-width letters only, ａ–ｚ to Ａ–Ｚ. ASCII letters keep their case, so "aｂ"
    ''' becomes "aＢ".
    ''' </summary>
    Sub mdlTssEngineOption_WideAlpU_04(ByRef sblText As System.Text.StringBuilder)
        sblText.Replace("ａ"c, "Ａ"c)
        sblText.Replace("ｂ"c, "Ｂ"c)
        sblText.Replace("ｃ"c, "Ｃ"c)
        sblText.Replace("ｄ"c, "Ｄ"c)
        sblText.Replace("ｅ"c, "Ｅ"c)
        sblText.Replace("ｆ"c, "Ｆ"c)
        sblText.Replace("ｇ"c, "Ｇ"c)
        sblText.Replace("ｈ"c, "Ｈ"c)
        sblText.Replace("ｉ"c, "Ｉ"c)
        sblText.Replace("ｊ"c, "Ｊ"c)
        sblText.Replace("ｋ"c, "Ｋ"c)
        sblText.Replace("ｌ"c, "Ｌ"c)
        sblText.Replace("ｍ"c, "Ｍ"c)
        sblText.Replace("ｎ"c, "Ｎ"c)
        sblText.Replace("ｏ"c, "Ｏ"c)
        sblText.Replace("ｐ"c, "Ｐ"c)
        sblText.Replace("ｑ"c, "Ｑ"c)
        sblText.Replace("ｒ"c, "Ｒ"c)
        sblText.Replace("ｓ"c, "Ｓ"c)
        sblText.Replace("ｔ"c, "Ｔ"c)
        sblText.Replace("ｕ"c, "Ｕ"c)
        sblText.Replace("ｖ"c, "Ｖ"c)
        sblText.Replace("ｗ"c, "Ｗ"c)
        sblText.Replace("ｘ"c, "Ｘ"c)
        sblText.Replace("ｙ"c, "Ｙ"c)
        sblText.Replace("ｚ"c, "Ｚ"c)
    End Sub
    ''' <summary>
    ''' Lowercases full-width Ａ–Ｚ to ａ–ｚ and leaves ASCII alone, so "Ｂb" becomes "ｂb".
    ''' </summary>
    Sub mdlTssEngineOption_WideAlpL_05(ByRef sblText As System.Text.StringBuilder)
        sblText.Replace("Ａ"c, "ａ"c)
        sblText.Replace("Ｂ"c, "ｂ"c)
        sblText.Replace("Ｃ"c, "ｃ"c)
        sblText.Replace("Ｄ"c, "ｄ"c)
        sblText.Replace("Ｅ"c, "ｅ"c)
        sblText.Replace("Ｆ"c, "ｆ"c)
        sblText.Replace("Ｇ"c, "ｇ"c)
        sblText.Replace("Ｈ"c, "ｈ"c)
        sblText.Replace("Ｉ"c, "ｉ"c)
        sblText.Replace("Ｊ"c, "ｊ"c)
        sblText.Replace("Ｋ"c, "ｋ"c)
        sblText.Replace("Ｌ"c, "ｌ"c)
        sblText.Replace("Ｍ"c, "ｍ"c)
        sblText.Replace("Ｎ"c, "ｎ"c)
        sblText.Replace("Ｏ"c, "ｏ"c)
        sblText.Replace("Ｐ"c, "ｐ"c)
        sblText.Replace("Ｑ"c, "ｑ"c)
        sblText.Replace("Ｒ"c, "ｒ"c)
        sblText.Replace("Ｓ"c, "ｓ"c)
        sblText.Replace("Ｔ"c, "ｔ"c)
        sblText.Replace("Ｕ"c, "ｕ"c)
        sblText.Replace("Ｖ"c, "ｖ"c)
        sblText.Replace("Ｗ"c, "ｗ"c)
        sblText.Replace("Ｘ"c, "ｘ"c)
        sblText.Replace("Ｙ"c, "ｙ"c)
        sblText.Replace("Ｚ"c, "ｚ"c)
    End Sub
    ''' <summary>
    ''' Narrows full-width letters of both cases to ASCII, keeping case, so "Ａｂ" becomes "Ab". For
    ''' letters it undoes the widening routine above.
    ''' </summary>
    Sub mdlTssEngineOption_WideAlpN_06(ByRef sblText As System.Text.StringBuilder)
        sblText.Replace("ａ"c, "a"c)
        sblText.Replace("ｂ"c, "b"c)
        sblText.Replace("ｃ"c, "c"c)
        sblText.Replace("ｄ"c, "d"c)
        sblText.Replace("ｅ"c, "e"c)
        sblText.Replace("ｆ"c, "f"c)
        sblText.Replace("ｇ"c, "g"c)
        sblText.Replace("ｈ"c, "h"c)
        sblText.Replace("ｉ"c, "i"c)
        sblText.Replace("ｊ"c, "j"c)
        sblText.Replace("ｋ"c, "k"c)
        sblText.Replace("ｌ"c, "l"c)
        sblText.Replace("ｍ"c, "m"c)
        sblText.Replace("ｎ"c, "n"c)
        sblText.Replace("ｏ"c, "o"c)
        sblText.Replace("ｐ"c, "p"c)
        sblText.Replace("ｑ"c, "q"c)
        sblText.Replace("ｒ"c, "r"c)
        sblText.Replace("ｓ"c, "s"c)
        sblText.Replace("ｔ"c, "t"c)
        sblText.Replace("ｕ"c, "u"c)
        sblText.Replace("ｖ"c, "v"c)
        sblText.Replace("ｗ"c, "w"c)
        sblText.Replace("ｘ"c, "x"c)
        sblText.Replace("ｙ"c, "y"c)
        sblText.Replace("ｚ"c, "z"c)

        sblText.Replace("Ａ"c, "A"c)
        sblText.Replace("Ｂ"c, "B"c)
        sblText.Replace("Ｃ"c, "C"c)
        sblText.Replace("Ｄ"c, "D"c)
        sblText.Replace("Ｅ"c, "E"c)
        sblText.Replace("Ｆ"c, "F"c)
        sblText.Replace("Ｇ"c, "G"c)
        sblText.Replace("Ｈ"c, "H"c)
        sblText.Replace("Ｉ"c, "I"c)
        sblText.Replace("Ｊ"c, "J"c)
        sblText.Replace("Ｋ"c, "K"c)
        sblText.Replace("Ｌ"c, "L"c)
        sblText.Replace("Ｍ"c, "M"c)
        sblText.Replace("Ｎ"c, "N"c)
        sblText.Replace("Ｏ"c, "O"c)
        sblText.Replace("Ｐ"c, "P"c)
        sblText.Replace("Ｑ"c, "Q"c)
        sblText.Replace("Ｒ"c, "R"c)
        sblText.Replace("Ｓ"c, "S"c)
        sblText.Replace("Ｔ"c, "T"c)
        sblText.Replace("Ｕ"c, "U"c)
        sblText.Replace("Ｖ"c, "V"c)
        sblText.Replace("Ｗ"c, "W"c)
        sblText.Replace("Ｘ"c, "X"c)
        sblText.Replace("Ｙ"c, "Y"c)
        sblText.Replace("Ｚ"c, "Z"c)
    End Sub

    ''' <summary>
    ''' Widens only the ten ASCII digits, one for one. Signs and decimal points are not touched, so
    ''' "-1.5" becomes "-１.５".
    ''' </summary>
    Sub mdlTssEngineOption_NarrNumW_07(ByRef sblText As System.Text.StringBuilder)
        sblText.Replace("0"c, "０"c)
        sblText.Replace("1"c, "１"c)
        sblText.Replace("2"c, "２"c)
        sblText.Replace("3"c, "３"c)
        sblText.Replace("4"c, "４"c)
        sblText.Replace("5"c, "５"c)
        sblText.Replace("6"c, "６"c)
        sblText.Replace("7"c, "７"c)
        sblText.Replace("8"c, "８"c)
        sblText.Replace("9"c, "９"c)
    End Sub
    ''' <summary>
    ''' Narrows full-width ０–９ to ASCII. Combined with the widening routine it round-trips digits,
    ''' but text that mixed both widths comes back in a single width.
    ''' </summary>
    Sub mdlTssEngineOption_WideNumN_08(ByRef sblText As System.Text.StringBuilder)
        sblText.Replace("０"c, "0"c)
        sblText.Replace("１"c, "1"c)
        sblText.Replace("２"c, "2"c)
        sblText.Replace("３"c, "3"c)
        sblText.Replace("４"c, "4"c)
        sblText.Replace("５"c, "5"c)
        sblText.Replace("６"c, "6"c)
        sblText.Replace("７"c, "7"c)
        sblText.Replace("８"c, "8"c)
        sblText.Replace("９"c, "9"c)
    End Sub

    ''' <summary>
    ''' Converts half-width katakana and half-width Japanese punctuation to full width. Voiced and
    ''' semi-voiced pairs are replaced as whole strings before any single character. If ｶ alone were
    ''' converted first, the following ﾞ would only become the spacing mark ゛. In this order "ｶﾞ"
    ''' gives "ガ"; the other way round it would give "カ゛".
    ''' </summary>
    Sub mdlTssEngineOption_NarKanaW_09(ByRef sblText As System.Text.StringBuilder)
        sblText.Replace("ｶﾞ", "ガ")
        sblText.Replace("ｷﾞ", "ギ")
        sblText.Replace("ｸﾞ", "グ")
        sblText.Replace("ｹﾞ", "ゲ")
        sblText.Replace("ｺﾞ", "ゴ")
        sblText.Replace("ｻﾞ", "ザ")
        sblText.Replace("ｼﾞ", "ジ")
        sblText.Replace("ｽﾞ", "ズ")
        sblText.Replace("ｾﾞ", "ゼ")
        sblText.Replace("ｿﾞ", "ゾ")
        sblText.Replace("ﾀﾞ", "ダ")
        sblText.Replace("ﾁﾞ", "ヂ")
        sblText.Replace("ﾂﾞ", "ヅ")
        sblText.Replace("ﾃﾞ", "デ")
        sblText.Replace("ﾄﾞ", "ド")
        sblText.Replace("ﾊﾞ", "バ")
        sblText.Replace("ﾊﾟ", "パ")
        sblText.Replace("ﾋﾞ", "ビ")
        sblText.Replace("ﾋﾟ", "ピ")
        sblText.Replace("ﾌﾞ", "ブ")
        sblText.Replace("ﾌﾟ", "プ")
        sblText.Replace("ﾍﾞ", "ベ")
        sblText.Replace("ﾍﾟ", "ペ")
        sblText.Replace("ﾎﾞ", "ボ")
        sblText.Replace("ﾎﾟ", "ポ")
        sblText.Replace("ｳﾞ", "ヴ")

        ' From here each half-width character maps to exactly one full-width character. Small kana
        ' such as ｧ, ｯ and ｬ have their own small forms, so they stay distinct from the large
        ' ones.
        sblText.Replace("ｧ"c, "ァ"c)
        sblText.Replace("ｱ"c, "ア"c)
        sblText.Replace("ｨ"c, "ィ"c)
        sblText.Replace("ｲ"c, "イ"c)
        sblText.Replace("ｩ"c, "ゥ"c)
        sblText.Replace("ｳ"c, "ウ"c)
        sblText.Replace("ｪ"c, "ェ"c)
        sblText.Replace("ｴ"c, "エ"c)
        sblText.Replace("ｫ"c, "ォ"c)
        sblText.Replace("ｵ"c, "オ"c)
        sblText.Replace("ｶ"c, "カ"c)
        sblText.Replace("ｷ"c, "キ"c)
        sblText.Replace("ｸ"c, "ク"c)
        sblText.Replace("ｹ"c, "ケ"c)
        sblText.Replace("ｺ"c, "コ"c)
        sblText.Replace("ｻ"c, "サ"c)
        sblText.Replace("ｼ"c, "シ"c)
        sblText.Replace("ｽ"c, "ス"c)
        sblText.Replace("ｾ"c, "セ"c)
        sblText.Replace("ｿ"c, "ソ"c)
        sblText.Replace("ﾀ"c, "タ"c)
        sblText.Replace("ﾁ"c, "チ"c)
        sblText.Replace("ｯ"c, "ッ"c)
        sblText.Replace("ﾂ"c, "ツ"c)
        sblText.Replace("ﾃ"c, "テ"c)
        sblText.Replace("ﾄ"c, "ト"c)
        sblText.Replace("ﾅ"c, "ナ"c)
        sblText.Replace("ﾆ"c, "ニ"c)
        sblText.Replace("ﾇ"c, "ヌ"c)
        sblText.Replace("ﾈ"c, "ネ"c)
        sblText.Replace("ﾉ"c, "ノ"c)
        sblText.Replace("ﾊ"c, "ハ"c)
        sblText.Replace("ﾋ"c, "ヒ"c)
        sblText.Replace("ﾌ"c, "フ"c)
        sblText.Replace("ﾍ"c, "ヘ"c)
        sblText.Replace("ﾎ"c, "ホ"c)
        sblText.Replace("ﾏ"c, "マ"c)
        sblText.Replace("ﾐ"c, "ミ"c)
        sblText.Replace("ﾑ"c, "ム"c)
        sblText.Replace("ﾒ"c, "メ"c)
        sblText.Replace("ﾓ"c, "モ"c)
        sblText.Replace("ｬ"c, "ャ"c)
        sblText.Replace("ﾔ"c, "ヤ"c)
        sblText.Replace("ｭ"c, "ュ"c)
        sblText.Replace("ﾕ"c, "ユ"c)
        sblText.Replace("ｮ"c, "ョ"c)
        sblText.Replace("ﾖ"c, "ヨ"c)
        sblText.Replace("ﾗ"c, "ラ"c)
        sblText.Replace("ﾘ"c, "リ"c)
        sblText.Replace("ﾙ"c, "ル"c)
        sblText.Replace("ﾚ"c, "レ"c)
        sblText.Replace("ﾛ"c, "ロ"c)
        sblText.Replace("ﾜ"c, "ワ"c)
        sblText.Replace("ｦ"c, "ヲ"c)
        sblText.Replace("ﾝ"c, "ン"c)
        sblText.Replace("｡"c, "。"c)
        sblText.Replace("｢"c, "「"c)
        sblText.Replace("｣"c, "」"c)
        sblText.Replace("､"c, "、"c)
        sblText.Replace("･"c, "・"c)
        sblText.Replace("ｰ"c, "ー"c)
        ' The lone voicing marks are converted last, so every pair above has already been joined.
        ' Only a mark after a base with no voiced form, such as "ｱﾞ", reaches this step and
        ' becomes a separate ゛.
        sblText.Replace("ﾞ"c, "゛"c)
        sblText.Replace("ﾟ"c, "゜"c)
    End Sub
    ''' <summary>
    ''' Converts half-width katakana straight to full-width hiragana, using the same pairs-first
    ''' order, so "ﾊﾟ" yields "ぱ" rather than "は゜". Half-width punctuation and marks are widened as
    ''' well.
    ''' </summary>
    Sub mdlTssEngineOption_NarKanaH_10(ByRef sblText As System.Text.StringBuilder)

        sblText.Replace("ｶﾞ", "が")
        sblText.Replace("ｷﾞ", "ぎ")
        sblText.Replace("ｸﾞ", "ぐ")
        sblText.Replace("ｹﾞ", "げ")
        sblText.Replace("ｺﾞ", "ご")
        sblText.Replace("ｻﾞ", "ざ")
        sblText.Replace("ｼﾞ", "じ")
        sblText.Replace("ｽﾞ", "ず")
        sblText.Replace("ｾﾞ", "ぜ")
        sblText.Replace("ｿﾞ", "ぞ")
        sblText.Replace("ﾀﾞ", "だ")
        sblText.Replace("ﾁﾞ", "ぢ")
        sblText.Replace("ﾂﾞ", "づ")
        sblText.Replace("ﾃﾞ", "で")
        sblText.Replace("ﾄﾞ", "ど")
        sblText.Replace("ﾊﾞ", "ば")
        sblText.Replace("ﾊﾟ", "ぱ")
        sblText.Replace("ﾋﾞ", "び")
        sblText.Replace("ﾋﾟ", "ぴ")
        sblText.Replace("ﾌﾞ", "ぶ")
        sblText.Replace("ﾌﾟ", "ぷ")
        sblText.Replace("ﾍﾞ", "べ")
        sblText.Replace("ﾍﾟ", "ぺ")
        sblText.Replace("ﾎﾞ", "ぼ")
        sblText.Replace("ﾎﾟ", "ぽ")
        ' ｳﾞ maps to the full-width katakana ヴ, not to hiragana, so output from this routine can
        ' still contain that one katakana letter.
        sblText.Replace("ｳﾞ", "ヴ")

        sblText.Replace("ｧ"c, "ぁ"c)
        sblText.Replace("ｱ"c, "あ"c)
        sblText.Replace("ｨ"c, "ぃ"c)
        sblText.Replace("ｲ"c, "い"c)
        sblText.Replace("ｩ"c, "ぅ"c)
        sblText.Replace("ｳ"c, "う"c)
        sblText.Replace("ｪ"c, "ぇ"c)
        sblText.Replace("ｴ"c, "え"c)
        sblText.Replace("ｫ"c, "ぉ"c)
        sblText.Replace("ｵ"c, "お"c)
        sblText.Replace("ｶ"c, "か"c)
        sblText.Replace("ｷ"c, "き"c)
        sblText.Replace("ｸ"c, "く"c)
        sblText.Replace("ｹ"c, "け"c)
        sblText.Replace("ｺ"c, "こ"c)
        sblText.Replace("ｻ"c, "さ"c)
        sblText.Replace("ｼ"c, "し"c)
        sblText.Replace("ｽ"c, "す"c)
        sblText.Replace("ｾ"c, "せ"c)
        sblText.Replace("ｿ"c, "そ"c)
        sblText.Replace("ﾀ"c, "た"c)
        sblText.Replace("ﾁ"c, "ち"c)
        sblText.Replace("ｯ"c, "っ"c)
        sblText.Replace("ﾂ"c, "つ"c)
        sblText.Replace("ﾃ"c, "て"c)
        sblText.Replace("ﾄ"c, "と"c)
        sblText.Replace("ﾅ"c, "な"c)
        sblText.Replace("ﾆ"c, "に"c)
        sblText.Replace("ﾇ"c, "ぬ"c)
        sblText.Replace("ﾈ"c, "ね"c)
        sblText.Replace("ﾉ"c, "の"c)
        sblText.Replace("ﾊ"c, "は"c)
        sblText.Replace("ﾋ"c, "ひ"c)
        sblText.Replace("ﾌ"c, "ふ"c)
        sblText.Replace("ﾍ"c, "へ"c)
        sblText.Replace("ﾎ"c, "ほ"c)
        sblText.Replace("ﾏ"c, "ま"c)
        sblText.Replace("ﾐ"c, "み"c)
        sblText.Replace("ﾑ"c, "む"c)
        sblText.Replace("ﾒ"c, "め"c)
        sblText.Replace("ﾓ"c, "も"c)
        sblText.Replace("ｬ"c, "ゃ"c)
        sblText.Replace("ﾔ"c, "や"c)
        sblText.Replace("ｭ"c, "ゅ"c)
        sblText.Replace("ﾕ"c, "ゆ"c)
        sblText.Replace("ｮ"c, "ょ"c)
        sblText.Replace("ﾖ"c, "よ"c)
        sblText.Replace("ﾗ"c, "ら"c)
        sblText.Replace("ﾘ"c, "り"c)
        sblText.Replace("ﾙ"c, "る"c)
        sblText.Replace("ﾚ"c, "れ"c)
        sblText.Replace("ﾛ"c, "ろ"c)
        sblText.Replace("ﾜ"c, "わ"c)
        sblText.Replace("ｦ"c, "を"c)
        sblText.Replace("ﾝ"c, "ん"c)
        sblText.Replace("｡"c, "。"c)
        sblText.Replace("｢"c, "「"c)
        sblText.Replace("｣"c, "」"c)
        sblText.Replace("､"c, "、"c)
        sblText.Replace("･"c, "・"c)
        sblText.Replace("ｰ"c, "ー"c)
        sblText.Replace("ﾞ"c, "゛"c)
        sblText.Replace("ﾟ"c, "゜"c)
    End Sub

    ''' <summary>
    ''' Narrows full-width katakana and Japanese punctuation to half width. Each voiced or
    ''' semi-voiced letter expands into a base plus a separate mark, which is why these lines use
    ''' string Replace. The text grows by one character per such letter: "ガッコウ" (4 characters)
    ''' becomes "ｶﾞｯｺｳ" (5).
    ''' </summary>
    Sub mdlTssEngineOption_WidKanaN_11(ByRef sblText As System.Text.StringBuilder)
        sblText.Replace("ガ", "ｶﾞ")
        sblText.Replace("ギ", "ｷﾞ")
        sblText.Replace("グ", "ｸﾞ")
        sblText.Replace("ゲ", "ｹﾞ")
        sblText.Replace("ゴ", "ｺﾞ")
        sblText.Replace("ザ", "ｻﾞ")
        sblText.Replace("ジ", "ｼﾞ")
        sblText.Replace("ズ", "ｽﾞ")
        sblText.Replace("ゼ", "ｾﾞ")
        sblText.Replace("ゾ", "ｿﾞ")
        sblText.Replace("ダ", "ﾀﾞ")
        sblText.Replace("ヂ", "ﾁﾞ")
        sblText.Replace("ヅ", "ﾂﾞ")
        sblText.Replace("デ", "ﾃﾞ")
        sblText.Replace("ド", "ﾄﾞ")
        sblText.Replace("バ", "ﾊﾞ")
        sblText.Replace("パ", "ﾊﾟ")
        sblText.Replace("ビ", "ﾋﾞ")
        sblText.Replace("ピ", "ﾋﾟ")
        sblText.Replace("ブ", "ﾌﾞ")
        sblText.Replace("プ", "ﾌﾟ")
        sblText.Replace("ベ", "ﾍﾞ")
        sblText.Replace("ペ", "ﾍﾟ")
        sblText.Replace("ボ", "ﾎﾞ")
        sblText.Replace("ポ", "ﾎﾟ")
        sblText.Replace("ヴ", "ｳﾞ")

        sblText.Replace("ァ"c, "ｧ"c)
        sblText.Replace("ア"c, "ｱ"c)
        sblText.Replace("ィ"c, "ｨ"c)
        sblText.Replace("イ"c, "ｲ"c)
        sblText.Replace("ゥ"c, "ｩ"c)
        sblText.Replace("ウ"c, "ｳ"c)
        sblText.Replace("ェ"c, "ｪ"c)
        sblText.Replace("エ"c, "ｴ"c)
        sblText.Replace("ォ"c, "ｫ"c)
        sblText.Replace("オ"c, "ｵ"c)
        sblText.Replace("カ"c, "ｶ"c)
        sblText.Replace("キ"c, "ｷ"c)
        sblText.Replace("ク"c, "ｸ"c)
        sblText.Replace("ケ"c, "ｹ"c)
        sblText.Replace("コ"c, "ｺ"c)
        sblText.Replace("サ"c, "ｻ"c)
        sblText.Replace("シ"c, "ｼ"c)
        sblText.Replace("ス"c, "ｽ"c)
        sblText.Replace("セ"c, "ｾ"c)
        sblText.Replace("ソ"c, "ｿ"c)
        sblText.Replace("タ"c, "ﾀ"c)
        sblText.Replace("チ"c, "ﾁ"c)
        sblText.Replace("ッ"c, "ｯ"c)
        sblText.Replace("ツ"c, "ﾂ"c)
        sblText.Replace("テ"c, "ﾃ"c)
        sblText.Replace("ト"c, "ﾄ"c)
        sblText.Replace("ナ"c, "ﾅ"c)
        sblText.Replace("ニ"c, "ﾆ"c)
        sblText.Replace("ヌ"c, "ﾇ"c)
        sblText.Replace("ネ"c, "ﾈ"c)
        sblText.Replace("ノ"c, "ﾉ"c)
        sblText.Replace("ハ"c, "ﾊ"c)
        sblText.Replace("ヒ"c, "ﾋ"c)
        sblText.Replace("フ"c, "ﾌ"c)
        sblText.Replace("ヘ"c, "ﾍ"c)
        sblText.Replace("ホ"c, "ﾎ"c)
        sblText.Replace("マ"c, "ﾏ"c)
        sblText.Replace("ミ"c, "ﾐ"c)
        sblText.Replace("ム"c, "ﾑ"c)
        sblText.Replace("メ"c, "ﾒ"c)
        sblText.Replace("モ"c, "ﾓ"c)
        sblText.Replace("ャ"c, "ｬ"c)
        sblText.Replace("ヤ"c, "ﾔ"c)
        sblText.Replace("ュ"c, "ｭ"c)
        sblText.Replace("ユ"c, "ﾕ"c)
        sblText.Replace("ョ"c, "ｮ"c)
        sblText.Replace("ヨ"c, "ﾖ"c)
        sblText.Replace("ラ"c, "ﾗ"c)
        sblText.Replace("リ"c, "ﾘ"c)
        sblText.Replace("ル"c, "ﾙ"c)
        sblText.Replace("レ"c, "ﾚ"c)
        sblText.Replace("ロ"c, "ﾛ"c)
        sblText.Replace("ワ"c, "ﾜ"c)
        sblText.Replace("ヲ"c, "ｦ"c)
        sblText.Replace("ン"c, "ﾝ"c)
        ' Punctuation and the long-vowel mark are narrowed wherever they appear, including inside
        ' hiragana or kanji text, not only next to katakana.
        sblText.Replace("。"c, "｡"c)
        sblText.Replace("「"c, "｢"c)
        sblText.Replace("」"c, "｣"c)
        sblText.Replace("、"c, "､"c)
        sblText.Replace("・"c, "･"c)
        sblText.Replace("ー"c, "ｰ"c)
        sblText.Replace("゛"c, "ﾞ"c)
        sblText.Replace("゜"c, "ﾟ"c)
    End Sub
    ''' <summary>
    ''' Turns full-width katakana into hiragana one character for one, so the length is kept. Each
    ''' voiced katakana in the table has a single precomposed hiragana counterpart. Small ヵ and ヶ
    ''' are not in the table and stay katakana, and punctuation is not changed.
    ''' </summary>
    Sub mdlTssEngineOption_WidKanaH_12(ByRef sblText As System.Text.StringBuilder)
        sblText.Replace("ガ"c, "が"c)
        sblText.Replace("ギ"c, "ぎ"c)
        sblText.Replace("グ"c, "ぐ"c)
        sblText.Replace("ゲ"c, "げ"c)
        sblText.Replace("ゴ"c, "ご"c)
        sblText.Replace("ザ"c, "ざ"c)
        sblText.Replace("ジ"c, "じ"c)
        sblText.Replace("ズ"c, "ず"c)
        sblText.Replace("ゼ"c, "ぜ"c)
        sblText.Replace("ゾ"c, "ぞ"c)
        sblText.Replace("ダ"c, "だ"c)
        sblText.Replace("ヂ"c, "ぢ"c)
        sblText.Replace("ヅ"c, "づ"c)
        sblText.Replace("デ"c, "で"c)
        sblText.Replace("ド"c, "ど"c)
        sblText.Replace("バ"c, "ば"c)
        sblText.Replace("パ"c, "ぱ"c)
        sblText.Replace("ビ"c, "び"c)
        sblText.Replace("ピ"c, "ぴ"c)
        sblText.Replace("ブ"c, "ぶ"c)
        sblText.Replace("プ"c, "ぷ"c)
        sblText.Replace("ベ"c, "べ"c)
        sblText.Replace("ペ"c, "ぺ"c)
        sblText.Replace("ボ"c, "ぼ"c)
        sblText.Replace("ポ"c, "ぽ"c)
        ' ヴ is mapped to itself, so it remains katakana after this routine.
        sblText.Replace("ヴ"c, "ヴ"c)

        sblText.Replace("ァ"c, "ぁ"c)
        sblText.Replace("ア"c, "あ"c)
        sblText.Replace("ィ"c, "ぃ"c)
        sblText.Replace("イ"c, "い"c)
        sblText.Replace("ゥ"c, "ぅ"c)
        sblText.Replace("ウ"c, "う"c)
        sblText.Replace("ェ"c, "ぇ"c)
        sblText.Replace("エ"c, "え"c)
        sblText.Replace("ォ"c, "ぉ"c)
        sblText.Replace("オ"c, "お"c)
        sblText.Replace("カ"c, "か"c)
        sblText.Replace("キ"c, "き"c)
        sblText.Replace("ク"c, "く"c)
        sblText.Replace("ケ"c, "け"c)
        sblText.Replace("コ"c, "こ"c)
        sblText.Replace("サ"c, "さ"c)
        sblText.Replace("シ"c, "し"c)
        sblText.Replace("ス"c, "す"c)
        sblText.Replace("セ"c, "せ"c)
        sblText.Replace("ソ"c, "そ"c)
        sblText.Replace("タ"c, "た"c)
        sblText.Replace("チ"c, "ち"c)
        sblText.Replace("ッ"c, "っ"c)
        sblText.Replace("ツ"c, "つ"c)
        sblText.Replace("テ"c, "て"c)
        sblText.Replace("ト"c, "と"c)
        sblText.Replace("ナ"c, "な"c)
        sblText.Replace("ニ"c, "に"c)
        sblText.Replace("ヌ"c, "ぬ"c)
        sblText.Replace("ネ"c, "ね"c)
        sblText.Replace("ノ"c, "の"c)
        sblText.Replace("ハ"c, "は"c)
        sblText.Replace("ヒ"c, "ひ"c)
        sblText.Replace("フ"c, "ふ"c)
        sblText.Replace("ヘ"c, "へ"c)
        sblText.Replace("ホ"c, "ほ"c)
        sblText.Replace("マ"c, "ま"c)
        sblText.Replace("ミ"c, "み"c)
        sblText.Replace("ム"c, "む"c)
        sblText.Replace("メ"c, "め"c)
        sblText.Replace("モ"c, "も"c)
        sblText.Replace("ャ"c, "ゃ"c)
        sblText.Replace("ヤ"c, "や"c)
        sblText.Replace("ュ"c, "ゅ"c)
        sblText.Replace("ユ"c, "ゆ"c)
        sblText.Replace("ョ"c, "ょ"c)
        sblText.Replace("ヨ"c, "よ"c)
        sblText.Replace("ラ"c, "ら"c)
        sblText.Replace("リ"c, "り"c)
        sblText.Replace("ル"c, "る"c)
        sblText.Replace("レ"c, "れ"c)
        sblText.Replace("ロ"c, "ろ"c)
        sblText.Replace("ワ"c, "わ"c)
        sblText.Replace("ヲ"c, "を"c)
        sblText.Replace("ン"c, "ん"c)
    End Sub
    ''' <summary>
    ''' Converts full-width hiragana straight to half-width katakana. Voiced and semi-voiced letters
    ''' expand to two characters, so "がっこう" (4 characters) becomes "ｶﾞｯｺｳ" (5). Full-width
    ''' punctuation and marks are narrowed too, wherever they occur.
    ''' </summary>
    Sub mdlTssEngineOption_WidHiraN_13(ByRef sblText As System.Text.StringBuilder)
        sblText.Replace("が", "ｶﾞ")
        sblText.Replace("ぎ", "ｷﾞ")
        sblText.Replace("ぐ", "ｸﾞ")
        sblText.Replace("げ", "ｹﾞ")
        sblText.Replace("ご", "ｺﾞ")
        sblText.Replace("ざ", "ｻﾞ")
        sblText.Replace("じ", "ｼﾞ")
        sblText.Replace("ず", "ｽﾞ")
        sblText.Replace("ぜ", "ｾﾞ")
        sblText.Replace("ぞ", "ｿﾞ")
        sblText.Replace("だ", "ﾀﾞ")
        sblText.Replace("ぢ", "ﾁﾞ")
        sblText.Replace("づ", "ﾂﾞ")
        sblText.Replace("で", "ﾃﾞ")
        sblText.Replace("ど", "ﾄﾞ")
        sblText.Replace("ば", "ﾊﾞ")
        sblText.Replace("ぱ", "ﾊﾟ")
        sblText.Replace("び", "ﾋﾞ")
        sblText.Replace("ぴ", "ﾋﾟ")
        sblText.Replace("ぶ", "ﾌﾞ")
        sblText.Replace("ぷ", "ﾌﾟ")
        sblText.Replace("べ", "ﾍﾞ")
        sblText.Replace("ぺ", "ﾍﾟ")
        sblText.Replace("ぼ", "ﾎﾞ")
        sblText.Replace("ぽ", "ﾎﾟ")

        sblText.Replace("ぁ"c, "ｧ"c)
        sblText.Replace("あ"c, "ｱ"c)
        sblText.Replace("ぃ"c, "ｨ"c)
        sblText.Replace("い"c, "ｲ"c)
        sblText.Replace("ぅ"c, "ｩ"c)
        sblText.Replace("う"c, "ｳ"c)
        sblText.Replace("ぇ"c, "ｪ"c)
        sblText.Replace("え"c, "ｴ"c)
        sblText.Replace("ぉ"c, "ｫ"c)
        sblText.Replace("お"c, "ｵ"c)
        sblText.Replace("か"c, "ｶ"c)
        sblText.Replace("き"c, "ｷ"c)
        sblText.Replace("く"c, "ｸ"c)
        sblText.Replace("け"c, "ｹ"c)
        sblText.Replace("こ"c, "ｺ"c)
        sblText.Replace("さ"c, "ｻ"c)
        sblText.Replace("し"c, "ｼ"c)
        sblText.Replace("す"c, "ｽ"c)
        sblText.Replace("せ"c, "ｾ"c)
        sblText.Replace("そ"c, "ｿ"c)
        sblText.Replace("た"c, "ﾀ"c)
        sblText.Replace("ち"c, "ﾁ"c)
        sblText.Replace("っ"c, "ｯ"c)
        sblText.Replace("つ"c, "ﾂ"c)
        sblText.Replace("て"c, "ﾃ"c)
        sblText.Replace("と"c, "ﾄ"c)
        sblText.Replace("な"c, "ﾅ"c)
        sblText.Replace("に"c, "ﾆ"c)
        sblText.Replace("ぬ"c, "ﾇ"c)
        sblText.Replace("ね"c, "ﾈ"c)
        sblText.Replace("の"c, "ﾉ"c)
        sblText.Replace("は"c, "ﾊ"c)
        sblText.Replace("ひ"c, "ﾋ"c)
        sblText.Replace("ふ"c, "ﾌ"c)
        sblText.Replace("へ"c, "ﾍ"c)
        sblText.Replace("ほ"c, "ﾎ"c)
        sblText.Replace("ま"c, "ﾏ"c)
        sblText.Replace("み"c, "ﾐ"c)
        sblText.Replace("む"c, "ﾑ"c)
        sblText.Replace("め"c, "ﾒ"c)
        sblText.Replace("も"c, "ﾓ"c)
        sblText.Replace("ゃ"c, "ｬ"c)
        sblText.Replace("や"c, "ﾔ"c)
        sblText.Replace("ゅ"c, "ｭ"c)
        sblText.Replace("ゆ"c, "ﾕ"c)
        sblText.Replace("ょ"c, "ｮ"c)
        sblText.Replace("よ"c, "ﾖ"c)
        sblText.Replace("ら"c, "ﾗ"c)
        sblText.Replace("り"c, "ﾘ"c)
        sblText.Replace("る"c, "ﾙ"c)
        sblText.Replace("れ"c, "ﾚ"c)
        sblText.Replace("ろ"c, "ﾛ"c)
        sblText.Replace("わ"c, "ﾜ"c)
        sblText.Replace("を"c, "ｦ"c)
        sblText.Replace("ん"c, "ﾝ"c)
        sblText.Replace("。"c, "｡"c)
        sblText.Replace("「"c, "｢"c)
        sblText.Replace("」"c, "｣"c)
        sblText.Replace("、"c, "､"c)
        sblText.Replace("・"c, "･"c)
        sblText.Replace("ー"c, "ｰ"c)
        sblText.Replace("゛"c, "ﾞ"c)
        sblText.Replace("゜"c, "ﾟ"c)
    End Sub
    ''' <summary>
    ''' Converts hiragana to full-width katakana one for one, keeping the length. Voiced letters are
    ''' separate code points and need no pair handling, so "ぱん" becomes "パン". Punctuation and the
    ''' long-vowel mark are left as they are.
    ''' </summary>
    Sub mdlTssEngineOption_WidHiraK_14(ByRef sblText As System.Text.StringBuilder)

        sblText.Replace("が"c, "ガ"c)
        sblText.Replace("ぎ"c, "ギ"c)
        sblText.Replace("ぐ"c, "グ"c)
        sblText.Replace("げ"c, "ゲ"c)
        sblText.Replace("ご"c, "ゴ"c)
        sblText.Replace("ざ"c, "ザ"c)
        sblText.Replace("じ"c, "ジ"c)
        sblText.Replace("ず"c, "ズ"c)
        sblText.Replace("ぜ"c, "ゼ"c)
        sblText.Replace("ぞ"c, "ゾ"c)
        sblText.Replace("だ"c, "ダ"c)
        sblText.Replace("ぢ"c, "ヂ"c)
        sblText.Replace("づ"c, "ヅ"c)
        sblText.Replace("で"c, "デ"c)
        sblText.Replace("ど"c, "ド"c)
        sblText.Replace("ば"c, "バ"c)
        sblText.Replace("ぱ"c, "パ"c)
        sblText.Replace("び"c, "ビ"c)
        sblText.Replace("ぴ"c, "ピ"c)
        sblText.Replace("ぶ"c, "ブ"c)
        sblText.Replace("ぷ"c, "プ"c)
        sblText.Replace("べ"c, "ベ"c)
        sblText.Replace("ぺ"c, "ペ"c)
        sblText.Replace("ぼ"c, "ボ"c)
        sblText.Replace("ぽ"c, "ポ"c)

        sblText.Replace("ぁ"c, "ァ"c)
        sblText.Replace("あ"c, "ア"c)
        sblText.Replace("ぃ"c, "ィ"c)
        sblText.Replace("い"c, "イ"c)
        sblText.Replace("ぅ"c, "ゥ"c)
        sblText.Replace("う"c, "ウ"c)
        sblText.Replace("ぇ"c, "ェ"c)
        sblText.Replace("え"c, "エ"c)
        sblText.Replace("ぉ"c, "ォ"c)
        sblText.Replace("お"c, "オ"c)
        sblText.Replace("か"c, "カ"c)
        sblText.Replace("き"c, "キ"c)
        sblText.Replace("く"c, "ク"c)
        sblText.Replace("け"c, "ケ"c)
        sblText.Replace("こ"c, "コ"c)
        sblText.Replace("さ"c, "サ"c)
        sblText.Replace("し"c, "シ"c)
        sblText.Replace("す"c, "ス"c)
        sblText.Replace("せ"c, "セ"c)
        sblText.Replace("そ"c, "ソ"c)
        sblText.Replace("た"c, "タ"c)
        sblText.Replace("ち"c, "チ"c)
        sblText.Replace("っ"c, "ッ"c)
        sblText.Replace("つ"c, "ツ"c)
        sblText.Replace("て"c, "テ"c)
        sblText.Replace("と"c, "ト"c)
        sblText.Replace("な"c, "ナ"c)
        sblText.Replace("に"c, "ニ"c)
        sblText.Replace("ぬ"c, "ヌ"c)
        sblText.Replace("ね"c, "ネ"c)
        sblText.Replace("の"c, "ノ"c)
        sblText.Replace("は"c, "ハ"c)
        sblText.Replace("ひ"c, "ヒ"c)
        sblText.Replace("ふ"c, "フ"c)
        sblText.Replace("へ"c, "ヘ"c)
        sblText.Replace("ほ"c, "ホ"c)
        sblText.Replace("ま"c, "マ"c)
        sblText.Replace("み"c, "ミ"c)
        sblText.Replace("む"c, "ム"c)
        sblText.Replace("め"c, "メ"c)
        sblText.Replace("も"c, "モ"c)
        sblText.Replace("ゃ"c, "ャ"c)
        sblText.Replace("や"c, "ヤ"c)
        sblText.Replace("ゅ"c, "ュ"c)
        sblText.Replace("ゆ"c, "ユ"c)
        sblText.Replace("ょ"c, "ョ"c)
        sblText.Replace("よ"c, "ヨ"c)
        sblText.Replace("ら"c, "ラ"c)
        sblText.Replace("り"c, "リ"c)
        sblText.Replace("る"c, "ル"c)
        sblText.Replace("れ"c, "レ"c)
        sblText.Replace("ろ"c, "ロ"c)
        sblText.Replace("わ"c, "ワ"c)
        sblText.Replace("を"c, "ヲ"c)
        sblText.Replace("ん"c, "ン"c)
        sblText.Replace("。"c, "。"c)
    End Sub


    ''' <summary>
    ''' Widens ASCII symbols one character each. Most become their full-width forms, but the double
    ''' quote becomes the right double quotation mark ”, the apostrophe becomes ’, the backslash
    ''' becomes the full-width yen sign ￥, and the tilde becomes the full-width macron ￣. Letters,
    ''' digits and the space are handled by their own routines.
    ''' </summary>
    Sub mdlTssEngineOption_AsciiNar_15(ByRef sblText As System.Text.StringBuilder)
        sblText.Replace("!"c, "！"c)
        sblText.Replace(""""c, ChrW(&H201D))
        sblText.Replace("#"c, "＃"c)
        sblText.Replace("$"c, "＄"c)
        sblText.Replace("%"c, "％"c)
        sblText.Replace("&"c, "＆"c)
        sblText.Replace("'"c, "’"c)
        sblText.Replace("("c, "（"c)
        sblText.Replace(")"c, "）"c)
        sblText.Replace("*"c, "＊"c)
        sblText.Replace("+"c, "＋"c)
        sblText.Replace(","c, "，"c)
        sblText.Replace("-"c, "－"c)
        sblText.Replace("."c, "．"c)
        sblText.Replace("/"c, "／"c)
        sblText.Replace(":"c, "："c)
        sblText.Replace(";"c, "；"c)
        sblText.Replace("<"c, "＜"c)
        sblText.Replace("="c, "＝"c)
        sblText.Replace(">"c, "＞"c)
        sblText.Replace("?"c, "？"c)
        sblText.Replace("@"c, "＠"c)
        sblText.Replace("["c, "［"c)
        sblText.Replace("\"c, "￥"c)
        sblText.Replace("]"c, "］"c)
        sblText.Replace("^"c, "＾"c)
        sblText.Replace("_"c, "＿"c)
        sblText.Replace("`"c, "｀"c)
        sblText.Replace("{"c, "｛"c)
        sblText.Replace("|"c, "｜"c)
        sblText.Replace("}"c, "｝"c)
        sblText.Replace("~"c, "￣"c)
    End Sub
    ''' <summary>
    ''' Reverses the symbol widening. Only ” and ’ are mapped back, so “ and ‘ stay as they are.
    ''' Full-width symbols already in the text are narrowed along with the converted ones: "＃#"
    ''' widened gives "＃＃", and narrowed again gives "##".
    ''' </summary>
    Sub mdlTssEngineOption_AsciiWid_16(ByRef sblText As System.Text.StringBuilder)
        sblText.Replace("！"c, "!"c)
        sblText.Replace(ChrW(&H201D), """"c)
        sblText.Replace("＃"c, "#"c)
        sblText.Replace("＄"c, "$"c)
        sblText.Replace("％"c, "%"c)
        sblText.Replace("＆"c, "&"c)
        sblText.Replace("’"c, "'"c)
        sblText.Replace("（"c, "("c)
        sblText.Replace("）"c, ")"c)
        sblText.Replace("＊"c, "*"c)
        sblText.Replace("＋"c, "+"c)
        sblText.Replace("，"c, ","c)
        sblText.Replace("－"c, "-"c)
        sblText.Replace("．"c, "."c)
        sblText.Replace("／"c, "/"c)
        sblText.Replace("："c, ":"c)
        sblText.Replace("；"c, ";"c)
        sblText.Replace("＜"c, "<"c)
        sblText.Replace("＝"c, "="c)
        sblText.Replace("＞"c, ">"c)
        sblText.Replace("？"c, "?"c)
        sblText.Replace("＠"c, "@"c)
        sblText.Replace("［"c, "["c)
        sblText.Replace("￥"c, "\"c)
        sblText.Replace("］"c, "]"c)
        sblText.Replace("＾"c, "^"c)
        sblText.Replace("＿"c, "_"c)
        sblText.Replace("｀"c, "`"c)
        sblText.Replace("｛"c, "{"c)
        sblText.Replace("｜"c, "|"c)
        sblText.Replace("｝"c, "}"c)
        sblText.Replace("￣"c, "~"c)
    End Sub
    ''' <summary>
    ''' Performs the same ASCII symbol widening as above, then also widens half-width Japanese
    ''' punctuation, the long-vowel mark and the two voicing marks. These marks are converted singly
    ''' with no pairing, so a half-width "ｶﾞ" becomes "ｶ゛" with the base still half-width.
    ''' </summary>
    Sub mdlTssEngineOption_KigouNar_17(ByRef sblText As System.Text.StringBuilder)
        sblText.Replace("!"c, "！"c)
        sblText.Replace(""""c, ChrW(&H201D))
        sblText.Replace("#"c, "＃"c)
        sblText.Replace("$"c, "＄"c)
        sblText.Replace("%"c, "％"c)
        sblText.Replace("&"c, "＆"c)
        sblText.Replace("'"c, "’"c)
        sblText.Replace("("c, "（"c)
        sblText.Replace(")"c, "）"c)
        sblText.Replace("*"c, "＊"c)
        sblText.Replace("+"c, "＋"c)
        sblText.Replace(","c, "，"c)
        sblText.Replace("-"c, "－"c)
        sblText.Replace("."c, "．"c)
        sblText.Replace("/"c, "／"c)
        sblText.Replace(":"c, "："c)
        sblText.Replace(";"c, "；"c)
        sblText.Replace("<"c, "＜"c)
        sblText.Replace("="c, "＝"c)
        sblText.Replace(">"c, "＞"c)
        sblText.Replace("?"c, "？"c)
        sblText.Replace("@"c, "＠"c)
        sblText.Replace("["c, "［"c)
        sblText.Replace("\"c, "￥"c)
        sblText.Replace("]"c, "］"c)
        sblText.Replace("^"c, "＾"c)
        sblText.Replace("_"c, "＿"c)
        sblText.Replace("`"c, "｀"c)
        sblText.Replace("{"c, "｛"c)
        sblText.Replace("|"c, "｜"c)
        sblText.Replace("}"c, "｝"c)
        sblText.Replace("~"c, "￣"c)
        sblText.Replace("｡"c, "。"c)
        sblText.Replace("｢"c, "「"c)
        sblText.Replace("｣"c, "」"c)
        sblText.Replace("､"c, "、"c)
        sblText.Replace("･"c, "・"c)
        sblText.Replace("ｰ"c, "ー"c)
        sblText.Replace("ﾞ"c, "゛"c)
        sblText.Replace("ﾟ"c, "゜"c)
    End Sub
    ''' <summary>
    ''' Reverses the combined widening. The full-width long-vowel and voicing marks are narrowed
    ''' even inside full-width kana text, so "カー" becomes "カｰ".
    ''' </summary>
    Sub mdlTssEngineOption_KigouWid_18(ByRef sblText As System.Text.StringBuilder)
        sblText.Replace("！"c, "!"c)
        sblText.Replace(ChrW(&H201D), """"c)
        sblText.Replace("＃"c, "#"c)
        sblText.Replace("＄"c, "$"c)
        sblText.Replace("％"c, "%"c)
        sblText.Replace("＆"c, "&"c)
        sblText.Replace("’"c, "'"c)
        sblText.Replace("（"c, "("c)
        sblText.Replace("）"c, ")"c)
        sblText.Replace("＊"c, "*"c)
        sblText.Replace("＋"c, "+"c)
        sblText.Replace("，"c, ","c)
        sblText.Replace("－"c, "-"c)
        sblText.Replace("．"c, "."c)
        sblText.Replace("／"c, "/"c)
        sblText.Replace("："c, ":"c)
        sblText.Replace("；"c, ";"c)
        sblText.Replace("＜"c, "<"c)
        sblText.Replace("＝"c, "="c)
        sblText.Replace("＞"c, ">"c)
        sblText.Replace("？"c, "?"c)
        sblText.Replace("＠"c, "@"c)
        sblText.Replace("［"c, "["c)
        sblText.Replace("￥"c, "\"c)
        sblText.Replace("］"c, "]"c)
        sblText.Replace("＾"c, "^"c)
        sblText.Replace("＿"c, "_"c)
        sblText.Replace("｀"c, "`"c)
        sblText.Replace("｛"c, "{"c)
        sblText.Replace("｜"c, "|"c)
        sblText.Replace("｝"c, "}"c)
        sblText.Replace("￣"c, "~"c)
        sblText.Replace("。"c, "｡"c)
        sblText.Replace("「"c, "｢"c)
        sblText.Replace("」"c, "｣"c)
        sblText.Replace("、"c, "､"c)
        sblText.Replace("・"c, "･"c)
        sblText.Replace("ー"c, "ｰ"c)
        sblText.Replace("゛"c, "ﾞ"c)
        sblText.Replace("゜"c, "ﾟ"c)
    End Sub

    ''' <summary>
    ''' Turns each ASCII space into an ideographic space. Tabs, no-break spaces and other whitespace
    ''' are unchanged.
    ''' </summary>
    Sub mdlTssEngineOption_SpaceNar_19(ByRef sblText As System.Text.StringBuilder)
        sblText.Replace(" "c, "　"c)
    End Sub
    ''' <summary>
    ''' Turns each ideographic space back into an ASCII space. Spaces that were already full-width
    ''' before widening also come back narrow.
    ''' </summary>
    Sub mdlTssEngineOption_SpaceWid_20(ByRef sblText As System.Text.StringBuilder)
        sblText.Replace("　"c, " "c)
    End Sub

    ''' <summary>
    ''' Walks mdlConst.GC_KangxiRadicalsArray in groups of three. For each group, every occurrence
    ''' of the character named by the second entry is replaced with the one named by the third; the
    ''' first entry is not read here. The array length must be a multiple of three, otherwise the
    ''' last short group throws IndexOutOfRangeException at intLoopCnt + 2.
    ''' </summary>
    Sub mdlTssEngineOption_KgxToPan_21(ByRef sblText As System.Text.StringBuilder)
        For intLoopCnt As Int32 = 0 To mdlConst.GC_KangxiRadicalsArray.Length - 1 Step 3
            ' Each entry holds bare hex digits. Prefixing "&H" lets CInt read it as hexadecimal,
            ' and ChrW builds one UTF-16 code unit, so each value must fit in 0–FFFF. Groups run
            ' in array order, so a character produced by one group is rewritten again by any later
            ' group whose source it matches.
            sblText.Replace(ChrW(CInt("&H" & mdlConst.GC_KangxiRadicalsArray(intLoopCnt + 1))), ChrW(CInt("&H" & mdlConst.GC_KangxiRadicalsArray(intLoopCnt + 2))))
        Next
    End Sub
    ''' <summary>
    ''' Runs the same walk in the opposite direction, third entry to second. Applying both routines
    ''' restores the text except where a target character was already present beforehand.
    ''' </summary>
    Sub mdlTssEngineOption_PanToKgx_22(ByRef sblText As System.Text.StringBuilder)
        For intLoopCnt As Int32 = 0 To mdlConst.GC_KangxiRadicalsArray.Length - 1 Step 3
            sblText.Replace(ChrW(CInt("&H" & mdlConst.GC_KangxiRadicalsArray(intLoopCnt + 2))), ChrW(CInt("&H" & mdlConst.GC_KangxiRadicalsArray(intLoopCnt + 1))))
        Next
    End Sub

    ''' <summary>
    ''' Converts the whole text to simplified Chinese with StrConv. The text is copied out, the
    ''' builder is emptied by setting Length to 0 and then refilled, so the caller's builder object
    ''' ends up holding the result.
    ''' </summary>
    Sub mdlTssEngineOption_SimplChi_23(ByRef sblText As System.Text.StringBuilder)
        Dim strText As String = sblText.ToString
        sblText.Length = 0
        sblText.Append(StrConv(strText, VbStrConv.SimplifiedChinese))
    End Sub
    ''' <summary>
    ''' Traditional Chinese counterpart, using the same copy, clear and append sequence.
    ''' </summary>
    Sub mdlTssEngineOption_TradiChi_24(ByRef sblText As System.Text.StringBuilder)
        Dim strText As String = sblText.ToString
        sblText.Length = 0
        sblText.Append(StrConv(strText, VbStrConv.TraditionalChinese))
    End Sub

    ''' <summary>
    ''' Produces strOutByte as a run of two-digit hex pairs. With the [16進数入力] token in strOpt,
    ''' strIn16Text is read and checked as a hex listing; otherwise it is text encoded in code page
    ''' intCodePage. Failures set strError to a message prefixed with strMode and set strFinally to
    ''' 2. Empty input is an error only when bleBkankOk is False. strOutByte is assigned only on
    ''' success, so after an error or an accepted blank it keeps the caller's value.
    ''' </summary>
    Sub mdlTssEngineOption_16TextToByte(ByVal strIn16Text As String, ByRef strOutByte As String, ByRef strOpt As String, ByVal intCodePage As Integer, ByRef strError As String, ByRef strFinally As String, ByRef strMode As String, ByRef bleBkankOk As Boolean)
        Dim strWkTText As String = strIn16Text
        Dim strWkTData As String = ""
        Dim sbl As New System.Text.StringBuilder()
        ' Line breaks are folded to Lf so the later patterns only need to handle \n. This copy is
        ' used only in hex mode; the text branch encodes strIn16Text with its original line
        ' endings.
        strWkTText = strWkTText.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
        ' Traced on "0a ff ; note\r\n41": after folding it is "0a ff ; note\n41". The comment rule
        ' gives "0a ff ,41", spaces give "0a,ff,,41", and collapsing commas gives "0a,ff,41",
        ' which yields "0aff41" below.
        If Not strOpt.IndexOf("[16進数入力]") < 0 Then
            ' A comment runs from ; to the line end. Since . does not match \n, the match stops at
            ' that line's break and consumes it, leaving one separator. Comments are removed
            ' before spaces become separators, so words inside a comment never become items.
            strWkTText = System.Text.RegularExpressions.Regex.Replace(strWkTText, ";.*\n", ",")
            ' Catches a comment on the last line, which has no \n for the previous pattern to end
            ' on.
            strWkTText = System.Text.RegularExpressions.Regex.Replace(strWkTText, "\;.*", ",")
            ' Only spaces, line breaks and commas separate items. A tab stays inside an item and
            ' later fails the two-digit or hex check.
            strWkTText = System.Text.RegularExpressions.Regex.Replace(strWkTText, " +", ",")
            strWkTText = System.Text.RegularExpressions.Regex.Replace(strWkTText, ",+", ",")
            strWkTText = System.Text.RegularExpressions.Regex.Replace(strWkTText, ",+$", ",")
            strWkTText = System.Text.RegularExpressions.Regex.Replace(strWkTText, ";.$", ",")
            strWkTText = System.Text.RegularExpressions.Regex.Replace(strWkTText, ",+$", ",")
            strWkTText = System.Text.RegularExpressions.Regex.Replace(strWkTText, ",\n", ",")
            strWkTText = System.Text.RegularExpressions.Regex.Replace(strWkTText, "\n", ",")
            strWkTText = System.Text.RegularExpressions.Regex.Replace(strWkTText, ",+", ",")
            strWkTText = System.Text.RegularExpressions.Regex.Replace(strWkTText, "^,", "")
            ' Input that was empty, or held only spaces or comments, reaches this check once the
            ' leading separator is dropped above.
            If strWkTText.Length = 0 Then
                ' With bleBkankOk True, a blank listing is accepted silently: no error, no status
                ' and strOutByte unchanged.
                If bleBkankOk = False Then
                    strError = strMode + "に16進数データが入力されていません。"
                    ' strFinally is a String, so the 2 is stored as the text "2" before the
                    ' routine returns.
                    strFinally = 2
                End If
                sbl.Length = 0
                Exit Sub
            End If
            ' After the collapsing above at most one trailing comma remains, so dropping a single
            ' one keeps Split from producing an empty last item.
            If strWkTText.Substring(strWkTText.Length - 1, 1) = "," Then strWkTText = strWkTText.Substring(0, strWkTText.Length - 1)
            ' A leading separator, as from a first line that starts with a space, was dropped
            ' above, so it gives no empty first item.
            Dim arr() As String = Split(strWkTText, ",")
            Dim intK As Integer = 0
            sbl.Length = 0
            If arr.Length > 0 Then
                Try
                    For intK = 0 To arr.Length - 1
                        ' Each item must be exactly two characters, so "a" or "abc" stops the
                        ' whole conversion. The message gives the 1-based position, for example 3
                        ' for the third item.
                        If Not arr(intK).Length = 2 Then
                            strError = strMode + "の " + (intK + 1).ToString + " 番目が2桁ではありません。"
                            strFinally = 2
                            Exit Sub
                        End If
                        ' The parse only validates; its value is discarded and the item text is
                        ' appended as typed, so hex mode keeps the caller's letter case ("0a"
                        ' stays lower-case). AllowHexSpecifier accepts only bare hex digits, and
                        ' two of them always fit in a byte, so a failure means a non-hex character
                        ' such as "g1".
                        Byte.Parse(arr(intK), System.Globalization.NumberStyles.AllowHexSpecifier)
                        sbl.Append(arr(intK))
                    Next
                    strOutByte = sbl.ToString
                Catch ex As Exception
                    ' intK still holds the index of the item that failed to parse, so the message
                    ' names the right position.
                    strError = strMode + "の " + (intK + 1).ToString + " 番目が16進数データではありません。"
                    strFinally = 2
                    Exit Sub
                End Try
            End If
        Else
            sbl.Length = 0
            If strIn16Text.Length > 0 Then
                Dim BB() As Byte
                ' An empty BOM string picks the no-BOM object for UTF-8 and the BOM objects for
                ' UTF-16 and UTF-32. Encoding.GetBytes never emits a preamble, so the bytes hold
                ' only the encoded characters. An exception from the encoding lookup is not caught
                ' here.
                BB = mdlTssEngineOption_UtfBom_GetEncoding(intCodePage, "").GetBytes(strIn16Text)
                For intJ As Integer = 0 To BB.Length - 1
                    ' Hex gives no leading zero, so "00" is prefixed and the last two characters
                    ' are kept. Byte 10 gives "A", then "00A", then "0A". Traced for "A" in UTF-8,
                    ' the output is "41", always upper-case.
                    sbl.Append(Right("00" + Hex(BB(intJ)), 2))
                Next
                strOutByte = sbl.ToString
            Else
                ' Blank text is handled like a blank hex listing: it is an error only when
                ' bleBkankOk is False.
                If bleBkankOk = False Then
                    strError = strMode + "に文字列データが入力されていません。"
                    strFinally = 2
                End If
                sbl.Length = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Maps a code page number and a BOM choice to an Encoding. For the five Unicode code pages
    ''' listed, it returns one of the shared mdlConst objects chosen by the BOM string; any other
    ''' number goes to Encoding.GetEncoding. Neither ByRef argument is changed.
    ''' </summary>
    Function mdlTssEngineOption_UtfBom_GetEncoding(ByRef intNewCodePage As Integer, ByRef strUTFBOM As String) As System.Text.Encoding
        Select Case intNewCodePage
            ' UTF-8 is the only case where an empty choice yields a no-BOM object; for UTF-16 and
            ' UTF-32 an empty choice yields the BOM object.
            Case 65001 'utf-8
                If strUTFBOM = "" Then
                    Return mdlConst.GC_UTF8_NoBOM
                ElseIf strUTFBOM = " BOM無" Then
                    Return mdlConst.GC_UTF8_NoBOM
                Else
                    Return mdlConst.GC_UTF8_BOM
                End If
            Case 1200 'utf-16LE
                If strUTFBOM = "" Then
                    Return mdlConst.GC_UTF16LE_BOM
                ElseIf strUTFBOM = " BOM無" Then
                    Return mdlConst.GC_UTF16LE_NoBOM
                Else
                    Return mdlConst.GC_UTF16LE_BOM
                End If
            Case 1201 'utf-16BE
                If strUTFBOM = "" Then
                    Return mdlConst.GC_UTF16BE_BOM
                ElseIf strUTFBOM = " BOM無" Then
                    Return mdlConst.GC_UTF16BE_NoBOM
                Else
                    Return mdlConst.GC_UTF16BE_BOM
                End If
            Case 12000 'UTF-32LE
                If strUTFBOM = "" Then
                    Return mdlConst.GC_UTF32LE_BOM
                ElseIf strUTFBOM = " BOM無" Then
                    Return mdlConst.GC_UTF32LE_NoBOM
                Else
                    Return mdlConst.GC_UTF32LE_BOM
                End If
            Case 12001 'UTF-32BE
                If strUTFBOM = "" Then
                    Return mdlConst.GC_UTF32BE_BOM
                ElseIf strUTFBOM = " BOM無" Then
                    Return mdlConst.GC_UTF32BE_NoBOM
                Else
                    Return mdlConst.GC_UTF32BE_BOM
                End If
            ' Encoding.GetEncoding throws for a code page number it does not know, and nothing
            ' here catches that.
            Case Else
                Return System.Text.Encoding.GetEncoding(intNewCodePage)
        End Select
    End Function
End Module
