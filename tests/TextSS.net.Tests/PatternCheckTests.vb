''' <summary>The pattern check before a test or a run, through PatternTestAndSet (no message box).</summary>
Public Class PatternCheckTests
    ''' <summary>
    ''' A valid ordinary-replace row placed first in the lists below, so the faulty row each test
    ''' checks is list row 2, the row the expected messages name.
    ''' </summary>
    Private Shared ReadOnly Plain As String() = {"True", "通常置換", "", "abc", "x", "", ""}

    ''' <summary>
    ''' Folds PatternTestAndSet's result into one string for Assert.Equal: "OK" when the check over
    ''' rows intStart to intEnd passes, otherwise the error text it wrote into strErr.
    ''' </summary>
    Private Shared Function Check(ByVal f As frm2StringSet, ByVal intStart As Integer, ByVal intEnd As Integer) As String
        Dim strErr As String = ""
        If f.PatternTestAndSet(intStart, intEnd, False, strErr) Then Return "OK"
        Return strErr
    End Function

    <Fact>
    Public Sub AValidListOfEveryTypePasses()
        Ui.Run(Sub()
                   Dim f As frm2StringSet = Editor()
                   SetRows(f, Plain,
                           {"True", "ﾜｲﾙﾄﾞｶｰﾄﾞ", "", "a*" & vbCrLf & "b", "$1", "[WC単一行]", "[abc⇒ABC]"},
                           {"True", "正規表現", "", "(x)", "[$1]", "", "[CrLf]"},
                           {"True", "特殊変換", "", "[abc⇒ABC]", "", "0", ""},
                           {"False", "通常置換", "", "", "", "", ""},
                           {"True", "ﾊﾞｲﾅﾘｰ", "", "E3 81 82", "41", "[16進数入力][CP_932]", "[16進数入力][CP_932]"})
                   ' With end index 5 the check covers all six rows, so the unchecked row with
                   ' empty fields passes too.
                   Assert.Equal("OK", Check(f, -1, 5))
                   ' Hex on a line that starts with a space.
                   SetRows(f, {"True", "ﾊﾞｲﾅﾘｰ", "", " E3 81 82", "41", "[16進数入力][CP_932]", "[16進数入力][CP_932]"})
                   Assert.Equal("OK", Check(f, -1, 0))
                   ' Leaves a single blank row so later tests start from a plain list.
                   SetRows(f, {"True", "通常置換", "", "", "", "", ""})
               End Sub)
    End Sub

    <Fact>
    Public Sub EachFaultNamesItsRowAndMessage()
        Ui.Run(Sub()
                   Dim f As frm2StringSet = Editor()
                   Dim strRow2 As String = "パターンリストの行：2　"
                   SetRows(f, Plain, {"True", "通常置換", "", "", "x", "", ""})
                   ' An empty search with a replacement fails as Error02.
                   Assert.Equal(strRow2 & TRstr_Error02, Check(f, -1, 1))
                   SetRows(f, Plain, {"True", "ﾜｲﾙﾄﾞｶｰﾄﾞ", "", "a" & vbCrLf & "b" & vbLf & "c", "x", "[WC単一行]", ""})
                   ' A wildcard search of several lines under [WC単一行] fails as Error04; the search
                   ' mixes CrLf and Lf line ends.
                   Assert.Equal(strRow2 & TRstr_Error04, Check(f, -1, 1))
                   SetRows(f, Plain, {"True", "正規表現", "", "(a)", "x", "", "[abc⇒ABC]"})
                   ' A regular expression row with the table [abc⇒ABC] on its replace side fails
                   ' as Error05.
                   Assert.Equal(strRow2 & TRstr_Error05, Check(f, -1, 1))
                   Dim objFocus As Object = Nothing
                   mdlTssEngine_VerificationStringPatternList12("", objFocus, 0, Nothing)
                   ' After that fault this call hands back the replace text box, the control the
                   ' fault points at.
                   Assert.Same(f.TextBoxSubst, objFocus)
                   SetRows(f, Plain, {"True", "ﾊﾞｲﾅﾘｰ", "", "E3 8", "", "[16進数入力][CP_932]", ""})
                   ' "E3 8" fails on its second byte, which has one digit; "E3 8G" fails on the
                   ' same byte as not hex.
                   Assert.Equal(strRow2 & "『検索する文字列』の 2 番目が2桁ではありません。", Check(f, -1, 1))
                   SetRows(f, Plain, {"True", "ﾊﾞｲﾅﾘｰ", "", "E3 8G", "", "[16進数入力][CP_932]", ""})
                   Assert.Equal(strRow2 & "『検索する文字列』の 2 番目が16進数データではありません。", Check(f, -1, 1))
                   ' The first faulty row of the list wins, a binary rule before a text rule too.
                   SetRows(f, Plain, {"True", "ﾊﾞｲﾅﾘｰ", "", "E3 81", "4", "[16進数入力][CP_932]", "[16進数入力][CP_932]"}, {"True", "通常置換", "", "", "x", "", ""})
                   ' Row 2's one-digit replacement byte is reported ahead of row 3's empty search.
                   Assert.Equal(strRow2 & "『置換する文字列』の 1 番目が2桁ではありません。", Check(f, -1, 2))
                   SetRows(f, {"True", "通常置換", "", "", "", "", ""})
               End Sub)
    End Sub

    <Fact>
    Public Sub AnUncheckedRowIsTestedInTheEditorButNotRun()
        Ui.Run(Sub()
                   Dim f As frm2StringSet = Editor()
                   SetRows(f, {"False", "通常置換", "", "abc", "x", "", ""})
                   ' With the editor shown, the unchecked row is still checked and passes.
                   Assert.Equal("OK", Check(f, 0, 0))
                   f.Hide()   ' the run screen hides the editor before its own check
                   Dim strRun As String = Check(f, 0, 0)
                   f.Show()
                   ' Hidden, the same check on the same row fails with Error01 on row 1.
                   Assert.Equal("パターンリストの行：1　" & TRstr_Error01, strRun)
                   SetRows(f, {"True", "通常置換", "", "", "", "", ""})
               End Sub)
    End Sub
End Class
