' Holds the state of a Windows Forms dialog for search-and-replace string pairs that are grouped
' into replacement patterns. Its placement, size, selected pattern, combo box save and load flags,
' folder names and start options are kept in public fields, so code outside the class can read or
' set them. The constructor builds the controls through InitializeComponent, and Dispose releases
' the components container before the base form.
Partial Public Class frm2StringSet
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。

    'プロセス名（シリアル番号）：フォーム名
    Public PfrmProcesName As String = ""
    '位置情報：左上（右）のX座標及びY座標（デスクトップ座標）
    Public PfrmLocation As New Drawing.Point(0, 0)
    'フォームの高さと幅
    Public PfrmSize As New Drawing.Size(0, 0)
    Private PfrmTssBarComment As String = "左側に検索及び置換する文字列を登録し、それを１つの置換パターンとして右側のリストに複数登録することができます。"
    '==============================================================================
    'ユーザー定義変数（設定関連）
    '==============================================================================
    'ユーザー定義変数宣言
    Public PintUser_PatternSelectIndex As Integer = 0            '右のリストボックスで選択されたインデックス
    Public PintUser_ComboBoxType As Integer = 0                  'コンボボックスの項目設定
    Public PintUser_ComboBoxTextListIndex As Integer = 0         'コンボボックスのリスト位置（値が設定された位置）
    ''' <summary>
    ''' With these two defaults, combo box values start out allowed to load but not to be saved.
    ''' </summary>
    Public PbleUser_ComboBoxTextListSave As Boolean = False      'コンボボックスの値を保存してよいならTrue
    Public PbleUser_ComboBoxTextListLoad As Boolean = True       'コンボボックスの値を取込んでよいならTrue
    Public PbleUser_CheckedListBox As Boolean = False            'キーワードリストでチェック選択がある時にTrue
    Public PbleUser_ComboBoxType As Boolean = False              '右のリストボックスで選択されたインデックスが変わった時にTrue
    'ソースフォルダ名
    Public PstrUser_SrcFolder As String = ""
    'サブフォルダ名
    Public PstrUser_SubFolder As String = ""
    'テストフォルダ名
    Public PstrUser_TesFolder As String = ""
    '現在のパターンにてキャンセル出された場合、値をTrue
    '再表示時にListViewの状態を戻すのに利用、その後Falseにされる
    Public PbleUser_CanselPListChanged As Boolean = False
    '現在のパターンの開始オプション（バッチから開始時、値判断）
    'より：１：テスト用　２：実行用
    Public PbleUser_BeginningOption1 As Integer = 0        'より：１：テストのみから開始　２：リストされた名前のフォルダから開始
    Public PbleUser_BeginningOption2 As Integer = 0        'より：０：最初のフォルダのみ　１：サブフォルダへも適用
    Public PbleUser_BeginningOption3 As Integer = 0        'より：０：メインフォルダの名前はそのままは残す　１：残さない
    '現在のパターンが選択された場合はＦａｌｓｅ（文字色：通常色）
    'されていない場合はＴｒｕｅ（文字色：灰色）
    Public PbleUser_CheckedListBoxPattern As Boolean = False

    Private ToolTip_Files As New ToolTip

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components container can be Nothing when no designer components exist, so the
            ' check stops a null dereference.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base form's Dispose still runs if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
