''' <summary>
''' Adds two rows to the main file list, a UTF-8 HTML file and a file of a few raw bytes, and loads
''' the preview of each in turn. The HTML body must show in both the text box and the WebView2
''' control; for the raw bytes both show the same could-not-detect message. The rows are cleared
''' even when an assertion fails.
''' </summary>
Public Class PreviewTests
    ''' <summary>The selected file shows in both previews; one the detection cannot read shows why in both.</summary>
    <Fact>
    Public Sub SelectedFileIsPreviewedAsTextAndInTheBrowser()
        Ui.Run(Sub()
                   Dim f As frm1Files = Ui.Files()
                   Dim strFolder As String = Ui.NewFolder()
                   Dim strHtml As String = Path.Combine(strFolder, "a.html")
                   File.WriteAllText(strHtml, "<html><head><meta charset=""utf-8""></head><body>プレビュー</body></html>", New Text.UTF8Encoding(False))
                   Dim strText As String = Path.Combine(strFolder, "b.txt")
                   ' Five raw bytes, from which no code page can be detected.
                   File.WriteAllBytes(strText, {0, 1, 2, 255, 254})
                   Assert.True(G_WebView2)
                   For Each strFile As String In {strHtml, strText}
                       Dim row As ListViewItem = f.ListViewFiles.Items.Add("")
                       ' The path goes in column 2, where the file list keeps file names.
                       row.SubItems.AddRange({"1", strFile, "", "", "", ""})
                   Next
                   Try
                       f.ListViewFiles.Items(0).Selected = True
                       f.LoadPreview()
                       Assert.Contains("<body>プレビュー</body>", f.TextBoxPreview.Text)
                       Assert.Contains("<body>プレビュー</body>", f.WebView2.Controls(0).Text)
                       f.ListViewFiles.Items(1).Selected = True
                       f.LoadPreview()
                       Assert.Equal("コードページが判定できないのでプレビューできません。", f.TextBoxPreview.Text)
                       Assert.Equal(f.TextBoxPreview.Text, f.WebView2.Controls(0).Text)
                   Finally
                       f.ListViewFiles.Items.Clear()
                   End Try
               End Sub)
    End Sub
End Class
