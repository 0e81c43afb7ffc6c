' Shows a helper window whose content depends on the shared value G_Assist_Mode. In one set of
' modes it shows a fixed explanation of the search and replace syntax; in another it is a
' converter between plain text and hex-digit text. Loading sets the tooltips and then AssistRun
' lays out the controls and builds the explanation. In the converter modes, AssistRun fills the
' code-page combo and keeps the code page numbers in its Tag. The convert button reads those
' numbers to encode or decode, and the paste button pushes the result into frm2StringSet. Option
' Compare Text makes the string = and <> tests here case-insensitive.
Option Compare Text
Imports System.Text

Public Class frmAssist
    ''' <summary>
    ''' Label of the step now running; every handler sets it first so mdlMain_Error and the message
    ''' box titles can name the step that failed.
    ''' </summary>
    Public PfrmProcesName As String = ""

    Private Sub frmAssist_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Tooltips are set before AssistRun so they are in place before the mode-specific controls
        ' are filled.
        Call mdlToolTip.mdlToolTip_FormSet(11)
        Call AssistRun()
    End Sub

    Private Sub frmAssist_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The window is put back to 500 by 300 as it closes; any error here goes to the shared
        ' error handler.
        PfrmProcesName = "フォームアンロード"
        Try
            Me.Size = New Size(500, 300)
        Catch ex As Exception
            Call mdlMain.mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    Private Sub TextBoxBefore_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxBefore.KeyDown
        ' Ctrl+A selects the whole text of the box that raised the event; the same code serves
        ' TextBoxAfter below.
        If e.KeyCode = Keys.A AndAlso e.Control = True Then
            CType(sender, TextBox).SelectAll()
        End If
    End Sub
    Private Sub TextBoxAfter_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxAfter.KeyDown
        If e.KeyCode = Keys.A AndAlso e.Control = True Then
            CType(sender, TextBox).SelectAll()
        End If
    End Sub


    ''' <summary>
    ''' Converts TextBoxBefore in the direction chosen in ComboBoxBinType, using the code page held
    ''' in ComboBoxBinCodeType.Tag at the selected index. Errors reported through ErrMsgBoxStr clear
    ''' the output and show a message; exceptions go to mdlMain_Error.
    ''' </summary>
    Private Sub ButtonBinCnv_Click(sender As Object, e As EventArgs) Handles ButtonBinCnv.Click
        PfrmProcesName = "変換"
        Try
            Dim Outstr As String = "", ErrMsgBoxStr As String = ""
            Dim bf As New StringBuilder

            ' Index 0 is the text-to-hex direction added in AssistRun; the code-page string from
            ' the Tag list is parsed to an Integer for the helper.
            If Me.ComboBoxBinType.SelectedIndex = 0 Then
                Call mdlTssEngineOption.mdlTssEngineOption_16TextToByte(Me.TextBoxBefore.Text, Outstr, "", Integer.Parse(Me.ComboBoxBinCodeType.Tag(Me.ComboBoxBinCodeType.SelectedIndex)), ErrMsgBoxStr, "", "変換元", False)
                ' A non-empty ErrMsgBoxStr means the helper refused the input, so no stale result
                ' is left in TextBoxAfter.
                If ErrMsgBoxStr <> "" Then
                    Me.TextBoxAfter.Text = ""
                    MsgBox(ErrMsgBoxStr, MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                Else
                    ' Outstr is read two characters at a time, so it must hold an even number of
                    ' hex digits; for example "E38182" becomes "E3,81,82".
                    bf.Length = 0
                    For i = 0 To Outstr.Length - 1 Step 2
                        bf.Append(Outstr.Substring(i, 2))
                        ' The comma is skipped only after the last pair, at index Length - 2, so
                        ' the output has no trailing separator; an empty Outstr gives an empty
                        ' result.
                        If i <> Outstr.Length - 2 Then
                            bf.Append(",")
                        End If
                    Next
                    Me.TextBoxAfter.Text = bf.ToString
                End If
            Else
                ' The "[16進数入力]" argument is the same marker that the paste button looks for in
                ' frm2StringSet's item tags, here used for the hex-to-text direction.
                Call mdlTssEngineOption.mdlTssEngineOption_16TextToByte(Me.TextBoxBefore.Text, Outstr, "[16進数入力]", Integer.Parse(Me.ComboBoxBinCodeType.Tag(Me.ComboBoxBinCodeType.SelectedIndex)), ErrMsgBoxStr, "", "変換元", False)
                If ErrMsgBoxStr <> "" Then
                    Me.TextBoxAfter.Text = ""
                    MsgBox(ErrMsgBoxStr, MsgBoxStyle.Exclamation, G_Title & PfrmProcesName)
                Else
                    ' The array upper bound is Length \ 2 - 1, so six hex digits give three bytes;
                    ' an empty Outstr gives a zero-length array and an empty decoded string.
                    Dim byt(Outstr.Length \ 2 - 1) As Byte
                    For i = 0 To Outstr.Length - 1 Step 2
                        ' Each pair is read as a hex literal, for example "&HE3" evaluates to 227,
                        ' and stored at index i \ 2.
                        byt(i \ 2) = CByte(Val("&H" & Outstr.Substring(i, 2)))
                    Next

                    ' The bytes are decoded with the Encoding returned for the selected code page,
                    ' so the same bytes can give different text under different code pages.
                    Me.TextBoxAfter.Text = mdlTssEngineOption.mdlTssEngineOption_UtfBom_GetEncoding(Integer.Parse(Me.ComboBoxBinCodeType.Tag(Me.ComboBoxBinCodeType.SelectedIndex)), "").GetString(byt)
                End If
            End If
        Catch ex As Exception
            Call mdlMain.mdlMain_Error(Me, ex, PfrmProcesName)
        End Try
    End Sub

    ''' <summary>
    ''' Copies TextBoxAfter into frm2StringSet: the search side when G_Assist_Mode is 8, otherwise
    ''' the replace side. It also sets that form's hex-input item to match the conversion direction.
    ''' </summary>
    Private Sub ButtonBinPaste_Click(sender As Object, e As EventArgs) Handles ButtonBinPaste.Click

        PfrmProcesName = "貼り付け"

        Try
            If G_Assist_Mode = 8 Then
                frm2StringSet.TextBoxSearch.Text = TextBoxAfter.Text
                ' Only items whose tag equals "[16進数入力]" are touched; with Option Compare Text the
                ' match ignores case.
                For i = 0 To frm2StringSet.CheckedListBoxSearch.Items.Count - 1
                    If frm2StringSet.CheckedListBoxSearch.Tag(i) = "[16進数入力]" Then
                        ' Direction 0 produced hex digits, so the hex-input item is checked; the
                        ' other direction produced plain text, so it is unchecked.
                        If Me.ComboBoxBinType.SelectedIndex = 0 Then
                            frm2StringSet.CheckedListBoxSearch.SetItemChecked(i, True)
                            frm2StringSet.CheckedListBoxSearch.SelectedIndex = i
                            ' The handler is called directly with Nothing for both arguments, so
                            ' it runs even when the index was already i and no change event would
                            ' fire.
                            frm2StringSet.CheckedListBoxSearch_SelectedIndexChanged(Nothing, Nothing)
                        Else
                            frm2StringSet.CheckedListBoxSearch.SetItemChecked(i, False)
                            frm2StringSet.CheckedListBoxSearch.SelectedIndex = i
                            frm2StringSet.CheckedListBoxSearch_SelectedIndexChanged(Nothing, Nothing)
                            ' The index is copied as is, which selects the same code page only
                            ' while ComboBoxBinSearch lists code pages in the same order as
                            ' ComboBoxBinCodeType.
                            frm2StringSet.ComboBoxBinSearch.SelectedIndex = Me.ComboBoxBinCodeType.SelectedIndex
                        End If
                    End If
                Next
            Else
                ' Mirror of the mode 8 branch for the replace side, using the Subst controls of
                ' frm2StringSet.
                frm2StringSet.TextBoxSubst.Text = TextBoxAfter.Text
                For i = 0 To frm2StringSet.CheckedListBoxSubst.Items.Count - 1
                    If frm2StringSet.CheckedListBoxSubst.Tag(i) = "[16進数入力]" Then
                        If Me.ComboBoxBinType.SelectedIndex = 0 Then
                            frm2StringSet.CheckedListBoxSubst.SetItemChecked(i, True)
                            frm2StringSet.CheckedListBoxSubst.SelectedIndex = i
                            frm2StringSet.CheckedListBoxSubst_SelectedIndexChanged(Nothing, Nothing)
                        Else
                            frm2StringSet.CheckedListBoxSubst.SetItemChecked(i, False)
                            frm2StringSet.CheckedListBoxSubst.SelectedIndex = i
                            frm2StringSet.CheckedListBoxSubst_SelectedIndexChanged(Nothing, Nothing)
                            ' Same index copy as for the search side, so ComboBoxBinSubst must
                            ' share the item order of ComboBoxBinCodeType.
                            frm2StringSet.ComboBoxBinSubst.SelectedIndex = Me.ComboBoxBinCodeType.SelectedIndex
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            Call mdlMain.mdlMain_Error(Me, ex, PfrmProcesName)
        End Try



    End Sub


    ''' <summary>
    ''' ヘルプ画面初期設定サブルーチン
    ''' </summary>
    Public Sub AssistRun()

        PfrmProcesName = "ヘルプ用画面表示"

        Try

            ' Collects the explanation text; it is written to TextBoxHelp only if a mode added
            ' lines.
            Dim st_kaisetu As New StringBuilder
            st_kaisetu.Length = 0
            Me.Text = mdlMain.TextSSnet_FormTitle() & " - " & G_Assist_Title
            Call mdlMain.mdlMain_IconSet(Me)

            ' The help box is undocked first. The text-only modes then dock it to fill the window,
            ' while modes 8 and 9 leave it undocked beside the visible PanelBin.
            Me.TextBoxHelp.Dock = DockStyle.None
            Select Case G_Assist_Mode
                ' Mode 3 explains the program's own search-side wildcards; the converter panel is
                ' hidden.
                Case 3

                    Me.TextBoxHelp.Dock = DockStyle.Fill
                    Me.TextBoxHelp.Visible = True
                    Me.PanelBin.Dock = DockStyle.Top
                    Me.PanelBin.Visible = False

                    st_kaisetu.AppendLine("検索側ワイルドカードの説明です。詳細はヘルプを参照してください。")
                    st_kaisetu.AppendLine("")
                    st_kaisetu.AppendLine("*    任意の複数文字を示します。全角、半角、英数字、改行を問わない任意の")
                    st_kaisetu.AppendLine("     長さ０文字以上も文字を示します。")
                    st_kaisetu.AppendLine("     オプションで最短マッチと最長マッチを指定できます。")
                    st_kaisetu.AppendLine("")
                    st_kaisetu.AppendLine("?    任意の１文字を示します。全角、半角、英数字を問わない任意の１文字を")
                    st_kaisetu.AppendLine("     示します。")
                    st_kaisetu.AppendLine("")
                    st_kaisetu.AppendLine("#    任意の数字１文字を示します。全角、半角を問わない数字の１文字を示し")
                    st_kaisetu.AppendLine("     ます。")
                    st_kaisetu.AppendLine("")
                    st_kaisetu.AppendLine("[ ]  カッコ内に指定した任意の１文字または範囲内の１文字を示します。")
                    st_kaisetu.AppendLine("     [ABC]のように直接指定や範囲指定で[A-D]のように指定します。")
                    st_kaisetu.AppendLine("     例、[a-zA-Z]")
                    st_kaisetu.AppendLine("")
                    st_kaisetu.AppendLine("[! ] 上記の[ ]の逆で当てはまらないものという意味になります。")
                    st_kaisetu.AppendLine("     半角数字以外とする場合は[!0-9]と指定します。")
                    st_kaisetu.AppendLine("")
                    st_kaisetu.AppendLine("( )  TextSS.netの独自のワイルドカードです。置換する文字列で使用する場合")
                    st_kaisetu.AppendLine("     は必ず指定してください。ワイルドカードの * ? # [ ] を置換する文字")
                    st_kaisetu.AppendLine("     列で使用する場合に使用します。特に ? や # など１文字で１文字を意味")
                    st_kaisetu.AppendLine("     を持つワイルドカードをグループ化することができます。")
                    st_kaisetu.AppendLine("     (####)のように指定します。")
                    st_kaisetu.AppendLine("")
                    st_kaisetu.AppendLine("上記ワイルドカード * # ? [ ] ( ) を通常の文字として使用する場合は")
                    st_kaisetu.AppendLine("[*] [#] [?] [[] []] [(] [)] として１文字つづ [ ] で囲みます。")

                ' Mode 4 explains the $ group references used on the replace side of wildcard
                ' searches.
                Case 4
                    Me.TextBoxHelp.Dock = DockStyle.Fill
                    Me.TextBoxHelp.Visible = True
                    Me.PanelBin.Dock = DockStyle.Top
                    Me.PanelBin.Visible = False

                    st_kaisetu.AppendLine("下記の記号を検索する文字列に該当したワイルドカードの文字列として使用でき")
                    st_kaisetu.AppendLine("ます。TextSS.netの独自のワイルドカードなので一般的なワイルドカードとは多")
                    st_kaisetu.AppendLine("少異なります。")
                    st_kaisetu.AppendLine("")
                    st_kaisetu.AppendLine("$xx  検索する文字列でカッコ ( ) を使ってグループ化したワールドカードの先")
                    st_kaisetu.AppendLine("     頭からの番号を指定します。")
                    st_kaisetu.AppendLine("")
                    st_kaisetu.AppendLine("     サンプル")
                    st_kaisetu.AppendLine("     　元の文字列　『今年は2011年です。』")
                    st_kaisetu.AppendLine("     　検索側の指定『(????)年です。』")
                    st_kaisetu.AppendLine("　     置換側の指定『$1です。$1年は良い年でした。』")
                    st_kaisetu.AppendLine("     　置換結果　　『今年は2011です。2011年は良い年でした。』")
                    st_kaisetu.AppendLine("     この例では検索側で ???? を ( ) でグループ化したものを１つ指定し、そ")
                    st_kaisetu.AppendLine("     れを置換側で $1 指定しています。グループ化したマッチした部分は複写")
                    st_kaisetu.AppendLine("     可能なのでサンプルでは $1 を２箇所に指定しています。存在しない $2 ")
                    st_kaisetu.AppendLine("     を指定するとそのまま文字列として出力されます。")
                    st_kaisetu.AppendLine("     また、$1 を文字列として使用する場合は $$1 として $ を２つにします。")
                    st_kaisetu.AppendLine("     ( ) の中には通常の文字も指定可能なので (????年) とすることも可能で")
                    st_kaisetu.AppendLine("     す。")

                ' Mode 6 lists regular expression metacharacters and the two pattern option check
                ' boxes.
                Case 6

                    Me.TextBoxHelp.Dock = DockStyle.Fill
                    Me.TextBoxHelp.Visible = True
                    Me.PanelBin.Dock = DockStyle.Top
                    Me.PanelBin.Visible = False

                    st_kaisetu.AppendLine("正規表現のメタ文字と検索したい文字列を組み合わせて入力します。")
                    st_kaisetu.AppendLine("ヘルプにもっと詳しい説明があります。")
                    st_kaisetu.AppendLine("")
                    st_kaisetu.AppendLine("ある1文字を表す文字（アトム）")
                    st_kaisetu.AppendLine("  .      改行文字(\n)以外の任意の一文字。 [] 内ではピリオド文字。")
                    st_kaisetu.AppendLine("  \s     空白文字。改行文字、タブ文字、半角/全角スペース文字など。")
                    st_kaisetu.AppendLine("  \S     \s以外の文字を表す。")
                    st_kaisetu.AppendLine("  \d     0から9までの数字。全角を含む。")
                    st_kaisetu.AppendLine("  \D     \d 以外の文字を表す。")
                    st_kaisetu.AppendLine("  \w     単語に使用される文字。")
                    st_kaisetu.AppendLine("  \W     \w 以外の文字を表す。")
                    st_kaisetu.AppendLine("  \r     キャリッジリターン。")
                    st_kaisetu.AppendLine("  \n     ラインフィールド（改行文字）。")
                    st_kaisetu.AppendLine("  \t     タブ。")
                    st_kaisetu.AppendLine("  \\     文字の前に \ を付けるとメタ文字を通常の文字とする。")
                    st_kaisetu.AppendLine("  [ ]    []内のどれか1文字。[abc]ならば、aかbかc。")
                    st_kaisetu.AppendLine("  [^ ]   [^]内の文字以外の1文字。[^abc]ならば、aかbかc以外の文字。")
                    st_kaisetu.AppendLine("  [ - ]  連続した文字範囲の1文字。[a-zA-Z]ならば、英字1文字。")
                    st_kaisetu.AppendLine("")
                    st_kaisetu.AppendLine("文字列内の位置を表す文字")
                    st_kaisetu.AppendLine("  ^      文字列(またはファイル)の先頭。")
                    st_kaisetu.AppendLine("         ※画面ｵﾌﾟｼｮﾝの 「^ と $ を行単位処理する(OFFはﾌｧｲﾙ単位)」が")
                    st_kaisetu.AppendLine("         　OFFの場合はファイルの先頭、ONの場合は行の先頭になります。")
                    st_kaisetu.AppendLine("  $      文字列(またはファイル)の末尾。文字列の末尾が \n の時はその前と一致。")
                    st_kaisetu.AppendLine("         （末尾が \n でも末尾で一致させるには、\z を使う。）")
                    st_kaisetu.AppendLine("         ※画面ｵﾌﾟｼｮﾝの 「^ と $ を行単位処理する(OFFはﾌｧｲﾙ単位)」が")
                    st_kaisetu.AppendLine("         　OFFの場合はファイルの末尾、ONの場合は行の末尾になります。")
                    st_kaisetu.AppendLine("  \b     単語の境界（\w と \W の間）と一致。 [] 内ではﾊﾞｯｸｽﾍﾟｰｽ。")
                    st_kaisetu.AppendLine("  \B     \b 以外の境界を表す。")
                    st_kaisetu.AppendLine("")
                    st_kaisetu.AppendLine("文字の繰り返しを表す文字（量指定子）")
                    st_kaisetu.AppendLine("  *      直前の文字が0回以上繰り返す。")
                    st_kaisetu.AppendLine("  +      直前の文字が1回以上繰り返す。")
                    st_kaisetu.AppendLine("  {n,m}  直前の文字がn回以上m回以下繰り返す。")
                    st_kaisetu.AppendLine("  {n}    直前の文字がn回繰り返す。")
                    st_kaisetu.AppendLine("  {n,}   直前の文字がn回以上繰り返す。")
                    st_kaisetu.AppendLine("  *?     最短マッチ(先頭から検索)で、0回以上の繰り返し。")
                    st_kaisetu.AppendLine("         ? は *、+、?、{} の後につけて最短マッチ(後方から検索)を示す。")
                    st_kaisetu.AppendLine("")
                    st_kaisetu.AppendLine("選択、グループ化などを表す文字")
                    st_kaisetu.AppendLine("  |         | で区切られた文字列のいずれか（論理和）。")
                    st_kaisetu.AppendLine("  ( )       グループ化する箇所。")
                    st_kaisetu.AppendLine("  (?<name>) グループに名前（あるいは番号）を付ける。")
                    st_kaisetu.AppendLine("  (?: )     キャプチャしないグループ。")
                    st_kaisetu.AppendLine("  (?= )     直後にこのパターンが現れることを確認する。")
                    st_kaisetu.AppendLine("  (?! )     直後にこのパターンが現れないことを確認する。")
                    st_kaisetu.AppendLine("  (?<= )    直前にこのパターンが現れることを確認する。")
                    st_kaisetu.AppendLine("  (?<! )    直前にこのパターンが現れないことを確認する。")
                    st_kaisetu.AppendLine("")
                    st_kaisetu.AppendLine("前方参照（後方参照）を表す文字")
                    st_kaisetu.AppendLine("  \number   番号がnumberのグループと一致した文字列。")
                    st_kaisetu.AppendLine("  \k<name>  名前がnameのグループと一致した文字列。")
                    st_kaisetu.AppendLine("")
                    st_kaisetu.AppendLine("検索パターンのオプションチェックボックス")
                    st_kaisetu.AppendLine("  . の意味を変更し、\n を含めて一致させる")
                    st_kaisetu.AppendLine("    通常 . は \n で検索をやめて行単位で処理します。")
                    st_kaisetu.AppendLine("    ONにすると\nを含めて一致させます。")
                    st_kaisetu.AppendLine("")
                    st_kaisetu.AppendLine("  ^ と $ を行単位処理する(OFFはﾌｧｲﾙ単位)")
                    st_kaisetu.AppendLine("    ^ と $ の意味を変更し、文字列全体の先頭と末尾だけでなく、")
                    st_kaisetu.AppendLine("    行の先頭と末尾にも一致するようにする。")

                ' Mode 7 lists the regular expression replacement tokens.
                Case 7

                    Me.TextBoxHelp.Dock = DockStyle.Fill
                    Me.TextBoxHelp.Visible = True
                    Me.PanelBin.Dock = DockStyle.Top
                    Me.PanelBin.Visible = False

                    st_kaisetu.AppendLine("特殊文字と置換したい文字列を組み合わせて入力します。")
                    st_kaisetu.AppendLine("")
                    st_kaisetu.AppendLine("  $number  番号が number のグループと一致した文字列。")
                    st_kaisetu.AppendLine("  ${name}  名前が name のグループと一致した文字列。")
                    st_kaisetu.AppendLine("  $&       パターン全体と一致した文字列。")

                ' Modes 8 and 9 show the converter. They differ only in the paste button caption
                ' and in which side of frm2StringSet the paste button writes to.
                Case 8, 9

                    Me.PanelBin.Visible = True
                    Me.TextBoxHelp.Visible = True
                    Me.ComboBoxBinType.Items.Clear()
                    Me.ComboBoxBinType.Items.Add("文字列⇒16進数書式")
                    Me.ComboBoxBinType.Items.Add("16進数書式⇒文字列")
                    ' Index 0 is text to hex and index 1 is hex to text; ButtonBinCnv_Click and
                    ' ButtonBinPaste_Click both test this index.
                    Me.ComboBoxBinType.SelectedIndex = 0
                    If G_Assist_Mode = 8 Then
                        Me.ButtonBinPaste.Text = "変換結果を検索側に貼り付け"
                    Else
                        Me.ButtonBinPaste.Text = "変換結果を置換側に貼り付け"
                    End If
                    Dim cpe As New ArrayList
                    Me.ComboBoxBinCodeType.Items.Clear()
                    Me.ComboBoxBinCodeType.Visible = True
                    ' Entry 0 of the shared code-page lists is skipped, so combo index k matches
                    ' list index k + 1 and Tag index k. Both the combo and the Tag list are built
                    ' in the same loop to keep that alignment.
                    For i = 1 To G_TssStrRef_EncodingOsAllList_CodePage.Count - 1
                        cpe.Add(G_TssStrRef_EncodingOsAllList_CodePage(i).ToString)
                        Me.ComboBoxBinCodeType.Items.Add(G_TssStrRef_EncodingOsAllList_WebName(i) & " (" & G_TssStrRef_EncodingOsAllList_CodePage(i).ToString & ")")
                        ' The entry with code page 65001 becomes the default selection, stored at
                        ' i - 1 because of the one-entry shift. If no entry has that number,
                        ' nothing is selected.
                        If CDbl(G_TssStrRef_EncodingOsAllList_CodePage(i).ToString) = 65001 Then
                            Me.ComboBoxBinCodeType.SelectedIndex = i - 1
                        End If
                    Next
                    ' The Tag holds the code page numbers as strings; ButtonBinCnv_Click reads
                    ' them back with Integer.Parse.
                    Me.ComboBoxBinCodeType.Tag = cpe

                    st_kaisetu.AppendLine("変換方式　「文字列⇒16進数書式」")
                    st_kaisetu.AppendLine("　『変換元』に通常の文字列を入力し、指定した『コードページ』にしたがって")
                    st_kaisetu.AppendLine("　『変換後』に16進数文字列を表示させることができます。")
                    st_kaisetu.AppendLine("")
                    st_kaisetu.AppendLine("変換方式　「16進数書式⇒文字列」")
                    st_kaisetu.AppendLine("　『変換元』に16進数文字列を入力し、指定した『コードページ』にしたがって")
                    st_kaisetu.AppendLine("　『変換後』に通常の文字列を表示させることができます。")
            End Select

            ' For a mode outside the listed cases nothing was appended, so TextBoxHelp keeps
            ' whatever text it already had.
            If st_kaisetu.Length > 0 Then Me.TextBoxHelp.Text = st_kaisetu.ToString

        Catch ex As Exception
            Call mdlMain.mdlMain_Error(Me, ex, PfrmProcesName)
        End Try

    End Sub

End Class
