''' <summary>
''' Checks that the main form loads with its title, seven list columns with ファイル名 third, and the
''' *.htm;*.html extension filter.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainFormLoadsWithTheFileListColumns()
        Ui.Run(Sub()
                   Dim f As frm1Files = Ui.Files()
                   Assert.Equal("TextSS.net - ファイルリスト", f.Text)
                   Assert.Equal(7, f.ListViewFiles.Columns.Count)
                   Assert.Equal("ファイル名", f.ListViewFiles.Columns(2).Text)
                   Assert.Equal("*.htm;*.html", f.ComboBoxExtension.Text)
               End Sub)
    End Sub
End Class
