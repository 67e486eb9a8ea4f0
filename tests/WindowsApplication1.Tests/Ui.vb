Imports System.Collections.Concurrent
Imports System.Threading
Imports System.Windows.Forms
Imports WindowsApplication1.My

' The forms share frmMain's default instance, so no two tests run at once.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Ui
    ' Mono's Windows Forms hands BackgroundWorker's reports to the first thread that made a
    ' control, so every test's forms live on this one thread.
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly uiThread As Thread = StartUiThread()

    Private Function StartUiThread() As Thread
        Dim thread As New Thread(Sub()
                                     For Each steps As Action In work.GetConsumingEnumerable()
                                         steps()
                                     Next
                                 End Sub)
        thread.IsBackground = True
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        Return thread
    End Function

    ''' <summary>
    ''' Runs the steps on the UI thread with frmMain's default instance shown; rethrows what they
    ''' throw and disposes that instance afterwards.
    ''' </summary>
    Sub OnMainForm(ByVal steps As Action(Of frmMain))
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             MyProject.Forms.frmMain.Show()
                             steps(MyProject.Forms.frmMain)
                         Catch ex As Exception
                             failure = ex
                         Finally
                             MyProject.Forms.frmMain = Nothing
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' Clicks a button or menu item that opens a modal form, and hands that form, once it is open
    ''' and ready, to the steps, which must close it. Ready is checked every 100 ms for 60 s.
    ''' </summary>
    Sub WhileModal(Of T As Form)(ByVal click As Action, ByVal ready As Func(Of T, Boolean), ByVal steps As Action(Of T))
        Dim deadline As Date = Date.Now.AddSeconds(60)
        Using timer As New System.Windows.Forms.Timer()
            timer.Interval = 100
            AddHandler timer.Tick, Sub()
                                       For Each modal As T In Application.OpenForms.OfType(Of T)().ToList()
                                           If ready(modal) Then
                                               timer.Stop()
                                               steps(modal)
                                           ElseIf Date.Now > deadline Then
                                               timer.Stop()
                                               modal.Close()
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            click()
        End Using
    End Sub
End Module
