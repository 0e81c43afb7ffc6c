''' <summary>
''' Opens the 設定 form the way the program does and checks it against the globals. The first test
''' checks that the pattern history is loaded into its numeric box, and that a changed value reaches
''' both the global and the settings file when the form closes. The second test checks that a saved
''' font name is selected and kept even when the system's family list repeats a name before it. Each
''' test restores the global it changed in Finally.
''' </summary>
Public Class OptionTests
    ''' <summary>設定 as the program opens it: Load fills the screen, closing saves the screen through Save_AllOption.</summary>
    <Fact>
    Public Sub OptionLoadThenCloseSavesAChangedSetting()
        Ui.Run(Sub()
                   Ui.Files()
                   Dim intOld As Integer = G_TssInt_PatternHistory
                   Try
                       Dim f As frmOption = Global.TextSS.net.My.MyProject.Forms.frmOption
                       f.Show()
                       Assert.Equal("TextSS.net - 設定", f.Text)
                       ' NumericUpDown.Value is a Decimal, hence CDec.
                       Assert.Equal(CDec(intOld), f.NumericUpDownPatternHistory.Value)
                       f.NumericUpDownPatternHistory.Value = 32
                       f.Close()
                       Assert.Equal(32, G_TssInt_PatternHistory)
                       ' The close writes the value into the settings file under its tag.
                       Assert.Contains("<PatternHistory_Ver510>32</PatternHistory_Ver510>", File.ReadAllText(mdlFileIO_GetAppPath_Setting() & "\設定情報.tss"))
                   Finally
                       G_TssInt_PatternHistory = intOld
                   End Try
               End Sub)
    End Sub

    ''' <summary>The font combo lists each family once; a saved font listed after a duplicate name is selected and saved as it is.</summary>
    <Fact>
    Public Sub OptionLoadSelectsTheSavedFontListedAfterADuplicateName()
        Ui.Run(Sub()
                   Ui.Files()
                   Dim strOld As String = G_TssStr_BaseFont_Name
                   Dim names As New List(Of String)
                   Dim strFont As String = Nothing
                   Dim bleDuplicate As Boolean = False
                   ' names collects families seen before the first repeat. The chosen font is the
                   ' first family listed after any repeated name, e.g. A, B, A, C picks C.
                   For Each fFamily As Drawing.FontFamily In Drawing.FontFamily.Families
                       If names.Contains(fFamily.Name) Then
                           bleDuplicate = True
                       ElseIf bleDuplicate Then
                           strFont = fFamily.Name
                           Exit For
                       Else
                           names.Add(fFamily.Name)
                       End If
                   Next
                   ' The test needs the system to list some family twice.
                   Assert.NotNull(strFont) ' the system lists a family twice (Mono does)
                   Try
                       G_TssStr_BaseFont_Name = strFont
                       Dim f As frmOption = Global.TextSS.net.My.MyProject.Forms.frmOption
                       f.Show()
                       Assert.Equal(strFont, f.ComboBoxBaseFontName.SelectedItem)
                       f.Close()
                       ' Closing saves the selected name, so it must come back unchanged.
                       Assert.Equal(strFont, G_TssStr_BaseFont_Name)
                   Finally
                       G_TssStr_BaseFont_Name = strOld
                   End Try
               End Sub)
    End Sub
End Class
