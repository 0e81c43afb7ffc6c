''' <summary>
''' 列挙型
''' </summary>
Module mdlEnum
    ''' <summary>
    ''' ファイルリスト（ListViewFiles）の列番号
    ''' </summary>
    Public Enum G_lvCol
        FileName = 2            'ファイル名
        FileBackup = 4          'バックアップ日時
        TextReplaceResult = 7   '置換結果（パターン毎）
    End Enum
    ''' <summary>
    ''' マルチスレッドで処理中の処理（G_TssMultithreadMode）
    ''' </summary>
    Public Enum TssMultithreadMode
        lngMultithreadMode_Backup = 1   'バックアップ・復元
    End Enum
End Module
