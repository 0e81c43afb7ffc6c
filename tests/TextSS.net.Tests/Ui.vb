''' <summary>
''' Runs test code on one thread that owns every form, as the program's UI thread does: the
''' default form instances (frm1Files, frm2StringSet...) belong to the thread that made them.
''' A modal dialog stops that thread; Run then fails instead of waiting on it.
''' </summary>
Friend Module Ui
    Private ReadOnly Work As New Concurrent.BlockingCollection(Of Action)
    Private ReadOnly UiThread As Threading.Thread = StartThread()
    Private Started As Boolean = False

    Private Function StartThread() As Threading.Thread
        Dim t As New Threading.Thread(Sub()
                                          For Each a As Action In Work.GetConsumingEnumerable()
                                              a()
                                          Next
                                      End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        Return t
    End Function

    ''' <summary>Runs the action on the UI thread; its failure fails the test.</summary>
    Public Sub Run(ByVal action As Action)
        Dim err As Exception = Nothing
        Dim done As New Threading.ManualResetEventSlim()
        Work.Add(Sub()
                     Try
                         action()
                     Catch ex As Exception
                         err = ex
                     Finally
                         done.Set()
                     End Try
                 End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("The UI thread is held (a modal dialog?)")
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>The program's main form, started once as the program starts it (Load runs). Load
    ''' takes the runner's argument, the test assembly, as a folder to add and reports that it is
    ''' not one; that error dialog is answered.</summary>
    Public Function Files() As frm1Files
        If Not Started Then
            Started = True
            Answer(DialogResult.OK, "", Sub() Global.TextSS.net.My.MyProject.Forms.frm1Files.Show())
        End If
        Return Global.TextSS.net.My.MyProject.Forms.frm1Files
    End Function

    ''' <summary>Runs the action and answers each modal dialog it opens that no setting avoids (a
    ''' name prompt, the closing message of a run) as a user would: types strText into its text
    ''' boxes and gives the result. Returns the dialogs' titles.</summary>
    Public Function Answer(ByVal result As DialogResult, ByVal strText As String, ByVal action As Action) As List(Of String)
        Dim titles As New List(Of String)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each d As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                       titles.Add(d.Text)
                                       For Each c As TextBox In d.Controls.OfType(Of TextBox)()
                                           c.Text = strText
                                       Next
                                       d.DialogResult = result
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return titles
    End Function

    ''' <summary>Raises a control's own event as the system does, through its OnXxx (a click, a
    ''' column click, a drop).</summary>
    Public Sub Raise(ByVal ctl As Control, ByVal strOn As String, ByVal e As EventArgs)
        ctl.GetType().GetMethod(strOn, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(ctl, {e})
    End Sub

    ''' <summary>Drops paths on a control as the shell does.</summary>
    Public Sub Drop(ByVal ctl As Control, ParamArray paths() As String)
        Raise(ctl, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, paths), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ''' <summary>A new empty folder for a test's files.</summary>
    Public Function NewFolder() As String
        Dim strPath As String = Path.Combine(Path.GetTempPath(), "tss-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strPath)
        Return strPath
    End Function
End Module
