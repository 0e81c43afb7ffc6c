' Shows the file named by G_TssTssOpen_FileName as text in a form, decoded with a detected code
' page that the user can change from a combo box. Load sets up the font, layout and limits, then
' calls TextFile_FarstOpen to detect the code page and read the file. It then fills the combo box
' with code pages, whose numbers are kept in its Tag in the same order as its items. Choosing
' another entry rereads the whole file with that code page, and MbleBOOT stays True until Load
' finishes so that setting the selection during setup does not trigger a reread. Several text box
' events redraw the line-break marks.
Option Compare Text

Public Class frmText

    ''' <summary>
    ''' Label passed to the error reports and used in message box titles.
    ''' </summary>
    Private frmProcesName As String = ""
    ''' <summary>
    ''' True while Load runs; the combo box handler exits while it is set, so assigning
    ''' SelectedIndex during setup does not reread the file.
    ''' </summary>
    Private MbleBOOT As Boolean = True
    ''' <summary>
    ''' Code page used to decode the file; 0 means detection failed, and then no combo entry gets
    ''' selected.
    ''' </summary>
    Private MintCodePage As Integer = 0

    Private Sub frmText_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        MbleBOOT = True
        frmProcesName = "TextSS.netで開く"
        Try

            Me.Text = TextSSnet_FormTitle() & " - TextSS.netで開く"

            'フォントの設定'
            Try
                TextBox.Font = New Font(G_TssStr_BaseFont_Name, G_TssStr_TextSearchFont_Size)
            Catch ex As Exception
                '例外処理はしない'
            End Try

            'ツールチップセット'
            Call mdlToolTip.mdlToolTip_FormSet(13)
            Call mdlMain.mdlMain_IconSet(Me)

            '改行数'
            Call TextBox_TextChanged(Nothing, Nothing)

            'サイズ変更'
            Dim TmpSize As System.Drawing.Size = Me.ClientSize()
            ' Pins the group box to the bottom edge with a 5-pixel margin; for a 400x300 client
            ' area and a 60-pixel-high box it lands at (5, 235) with width 390.
            Me.GroupBox1.Location = New System.Drawing.Point(5, TmpSize.Height - Me.GroupBox1.Height - 5)
            Me.GroupBox1.Size = New System.Drawing.Point(TmpSize.Width - 10, Me.GroupBox1.Height)

            '設定値の読込'
            If G_TssStr_Text100kSafety = G_TssStr_True Then
                ' The 100000 matches the truncation in the reading code, so typing cannot grow the
                ' text past what loading allows.
                Me.TextBox.MaxLength = 100000
            Else
                Me.TextBox.MaxLength = 0
            End If
            If G_TssStr_TextTabKeyToTabCode = G_TssStr_True Then
                Me.TextBox.AcceptsTab = True
            Else
                Me.TextBox.AcceptsTab = False
            End If

            '描画開始'
            Me.Visible = True
            Me.LabelFileName.Text = G_TssTssOpen_FileName

            ' Must run before the combo box is filled, because it sets MintCodePage, which the
            ' loop below matches against.
            Call TextFile_FarstOpen()

            'コードページのセット'
            Dim TmpI As Integer = 0
            ' Entry 0 of the OS list is skipped, so the array has Count-1 slots and combo index
            ' I-1 pairs with list index I; with Count 5, list entries 1 to 4 become items 0 to 3.
            Dim TmpAry(G_TssStrRef_EncodingOsAllList_CodePage.Count - 2) As String
            For I As Integer = 1 To G_TssStrRef_EncodingOsAllList_CodePage.Count - 1
                TmpAry(TmpI) = G_TssStrRef_EncodingOsAllList_CodePage(I).ToString()
                TmpI = TmpI + 1
                Me.ComboBoxCodePage.Items.Add(G_TssStrRef_EncodingOsAllList_WebName(I) & " (" & G_TssStrRef_EncodingOsAllList_CodePage(I).ToString() & ")")
                If G_TssStrRef_EncodingOsAllList_CodePage(I) = MintCodePage Then
                    Me.ComboBoxCodePage.SelectedIndex = I - 1
                End If
            Next
            '不慮の事態でコードページが表示されなかった場合'
            If Me.ComboBoxCodePage.SelectedIndex = -1 AndAlso MintCodePage <> 0 Then
                For I As Integer = 0 To G_TssStrRef_EncodingOsAllList_CodePageAll.Count - 1
                    If G_TssStrRef_EncodingOsAllList_CodePageAll(I).ToString() = MintCodePage.ToString Then
                        ReDim Preserve TmpAry(UBound(TmpAry) + 1)
                        TmpAry(TmpI) = G_TssStrRef_EncodingOsAllList_CodePageAll(I).ToString()
                        TmpI = TmpI + 1
                        Me.ComboBoxCodePage.Items.Add(G_TssStrRef_EncodingOsAllList_WebNameAll(I) & " (" & G_TssStrRef_EncodingOsAllList_CodePageAll(I).ToString() & ")")
                        Me.ComboBoxCodePage.SelectedIndex = Me.ComboBoxCodePage.Items.Count - 1
                        Exit For
                    End If
                Next
            End If
            ' The reselection handler parses Tag(SelectedIndex) to get the code page number.
            Me.ComboBoxCodePage.Tag = TmpAry

            If G_TssStr_TssPad_Scroll = G_TssStr_True Then
                Me.CheckBoxScroll.Checked = True
            Else
                Me.CheckBoxScroll.Checked = False
            End If
            ' Called directly so the scroll and wrap settings apply even when setting Checked left
            ' its value unchanged and raised no event.
            Call CheckBoxScroll_CheckedChanged(Nothing, Nothing)

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, frmProcesName)
        Finally
            ' Cleared in Finally so later user selections reread the file even after a load error.
            MbleBOOT = False
        End Try

    End Sub

    Private Sub TextFile_FarstOpen()

        frmProcesName = "TextSS.netで開く"
        Try

            Dim TmpBOOM As String = ""
            ' The BOM description comes back through TmpBOOM and is shown only when it is not
            ' empty.
            MintCodePage = mdlTssEngine_GetFileCodePage(G_TssTssOpen_FileName, "", TmpBOOM, False)
            If MintCodePage = 0 Then
                TextBox.Text = "※コードページが判定できないので読み込めません。"
                Exit Sub
            End If

            LabelUtfBom.Text = TmpBOOM
            If TmpBOOM = "" Then
                LabelUtfBom.Visible = False
            Else
                LabelUtfBom.Visible = True
            End If

            ' The whole file is decoded before the length check, so the 100000 limit counts
            ' characters, not bytes.
            Using ReadStream As New System.IO.StreamReader(G_TssTssOpen_FileName, mdlTssEngineOption_UtfBom_GetEncoding(MintCodePage, ""))
                Dim ReadStreamStr As String = ReadStream.ReadToEnd()
                ' With the safety setting on, text beyond 100000 characters is dropped after a
                ' notice.
                If G_TssStr_Text100kSafety = G_TssStr_True And ReadStreamStr.Length > 100000 Then
                    MsgBox("約10万文字を超えた部分は切り捨てて読み込みます。" & vbCrLf & "設定画面の動作設定で無制限に読込むように変更することが可能です。", MsgBoxStyle.Information, G_Title & frmProcesName)
                    ReadStreamStr = ReadStreamStr.Substring(0, 100000)
                End If
                TextBox.Text = ReadStreamStr
                TextBox.SelectionStart = 0
                ReadStream.Close()
                ReadStream.Dispose()
            End Using

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, frmProcesName)
        End Try

    End Sub

    Private Sub ComboBoxCodePage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxCodePage.SelectedIndexChanged

        frmProcesName = "TextSS.netで開く"
        Try

            If MbleBOOT = True Then
                Exit Sub
            End If

            MintCodePage = Integer.Parse(Me.ComboBoxCodePage.Tag(Me.ComboBoxCodePage.SelectedIndex).ToString())

            Dim TmpUtfBom As String = ""
            ' Only the BOM label is refreshed here; the returned code page is discarded, so the
            ' user's choice decides the decoding.
            mdlTssEngine_GetFileCodePage(G_TssTssOpen_FileName, "", TmpUtfBom, False)
            Me.LabelUtfBom.Text = TmpUtfBom
            If TmpUtfBom = "" Then
                Me.LabelUtfBom.Visible = False
            Else
                Me.LabelUtfBom.Visible = True
            End If

            Me.TextBox.Text = ""
            Using ReadStream As New System.IO.StreamReader(G_TssTssOpen_FileName, mdlTssEngineOption_UtfBom_GetEncoding(MintCodePage, ""))
                Dim ReadStreamStr As String = ReadStream.ReadToEnd()
                If G_TssStr_Text100kSafety = G_TssStr_True And ReadStreamStr.Length > 100000 Then
                    MsgBox("約10万文字を超えた部分は切り捨てて読み込みます。" & vbCrLf & "設定画面の動作設定で無制限に読込むように変更することが可能です。", MsgBoxStyle.Information, G_Title & frmProcesName)
                    ReadStreamStr = ReadStreamStr.Substring(0, 100000)
                End If
                Me.TextBox.Text = ReadStreamStr
                Me.TextBox.SelectionStart = 0
                ReadStream.Close()
                ReadStream.Dispose()
            End Using

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, frmProcesName)
        End Try

    End Sub

    Private Sub TextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox.KeyDown

        Call Put_TextEnterMark()

        'CTRL + A で全て選択'
        If e.KeyCode = Keys.A AndAlso e.Control Then
            ' The sender is the text box, since this handler only handles TextBox.KeyDown.
            CType(sender, System.Windows.Forms.TextBox).SelectAll()
        End If

    End Sub

    Private Sub TssBar_ButtonHelp_Click(sender As Object, e As EventArgs) Handles TssBar_ButtonHelp.Click

        Call mdlMain_OnlineHelp(Me, "https://help.example/onlinehelp3-middletssopen.html")

    End Sub

    Private Sub TextBox_TextChanged(sender As Object, e As EventArgs) Handles TextBox.TextChanged

        Try

            Call Put_TextEnterMark()

            ' Runs on every text change, including the assignments made by the reading code, so
            ' the count follows each reload.
            Call mdlMain_TextBoxCount(Me.TextBox.Text, Me.LabelCount.Text, Me.TextBox.Width)

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, "文字列のカウント")
        End Try

    End Sub

    ''' <summary>
    ''' Redraws the line-break marks using entry 9 of GblePutTextBoxEnterMark with zero row spacing;
    ''' errors are caught here, so the many event handlers calling it do not throw.
    ''' </summary>
    Private Sub Put_TextEnterMark()

        Try
            '行間の数'
            Dim TmpRowSpace As Integer = 0

            '改行マークのセット'
            Call PutTextBoxEnterMark(Me.TextBox, GblePutTextBoxEnterMark(9), TmpRowSpace)

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, "改行マークの表示")
        End Try

    End Sub

    Private Sub TextBox_Painted(sender As Object, e As PaintEventArgs) Handles TextBox.Painted
        Call Put_TextEnterMark()
    End Sub
    Private Sub TextBox_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox.KeyUp
        Call Put_TextEnterMark()
    End Sub
    Private Sub TextBox_MouseDown(sender As Object, e As MouseEventArgs) Handles TextBox.MouseDown
        Call Put_TextEnterMark()
    End Sub
    Private Sub TextBox_MouseMove(sender As Object, e As MouseEventArgs) Handles TextBox.MouseMove
        ' Redraws only while a mouse button is held, as during a drag selection.
        If e.Button <> 0 Then
            Call Put_TextEnterMark()
        End If
    End Sub

    Private Sub CheckBoxScroll_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxScroll.CheckedChanged
        Try

            ' Unchecked gives word wrap with only a vertical bar, and checked turns wrap off and
            ' shows both bars; the choice is written back to the global setting that Load reads.
            If Me.CheckBoxScroll.Checked = False Then
                Me.TextBox.ScrollBars = ScrollBars.Vertical
                Me.TextBox.WordWrap = True
                G_TssStr_TssPad_Scroll = G_TssStr_False
            Else
                Me.TextBox.ScrollBars = ScrollBars.Both
                Me.TextBox.WordWrap = False
                G_TssStr_TssPad_Scroll = G_TssStr_True
            End If

        Catch ex As Exception
            Call mdlMain_Error(Me, ex, "横スクロールする")
        End Try
    End Sub

End Class
