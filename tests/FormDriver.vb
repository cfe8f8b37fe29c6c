''' <summary>
''' Keeps every form of the tests on one thread with a message loop, and answers the modal dialogs
''' that the form opens (Mono's MsgBox, file and folder dialogs) from a WinForms Timer.
''' </summary>
Friend Module FormDriver
    Private ReadOnly host As Control = StartHost()

    ''' <summary>The packages' folder and its URL on the local nginx, as the test command sets them.</summary>
    Friend ReadOnly DataFolder As String = Environment.GetEnvironmentVariable("APPV_TEST_DATA")
    Friend ReadOnly DataUrl As String = Environment.GetEnvironmentVariable("APPV_TEST_URL")

    Private Function StartHost() As Control
        Dim ready As New Threading.ManualResetEvent(False)
        Dim created As Control = Nothing
        Dim thread As New Threading.Thread(Sub()
                                               created = New Control
                                               created.CreateControl()
                                               ready.Set()
                                               Application.Run()
                                           End Sub)
        thread.IsBackground = True
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        ready.WaitOne()
        Return created
    End Function

    ''' <summary>
    ''' Opens a new browser window, runs act on it while the dialogs it opens are answered (the
    ''' file dialog with file, the folder dialog with folder), and returns the messages it showed.
    ''' </summary>
    Function Drive(act As Action(Of AppVPackBrowse), Optional file As String = "", Optional folder As String = "") As List(Of String)
        Dim messages As New List(Of String)
        Dim failure As Exception = Nothing
        host.Invoke(Sub()
                        Dim answerer As New Timer With {.Interval = 200}
                        AddHandler answerer.Tick, Sub() Answer(messages, file, folder)
                        answerer.Start()
                        Using form As New AppVPackBrowse
                            form.Show()
                            Try
                                act(form)
                            Catch ex As Exception
                                failure = ex
                            End Try
                        End Using
                        answerer.Dispose()
                    End Sub)
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        Return messages
    End Function

    Private Sub Answer(messages As List(Of String), file As String, folder As String)
        For Each dialog As Form In Application.OpenForms.Cast(Of Form).ToList
            Dim kind As Type = dialog.GetType
            If kind.Name = "MessageBoxForm" Then
                messages.Add(kind.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog))
                dialog.Close()
            ElseIf kind.Name = "DialogForm" Then
                Dim owner As Object = kind.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
                Dim buttons = dialog.Controls.OfType(Of Button)
                If TypeOf owner Is FolderBrowserDialog Then
                    DirectCast(owner, FolderBrowserDialog).SelectedPath = folder
                    buttons.First(Function(b) b.Text = "OK").PerformClick()
                Else
                    ' The file name box stands above the file type box.
                    dialog.Controls.OfType(Of ComboBox).Where(Function(c) c.GetType Is GetType(ComboBox)).OrderBy(Function(c) c.Top).First.Text = file
                    buttons.First(Function(b) b.Text = "Open").PerformClick()
                End If
            End If
        Next
    End Sub
End Module
