' Sets up the columns and rows of the program's list views: a file list, a pattern list, folder
' and file exclusion lists, and an encoding list. Each initialize routine clears the given view's
' items, switches it to Details view, sets text and width on the module-level ColumnHeader objects
' and appends them with Columns.AddRange. Several widths are scaled by the horizontal DPI read
' from frm1Files divided by 96, so that form must be able to create graphics before those calls.
' Two routines add rows to the pattern list, and one reads a cell of the selected row.
Option Compare Text
Option Explicit On
'=========================================================================
'プロジェクト名 : TextSS.NET
'プロシージャ名 : ???
'機能           : リストビュー用
'                 
'补足説明       : なし
'
'戻り値         : なし
'
'機能説明       : プロパティ設定用
'
'備考           : なし
'=========================================================================
''' <summary>
''' The column headers are single shared instances, so each initialize routine updates the same
''' objects on every call.
''' </summary>
Module mdlListView
    ''' <summary>
    ''' Starts at -1, which lies outside the valid index range of any list view item.
    ''' </summary>
    Public M_ListViewTextList_Index As Integer = -1

    Public G_Head_Files_Run As New ColumnHeader()
    Public G_Head_Files_No As New ColumnHeader()
    Public G_Head_Files_File As New ColumnHeader()
    Public G_Head_Files_State As New ColumnHeader()
    Public G_Head_Files_Backup As New ColumnHeader()
    Public G_Head_Files_CodePage As New ColumnHeader()
    Public G_Head_Files_CrLf As New ColumnHeader()
    Public G_Head_TextList_Run As New ColumnHeader()
    Public G_Head_TextList_No As New ColumnHeader()
    Public G_Head_TextList_Type As New ColumnHeader()
    Public G_Head_TextList_Comment As New ColumnHeader()
    Public G_Head_TextList_Search As New ColumnHeader()
    Public G_Head_TextList_Subst As New ColumnHeader()
    Public G_Head_TextList_SearchOpt As New ColumnHeader()
    Public G_Head_TextList_SubstOpt As New ColumnHeader()
    Public G_Head_ExclusionFolder_Run As New ColumnHeader()
    Public G_Head_ExclusionFolder_Name As New ColumnHeader()
    Public G_Head_ExclusionFile_Run As New ColumnHeader()
    Public G_Head_ExclusionFile_Name As New ColumnHeader()
    Public G_Head_Option_EncodingList_CodePage As New ColumnHeader()
    Public G_Head_Option_EncodingList_WebName As New ColumnHeader()
    Public G_Head_Option_EncodingList_DisplayName As New ColumnHeader()
    Public G_Head_SO_No As New ColumnHeader()
    Public G_Head_SO_File As New ColumnHeader()
    Public G_Head_SO_State As New ColumnHeader()

    '=========================================================================
    'プロジェクト名 : TextSS.NET
    'プロシージャ名 : Initialize
    '機能           : ファイルリストビュー用初期処理
    '
    '戻り値         : なし
    '
    '機能説明       : プロパティ設定用
    '
    '備考           : なし
    '=========================================================================
    Public Sub mdlListView_Files_Initialize(ByRef objListView As Object)
        Dim colItem() As ColumnHeader

        objListView.Items.Clear()
        objListView.View = View.Details

        'ヘッダー属性設定
        G_Head_Files_Run.Text = ""
        ' Unlike the later columns, the check column and number column keep fixed pixel widths
        ' that do not scale with DPI.
        G_Head_Files_Run.Width = 20

        G_Head_Files_No.Text = "No"
        G_Head_Files_No.Width = 40

        G_Head_Files_File.Text = "ファイル名"
        G_Head_Files_File.Width = 400

        G_Head_Files_State.Text = "ステータス"
        ' The Single product is converted implicitly to the Integer Width, so at 120 DPI this
        ' gives 100 * 1.25 = 125, and at 144 DPI it gives 150.
        G_Head_Files_State.Width = 100 * (mdlListView_GetDpiX() / 96)

        G_Head_Files_Backup.Text = "ﾊﾞｯｸｱｯﾌﾟ日時"
        G_Head_Files_Backup.Width = 150 * (mdlListView_GetDpiX() / 96)

        G_Head_Files_CodePage.Text = "コードページ"
        G_Head_Files_CodePage.Width = 160 * (mdlListView_GetDpiX() / 96)

        G_Head_Files_CrLf.Text = "改行"
        G_Head_Files_CrLf.Width = 70 * (mdlListView_GetDpiX() / 96)

        ' The array order fixes each column's subitem index, so the file name sits at index 2 for
        ' callers of mdlListView_Files_GetSelectItemColFileName.
        colItem = {G_Head_Files_Run, G_Head_Files_No, G_Head_Files_File, G_Head_Files_State, G_Head_Files_Backup, G_Head_Files_CodePage, G_Head_Files_CrLf}
        objListView.Columns.AddRange(colItem)

    End Sub

    '=========================================================================
    'プロジェクト名 : TextSS.NET
    'プロシージャ名 : Initialize
    '機能           : 行リストビュー用初期処理
    '
    '戻り値         : なし
    '
    '機能説明       : プロパティ設定用
    '
    '備考           : なし
    '=========================================================================
    Public Sub mdlListView_TextList_Initialize(ByRef objListView As Object)
        Dim colItem() As ColumnHeader

        objListView.Items.Clear()
        objListView.View = View.Details

        'ヘッダー属性設定
        G_Head_TextList_Run.Text = ""
        G_Head_TextList_Run.Width = 20

        G_Head_TextList_No.Text = "行"
        G_Head_TextList_No.Width = 30

        G_Head_TextList_Type.Text = "置換方法"
        G_Head_TextList_Type.Width = 70

        G_Head_TextList_Comment.Text = "コメント"
        G_Head_TextList_Comment.Width = 80

        G_Head_TextList_Search.Text = "検索文字列"
        G_Head_TextList_Search.Width = 80

        G_Head_TextList_Subst.Text = "置換文字列"
        G_Head_TextList_Subst.Width = 80

        G_Head_TextList_SearchOpt.Text = "検索ｵﾌﾟｼｮﾝ"
        G_Head_TextList_SearchOpt.Width = 100

        G_Head_TextList_SubstOpt.Text = "置換ｵﾌﾟｼｮﾝ"
        G_Head_TextList_SubstOpt.Width = 100

        ' These eight columns follow the same order as slots 0 to 7 of the row arrays that
        ' DummyLineAddIns and CopyLineAddIns build, so reordering one side misaligns the other.
        colItem = {G_Head_TextList_Run, G_Head_TextList_No, G_Head_TextList_Type, G_Head_TextList_Comment, G_Head_TextList_Search, G_Head_TextList_Subst, G_Head_TextList_SearchOpt, G_Head_TextList_SubstOpt}
        objListView.Columns.AddRange(colItem)

    End Sub

    '=========================================================================
    'プロジェクト名 : TextSS.NET
    'プロシージャ名 : Initialize
    '機能           : 除外リストビュー用初期処理
    '
    '戻り値         : なし
    '
    '機能説明       : プロパティ設定用
    '
    '備考           : なし
    '=========================================================================
    Public Sub mdlListView_Exclusion_Initialize(ByRef objListView_Folder As Object, ByRef objListView_File As Object)
        ' Each view gets its own array, because the folder headers and the file headers are
        ' different objects that go to different controls.
        Dim colItem() As ColumnHeader
        Dim colItemFile() As ColumnHeader

        objListView_Folder.Items.Clear()
        objListView_Folder.View = View.Details

        objListView_File.Items.Clear()
        objListView_File.View = View.Details

        'フォルダーヘッダー属性設定
        G_Head_ExclusionFolder_Run.Text = ""
        G_Head_ExclusionFolder_Run.Width = 20

        G_Head_ExclusionFolder_Name.Text = "フォルダ"
        ' At 96 DPI this column is 720 pixels wide, and at 144 DPI it is 1080.
        G_Head_ExclusionFolder_Name.Width = 720 * (mdlListView_GetDpiX() / 96)

        'ファイルヘッダー属性設定
        G_Head_ExclusionFile_Run.Text = ""
        G_Head_ExclusionFile_Run.Width = 20

        G_Head_ExclusionFile_Name.Text = "ファイル"
        G_Head_ExclusionFile_Name.Width = 720 * (mdlListView_GetDpiX() / 96)

        colItem = {G_Head_ExclusionFolder_Run, G_Head_ExclusionFolder_Name}
        objListView_Folder.Columns.AddRange(colItem)

        colItemFile = {G_Head_ExclusionFile_Run, G_Head_ExclusionFile_Name}
        objListView_File.Columns.AddRange(colItemFile)

    End Sub

    '=========================================================================
    'プロジェクト名 : TextSS.NET
    'プロシージャ名 : mdlListView_EncodingList_Initialize
    '機能           : エンコードリストビュー用初期処理
    '
    '戻り値         : なし
    '
    '機能説明       : プロパティ設定用
    '
    '備考           : なし
    '=========================================================================
    Public Sub mdlListView_EncodingList_Initialize(ByRef objListView As Object)
        Dim colItem() As ColumnHeader

        objListView.Items.Clear()
        objListView.View = View.Details

        'ヘッダー属性設定
        G_Head_Option_EncodingList_CodePage.Text = "CodePage"
        G_Head_Option_EncodingList_CodePage.Width = 100 * (mdlListView_GetDpiX() / 96)

        G_Head_Option_EncodingList_WebName.Text = "WebName"
        G_Head_Option_EncodingList_WebName.Width = 200 * (mdlListView_GetDpiX() / 96)

        G_Head_Option_EncodingList_DisplayName.Text = "EncodingName"
        G_Head_Option_EncodingList_DisplayName.Width = 400 * (mdlListView_GetDpiX() / 96)

        colItem = {G_Head_Option_EncodingList_CodePage, G_Head_Option_EncodingList_WebName, G_Head_Option_EncodingList_DisplayName}
        objListView.Columns.AddRange(colItem)

        ' One three-slot array is refilled on each pass, and the slots match the CodePage, WebName
        ' and EncodingName columns.
        Dim strItemSpaceEncoding(2) As String

        'リストに存在するエンコード一覧をリストビューに表示
        'エンコード一覧をリストビューに展開します。
        For i As Integer = 0 To G_TssStrRef_EncodingOsAllList_CodePageAll.Count - 1

            ' The first entry always shows code page "0", whatever value the code page list holds
            ' at index 0. The three lists are read by the same index, so the WebName and
            ' DisplayName lists need at least as many items as the CodePage list.
            If i = 0 Then
                strItemSpaceEncoding(0) = "0"
            Else
                strItemSpaceEncoding(0) = G_TssStrRef_EncodingOsAllList_CodePageAll.Item(i).ToString
            End If
            strItemSpaceEncoding(1) = G_TssStrRef_EncodingOsAllList_WebNameAll.Item(i).ToString
            strItemSpaceEncoding(2) = G_TssStrRef_EncodingOsAllList_DisplayNameAll.Item(i).ToString

            objListView.Items.Add(New ListViewItem(strItemSpaceEncoding))

        Next

    End Sub

    ''' <summary>
    ''' Adds a default pattern row: checked, with "1" in the line column, the normal replacement
    ''' type and blank search, replace and option cells. When bleLastLineAdd is False, intInsLine is
    ''' passed by reference and comes back as the index of the new row.
    ''' </summary>
    Public Sub mdlListView_TextList_DummyLineAddIns(ByRef objListView As Object, ByVal bleLastLineAdd As Boolean, ByRef intInsLine As Integer)
        Dim strItemPattern(8) As String

        ' Slot 0 holds the text form of the checked state, which is the same form CopyLineAddIns
        ' reads back with Boolean.ToString.
        strItemPattern(0) = "True"
        strItemPattern(1) = "1"
        strItemPattern(2) = "通常置換"
        strItemPattern(3) = ""
        strItemPattern(4) = ""
        strItemPattern(5) = ""
        strItemPattern(6) = ""
        strItemPattern(7) = ""

        ' Appending checks the new last row but leaves the selection alone. Inserting puts the row
        ' just below intInsLine, for example at index 4 when intInsLine is 3, then moves
        ' intInsLine to 4 and checks and selects that row.
        If bleLastLineAdd Then
            objListView.Items.Add(New ListViewItem(strItemPattern))
            objListView.Items(objListView.Items.Count - 1).Checked = True
        Else
            objListView.Items.Insert(intInsLine + 1, New ListViewItem(strItemPattern))
            intInsLine = intInsLine + 1
            objListView.Items(intInsLine).Checked = True
            objListView.Items(intInsLine).Selected = True
        End If

    End Sub

    ''' <summary>
    ''' Duplicates the first selected row of frm2StringSet.ListViewPattern, not a row of
    ''' objListView, into objListView. At least one row must be selected in that form's list,
    ''' otherwise SelectedItems(0) throws.
    ''' </summary>
    Public Sub mdlListView_TextList_CopyLineAddIns(ByRef objListView As Object, ByVal bleLastLineAdd As Boolean, ByRef intInsLine As Integer)
        Dim strItemPattern(8) As String

        ' Boolean.ToString yields "True" or "False", and the comparisons below rely on that exact
        ' text.
        strItemPattern(0) = frm2StringSet.ListViewPattern.SelectedItems(0).Checked.ToString
        strItemPattern(1) = frm2StringSet.ListViewPattern.SelectedItems(0).SubItems(1).Text
        strItemPattern(2) = frm2StringSet.ListViewPattern.SelectedItems(0).SubItems(2).Text
        strItemPattern(3) = frm2StringSet.ListViewPattern.SelectedItems(0).SubItems(3).Text
        strItemPattern(4) = frm2StringSet.ListViewPattern.SelectedItems(0).SubItems(4).Text
        strItemPattern(5) = frm2StringSet.ListViewPattern.SelectedItems(0).SubItems(5).Text
        strItemPattern(6) = frm2StringSet.ListViewPattern.SelectedItems(0).SubItems(6).Text
        strItemPattern(7) = frm2StringSet.ListViewPattern.SelectedItems(0).SubItems(7).Text

        If bleLastLineAdd Then
            objListView.Items.Add(New ListViewItem(strItemPattern))
            ' The checked state is set only when it is "True", so a copy of an unchecked row keeps
            ' the default unchecked state of a new item.
            If strItemPattern(0) = "True" Then
                objListView.Items(objListView.Items.Count - 1).Checked = True
            End If
        Else
            ' This follows the same insert rule as DummyLineAddIns: the row goes below intInsLine,
            ' intInsLine advances to the new row, and the new row is selected whether or not it is
            ' checked.
            objListView.Items.Insert(intInsLine + 1, New ListViewItem(strItemPattern))
            intInsLine = intInsLine + 1
            If strItemPattern(0) = "True" Then
                objListView.Items(intInsLine).Checked = True
            End If
            objListView.Items(intInsLine).Selected = True
        End If

    End Sub

    ''' <summary>
    ''' Returns the text of column intItemCol in the first selected row, or "" when nothing is
    ''' selected. Only CR LF pairs are removed, so a lone CR or LF stays in the result.
    ''' </summary>
    Public Function mdlListView_Files_GetSelectItemColFileName(ByRef objListView As Object, intItemCol As Integer) As String
        Dim strText As String = ""

        If objListView.SelectedItems.Count > 0 Then
            If objListView.SelectedItems(0).selected = True Then
                strText = objListView.SelectedItems(0).SubItems(intItemCol).Text.Replace(vbCrLf, "")
                Return strText
            End If
        End If

        Return ""

    End Function

    ''' <summary>
    ''' Reads the horizontal DPI from a Graphics created on frm1Files, and the Using block disposes
    ''' it. Every scaled column width calls this again, so each call creates a new Graphics.
    ''' </summary>
    Private Function mdlListView_GetDpiX() As Single
        Using g As System.Drawing.Graphics = frm1Files.CreateGraphics()
            Return g.DpiX
        End Using
    End Function

End Module
