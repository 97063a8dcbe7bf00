Imports System.Collections.Concurrent
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test code on one STA thread, where the program's default form instances live, and starts
''' the main window there once, as the program does.
''' </summary>
Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private uiThread As Thread

    Sub Run(ByVal a As Action)
        SyncLock work
            If uiThread Is Nothing Then
                uiThread = New Thread(Sub()
                                          For Each w As Action In work.GetConsumingEnumerable()
                                              w()
                                          Next
                                      End Sub)
                uiThread.IsBackground = True
                uiThread.SetApartmentState(ApartmentState.STA)
                uiThread.Start()
            End If
        End SyncLock
        Dim err As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim
            work.Add(Sub()
                         Try
                             a()
                         Catch ex As Exception
                             err = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                         End Try
                         done.Set()
                     End Sub)
            done.Wait()
        End Using
        If err IsNot Nothing Then err.Throw()
    End Sub

    ''' <summary>
    ''' Runs the message loop until done holds or ms have passed, in the loop of a hidden dialog
    ''' that a timer closes. Application.DoEvents is not used: under Mono it returns only once no
    ''' message waits, which may never happen while a timer whose tick outlasts its interval (the
    ''' editor's, on a busy machine) leaves a new message each time; a dialog's loop checks after
    ''' every message whether it is closed.
    ''' </summary>
    Sub Pump(ByVal ms As Integer, Optional ByVal done As Func(Of Boolean) = Nothing)
        Dim deadline As Date = Now.AddMilliseconds(ms)
        Dim err As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Using f As New Pumping, t As New Windows.Forms.Timer With {.Interval = 5}
            AddHandler t.Tick, Sub()
                                   Try
                                       If Now >= deadline OrElse (done IsNot Nothing AndAlso done()) Then f.Close()
                                   Catch ex As Exception
                                       err = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                                       f.Close()
                                   End Try
                               End Sub
            AddHandler f.Shown, Sub() t.Start()
            f.ShowDialog()
        End Using
        If err IsNot Nothing Then err.Throw()
    End Sub

    ''' <summary>c and every control inside it, at any depth.</summary>
    Function ControlsOf(ByVal c As Control) As IEnumerable(Of Control)
        Return {c}.Concat(c.Controls.Cast(Of Control)().SelectMany(AddressOf ControlsOf))
    End Function

    ''' <summary>A path named name in a new empty folder under the temp folder.</summary>
    Function TempFile(ByVal name As String) As String
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "evvilor-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Return IO.Path.Combine(dir, name)
    End Function

    ''' <summary>
    ''' Runs answer on the open dialog f, but not at once if f is Mono's file dialog. That dialog
    ''' makes thumbnails of the image files it lists on a thread that, per file, takes a lock and
    ''' waits for the UI thread to draw it; closing the dialog takes the same lock, so an answer
    ''' given while the thread waits never returns, and a drawing asked for after the dialog is
    ''' gone ends the whole run (both seen on a busy machine). So the thread is first told to stop,
    ''' as closing does, and the answer comes on a later tick, once the lock is free. Returns False
    ''' when the answer has to wait.
    ''' </summary>
    Function Answer(ByVal f As Form, ByVal act As Action) As Boolean
        Const flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim view As Control = ControlsOf(f).FirstOrDefault(Function(c) c.GetType().Name = "MWFFileView")
        Dim maker As Object = view?.GetType().GetField("thumbCreator", flags)?.GetValue(view)
        Dim stopped As Reflection.FieldInfo = maker?.GetType().GetField("stopped", flags)
        If stopped IsNot Nothing AndAlso Not CBool(stopped.GetValue(maker)) Then
            stopped.SetValue(maker, True)
            Return False
        End If
        Dim busy As Object = If(maker?.GetType().GetField("lockobject", flags)?.GetValue(maker), New Object)
        If Not Monitor.TryEnter(busy) Then Return False
        Monitor.Exit(busy)
        act()
        Return True
    End Function

    ''' <summary>The hidden dialog of Pump, which the tests' dialog answerers pass by.</summary>
    Class Pumping
        Inherits Form

        Sub New()
            ShowInTaskbar = False
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.Manual
            Bounds = New Rectangle(-10, -10, 1, 1)
        End Sub
    End Class

    ''' <summary>
    ''' Presses the named button of the next modal dialog that has it: a file dialog first gets path
    ''' in its file name box.
    ''' </summary>
    Function AnswerNextDialog(ByVal button As String, Optional ByVal path As String = Nothing) As Windows.Forms.Timer
        Dim t As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   Dim b As Button = ControlsOf(f).OfType(Of Button)().FirstOrDefault(Function(x) x.Text = button)
                                   If f.Modal AndAlso b IsNot Nothing AndAlso Answer(f, Sub()
                                                                                            t.Stop()
                                                                                            If path IsNot Nothing Then
                                                                                                ControlsOf(f).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                                                                            End If
                                                                                            b.PerformClick()
                                                                                        End Sub) Then Exit For
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>The main window, shown (and so loaded) the first time it is asked for.</summary>
    Function Main() As EvviLor.frmMain
        Dim f As EvviLor.frmMain = EvviLor.My.MyProject.Forms.frmMain
        If Not f.Visible Then f.Show()
        Return f
    End Function
End Module
