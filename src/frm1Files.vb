' Form that lists files in a ListView beside a preview area holding a text box, a WebBrowser and a
' WebView2. Several delegate fields are bound at construction to the Direct_ methods, so callers
' holding a delegate reach the ListView through those methods. The Direct_ methods read a cell's
' text by row and column or write a coloured state string into column 3 of a row.
' InitializeComponent must run before any of them, since all use ListViewFiles.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm1Files
    Inherits System.Windows.Forms.Form

    Public Pble_TitleWiat As Boolean = False

    Public PfrmProcesName As String = ""
    Public PfrmLocation As System.Drawing.Point = New Point(0, 0)     ''//Formのデフォルト位置
    Public PfrmSize As System.Drawing.Size = New System.Drawing.Size(0, 0)     ''//Formのデフォルトサイズ
    Public Psrt_OldColNo As Integer = 0     '//実装停止
    Public Psrt_OldSort As Integer = 0      '//実装停止
    Public Pint_SelectRowLine As Integer = -1
    Public Pint_PanelMinSize As Integer = 25         '//パネル位置を制御する__2021/01/18

#Region "WebBrower"
    Public Pwbc_WebBrowerCtrl As WebBrowserControler
    Public Pobj_WebBrower As New System.Windows.Forms.WebBrowser
    Public pstr_DefaultHTMLapp As String = ""

    'テキストプレビューでのブラウザーコントロール (Defaultが使用できない場合、設定する)
    Public Pstr_BROWSER_EMULATION_Name As String
    '特殊操作制御
    Public PbleSpecialOperation As Boolean = False
    Public Pint_SpecialOperationMode As Integer = 0
    Public Pstr_SpecialOperationSpecialOperation() As String
    '特殊操作系が追加__2022/08/19
#End Region
#Region "ToolTipコントロール　初期設定"
    Private ToolTip_Files As New System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Holds the sub-item last used for the file list tooltip; starts as Nothing.
    ''' </summary>
    Private ToolTip_Files_LastSubItem As System.Windows.Forms.ListViewItem.ListViewSubItem = Nothing
#End Region

    ''' <summary>
    ''' Registry key whose per-process values choose which Internet Explorer rendering mode the
    ''' hosted WebBrowser control uses.
    ''' </summary>
    Private FEATURE_BROWSER_EMULATION As String = "Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION"
    ''' <summary>
    ''' Registry key for the document compatibility mode of the same WebBrowser control.
    ''' </summary>
    Private FEATURE_DOCUMENT_COMPATIBLE_MODE As String = "Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_DOCUMENT_COMPATIBLE_MODE"

    ''////RunApp処理が完了の状態を通知 2023/04/14
    Private Invoke_FilesUpdate_State As [Delegate_FilesUpdate_State] = AddressOf Direct_FilesUpdate_State

    ''////RunApp処理Chcodeに状態を通知 2023/04/14
    Private Invoke_FilesUpdate_StateCodepage As [Delegate_FilesUpdate_StateCodepage] = AddressOf Direct_FilesUpdate_StateCodepage
    ''////UI操作　バックアップのON/OFF状態を非同期で設定する
    Private Invoke_FilesUpdate_StateBackup As [Delegate_FilesUpdate_StateBackup] = AddressOf Direct_FilesUpdate_StateBackup
    ''////UI操作　s_返還後のcodepageを設定する__2024-09-06
    Private Invoke_FilesUClear_ResultCodePage As Delegate_FilesUClear_ResultCodePage = AddressOf Direct_FilesUClear_ResultCodePage
    ''' <summary>
    ''' Bound to Direct_FilesSelect_FilenameSwitchOn, so the delegate returns a checked row's cell
    ''' text or an empty string.
    ''' </summary>
    Private BeginInvoke_FilesSelect_FilenameSwitchOn As Delegate_FilesSelect_FilenameSwitchOn = AddressOf Direct_FilesSelect_FilenameSwitchOn
    Private BeginInvoke_FilesSelect_Text As Delegate_FilesSelect_Text = AddressOf Direct_FilesSelect_Text
    Public GbleChkMode As Boolean = True
    '//プログラムのウインドウイベントの発生回数をカウントする
    Private intProgramMesPutNo As Integer = 0

    Private Invoke_FilesUpdate_ReplaceInformation As [Delegate_FilesUpdate_ReplaceInformation] = AddressOf Direct_FilesUpdate_ReplaceInformation
    Private Invoke_FilesUpdate_SpecialOperation As [Delegate_FilesUpdate_SpecialOperation] = AddressOf Direct_FilesUpdate_SpecialOperation

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ConMenu_ChkAllOff As ToolStripMenuItem
    Friend WithEvents ConMenu_ChkAllOnXor As ToolStripMenuItem
    Friend WithEvents ButtonSite As Button
    Friend WithEvents TimerWaitBerRefresh As System.Windows.Forms.Timer
    Friend WithEvents ConMenu_WinMerge As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator_04 As ToolStripSeparator
    Friend WithEvents PanelTitle As Panel
    Friend WithEvents LabelTitle1 As Label
    Friend WithEvents LabelTitle2 As Label
    Friend WithEvents LabelTitle3 As Label
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents ListViewFiles As ListView
    Friend WithEvents TabControlPreview As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents LabelColorHelp1 As Label
    Friend WithEvents LabelColorHelp2 As Label
    Friend WithEvents LabelColorHelp3 As Label
    Friend WithEvents LabelColorHelp4 As Label
    Friend WithEvents LabelColorHelp5 As Label
    Friend WithEvents LabelColorHelp As Label
    Friend WithEvents TextBoxPreview As TextBoxEnterMark
    Friend WithEvents WebView2 As Microsoft.Web.WebView2.WinForms.WebView2
    Friend WithEvents ToolStripSeparator_07 As ToolStripSeparator
    Friend WithEvents ConMenu_Inport As ToolStripMenuItem

    ''' <summary>
    ''' InitializeComponent builds the controls, including ListViewFiles, which every Direct_ method
    ''' indexes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns the cell text only when the row is checked, otherwise an empty string. CR LF pairs
    ''' are stripped, so "a" CR LF "b" becomes "ab", while a lone LF is kept. A row or column index
    ''' outside the list's range makes the indexer throw.
    ''' </summary>
    Private Function Direct_FilesSelect_FilenameSwitchOn(ByVal intRow As Integer, ByVal intCol As Integer) As String
        If ListViewFiles.Items(intRow).Checked Then
            Return ListViewFiles.Items(intRow).SubItems(intCol).Text.Replace(vbCrLf, "")
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Same as Direct_FilesSelect_FilenameSwitchOn but ignores the check state, so unchecked rows
    ''' also return their text.
    ''' </summary>
    Private Function Direct_FilesSelect_Text(ByVal intRow As Integer, ByVal intCol As Integer) As String
        Return ListViewFiles.Items(intRow).SubItems(intCol).Text.Replace(vbCrLf, "")
    End Function

    ''' <summary>
    ''' Writes strState and its colour into column 3 of the row; the row must already have at least
    ''' four sub-items.
    ''' </summary>
    Private Sub Direct_FilesUpdate_State(ByVal intRow As Integer, ByVal strState As String, ByVal clrState As System.Drawing.Color)
        With ListViewFiles
            ' While this is True the ListView draws every sub-item with the row's own colours, so
            ' the ForeColor set below would have no visible effect.
            .Items(intRow).UseItemStyleForSubItems = False
            .Items(intRow).SubItems(3).Text = strState
            .Items(intRow).SubItems(3).ForeColor = clrState
        End With
    End Sub
End Class
