Imports Microsoft.WindowsAPICodePack.Taskbar

''' <summary>
''' Thin wrappers over the Code Pack taskbar manager. intptr is the handle of the window whose
''' taskbar button shows the state.
''' </summary>
Module mdlWindows7API
    ''' <summary>
    ''' タスクバーのプログレス表示「進捗なし」をセットする
    ''' </summary>
    ''' <param name="intptr"></param>
    ''' <remarks></remarks>
    Public Sub mdlWindows7API_TaskbarSetProgressState_NoProgress(ByRef intptr As IntPtr)
        TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress, intptr)
    End Sub
    ''' <summary>
    ''' タスクバーのプログレス表示「分からない」をセットする
    ''' </summary>
    ''' <param name="intptr"></param>
    ''' <remarks></remarks>
    Public Sub mdlWindows7API_TaskbarSetProgressState_Indeterminate(ByRef intptr As IntPtr)
        TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Indeterminate, intptr)
    End Sub
    ''' <summary>
    ''' タスクバーのタスクバーの進捗を設定します。
    ''' </summary>
    ''' <param name="intValue"></param>
    ''' <param name="intMax"></param>
    ''' <param name="intptr"></param>
    ''' <remarks></remarks>
    Public Sub mdlWindows7API_TaskbarSetProgressValue(ByRef intValue As Integer, ByRef intMax As Integer, ByRef intptr As IntPtr)
        ' The bar fills by intValue/intMax. For example, 30 of 120 shows a quarter.
        TaskbarManager.Instance.SetProgressValue(intValue, intMax, intptr)
    End Sub
End Module
