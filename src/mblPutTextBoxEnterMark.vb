' Draws a highlight-coloured down arrow at each CRLF line break inside the visible area of a
' TextBox, painting straight onto the control's surface, and uses the caller's flag to block
' nested calls while it draws.
Option Compare Text

Module mblPutTextBoxEnterMark
    Public GblePutTextBoxEnterMark() As Boolean
    Public Sub PutTextBoxEnterMark(ByRef tbxTextBox As TextBox, ByRef bleSeigyoFlag As Boolean, ByRef intHoseiHight As Integer)
        ' A True flag means a call is already running, so this one returns at once; the normal
        ' exits below all pass through ExitProc, which clears the flag again.
        If bleSeigyoFlag = True Then Exit Sub
        bleSeigyoFlag = True
        If G_TssStr_TextBoxEnterMark = G_TssStr_False Or G_TssBle_GrpLost = True Then GoTo ExitProc

        '表示しているテキストから改行コードを検索して↓を付加する. 2006.12.$$
        If tbxTextBox.Text = "" Then GoTo ExitProc 'テキストがないときは速度低下抑制の為に改行コードを検索しない. 2007.02.19

        Dim intIchi As Integer = 0

        With tbxTextBox
            .Refresh()                          'テキストボックスの再表示 2006.12.22
            intIchi = .GetCharIndexFromPosition(New Point(0, 0)) 'クライアントのX座標とY座標の交差部にある文字のインデックスを取得する関数
            Dim pnt3 As New Point(.ClientSize.Width - 1, .ClientSize.Height - 1)
            ' The length spans the first to the last visible character, e.g. indexes 40 to 119
            ' give 80.
            Dim intLen As Integer = .GetCharIndexFromPosition(pnt3) - intIchi + 1
            If intLen < 0 Then intLen = 0
            Dim strCalcText As String = .Text.Substring(intIchi, intLen) 'クライアントである範囲のテキストだけを取得する

            Dim intFind As Integer = 0
            Do
                intFind = strCalcText.IndexOf(vbCrLf, intFind)
                If intFind < 0 Then Exit Do
                Dim pnt2 As Point
                pnt2 = .GetPositionFromCharIndex(intIchi + intFind)
                Using g As Graphics = .CreateGraphics()
                    g.DrawString("↓", .Font, SystemBrushes.Highlight, CSng(pnt2.X - .Font.Height / 2), pnt2.Y)
                End Using

                intFind = intFind + 1
            Loop
        End With
ExitProc:
        bleSeigyoFlag = False
    End Sub
End Module
