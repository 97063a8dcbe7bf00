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

    ''' <summary>The main window, shown (and so loaded) the first time it is asked for.</summary>
    Function Main() As EvviLor.frmMain
        Dim f As EvviLor.frmMain = EvviLor.My.MyProject.Forms.frmMain
        If Not f.Visible Then f.Show()
        Return f
    End Function
End Module
