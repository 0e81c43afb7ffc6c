''' <summary>
''' Opens かんたん設定 over the main window, chooses plain text and presses OK. It checks that encoding
''' mode, meta mode and meta option all return to 0 from the non-zero values set first, that
''' G_TssBle_Kantan is set, that the form closes and that the main window's encoding label changes.
''' The globals and the flag are restored in Finally, so other tests see them unchanged.
''' </summary>
Public Class KantanTests
    ''' <summary>かんたん設定, plain text, OK: auto detection without the meta tag, meta option 0, the flag its callers read, and the main window's tool bar shows the new mode.</summary>
    <Fact>
    Public Sub KantanOkSetsAutoDetectionForPlainText()
        Ui.Run(Sub()
                   ' The main window must exist first, because the OK handler writes to its
                   ' status-bar labels.
                   Ui.Files()
                   Dim intOld() As Integer = {G_TssInt_EncodingMode, G_TssInt_EncodingMode1_MetaMode, G_TssInt_EncodingMode1_MetaOption}
                   Try
                       G_TssInt_EncodingMode = 2 : G_TssInt_EncodingMode1_MetaMode = 1 : G_TssInt_EncodingMode1_MetaOption = 4
                       Ui.Files().TssBar_LabelEncMode.Text = ""
                       Dim f As frmKantan = Global.TextSS.net.My.MyProject.Forms.frmKantan
                       f.Show()
                       f.RadioButtonText.Checked = True
                       f.ButtonOk.PerformClick()
                       ' Closing a form shown without ShowDialog disposes it.
                       Assert.True(f.IsDisposed)
                       Assert.Equal({0, 0, 0}, {G_TssInt_EncodingMode, G_TssInt_EncodingMode1_MetaMode, G_TssInt_EncodingMode1_MetaOption})
                       Assert.True(G_TssBle_Kantan)
                       Assert.Equal(" TextSS.net Only", Ui.Files().TssBar_LabelEncMode.Text)
                   Finally
                       G_TssInt_EncodingMode = intOld(0) : G_TssInt_EncodingMode1_MetaMode = intOld(1) : G_TssInt_EncodingMode1_MetaOption = intOld(2)
                       G_TssBle_Kantan = False
                   End Try
               End Sub)
    End Sub
End Class
