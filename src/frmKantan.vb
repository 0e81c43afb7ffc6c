''' <summary>
''' かんたん設定（文字コード判別）
''' </summary>
Public Class frmKantan
    ''' <summary>
    ''' Name of the current step, passed to mdlMain_Error so an error report says which step failed.
    ''' </summary>
    Private frmProcesName As String = ""

    ''' <summary>
    ''' フォームロード：OKが押されるまで G_TssBle_Kantan は False
    ''' </summary>
    Private Sub frmKantan_Load(sender As Object, e As EventArgs) Handles Me.Load
        frmProcesName = "かんたん設定の表示"
        Try
            Me.Text = TextSSnet_FormTitle() & " - かんたん設定"
            mdlMain_IconSet(Me)
            ' The flag is reset on every open and only the OK handler sets it True, so closing the
            ' form any other way leaves it False.
            G_TssBle_Kantan = False
            ' Meta mode 1 selects the HTML button; any other value selects the text button.
            RadioButtonHtml.Checked = (G_TssInt_EncodingMode1_MetaMode = 1)
            RadioButtonText.Checked = Not RadioButtonHtml.Checked
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, frmProcesName)
        End Try
    End Sub

    ''' <summary>
    ''' OKクリック：自動判別、Metaタグは HTML の時だけ見る
    ''' </summary>
    Private Sub ButtonOk_Click(sender As Object, e As EventArgs) Handles ButtonOk.Click
        frmProcesName = "かんたん設定の保存"
        Try
            G_TssInt_EncodingMode = 0
            G_TssInt_EncodingMode1_MetaOption = 0
            ' Encoding mode and meta option are zeroed whatever is chosen; only the meta mode
            ' follows the buttons, 1 for HTML and 0 for text.
            G_TssInt_EncodingMode1_MetaMode = IIf(RadioButtonHtml.Checked, 1, 0)
            G_TssBle_Kantan = True
            ' The status bar is refreshed only after the globals above are set, since it shows the
            ' new mode.
            mdlMain_TssBar_TextEncodingPut(frm1Files.TssBar_LabelTextEnc.Text, frm1Files.TssBar_LabelEncMode.Text)
            Me.Close()
        Catch ex As Exception
            Call mdlMain_Error(Me, ex, frmProcesName)
        End Try
    End Sub
End Class
