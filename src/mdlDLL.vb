' Plays a sound file through the Windows MCI string interface, then blocks the calling thread for
' the file's reported length before returning.
Option Strict On
Option Explicit On
Option Infer Off

Module mdlDLL

    '音楽の再生・停止
    Private Declare Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" (ByVal lpstrCommand As String, ByVal lpstrReturnString As String, ByVal uReturnLength As Integer, ByVal hwndCallback As Integer) As Integer
    Public Sub mdlBREGEXP_PlayBGM(ByVal strBgmFile As String)

        Dim BGMTime As String = Space(99)
        Dim RCode As String

        '長さの取得（終了後はMP3に先に6byteが書き込まれる為短く再生される Latest_Try）
        RCode = "status " & Chr(34) & strBgmFile & Chr(34) & " length"
        mciSendString("open " & Chr(34) & strBgmFile & Chr(34), "", 0, 0) 'エラーがあっても
        ' The length text is written into the 99-space buffer; if open or status fails it stays
        ' blank, so Val yields 0 and the later Sleep returns at once.
        mciSendString(RCode, BGMTime, Len(BGMTime), 0)
        mciSendString("close " & Chr(34) & strBgmFile & Chr(34), "", 0, 0)

        '再生
        RCode = "play " & Chr(34) & strBgmFile & Chr(34)
        mciSendString(RCode, "", 0, 0)
        '終わるまでの時間
        System.Threading.Thread.Sleep(CInt(Val(BGMTime)))

    End Sub

End Module
