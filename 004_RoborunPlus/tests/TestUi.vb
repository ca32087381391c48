Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Mono's WinForms keeps to one thread, so every test body that touches a form runs on this one,
''' which has a WinForms synchronisation context; Pump processes its messages while a test waits.
''' </summary>
Module TestUi
    Private ReadOnly Work As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private UiThread As Thread

    Public Sub OnUiThread(ByVal body As Action)
        SyncLock Work
            If UiThread Is Nothing Then
                UiThread = New Thread(Sub()
                                          For Each a In Work.GetConsumingEnumerable()
                                              a()
                                          Next
                                      End Sub)
                UiThread.IsBackground = True
                UiThread.SetApartmentState(ApartmentState.STA)
                UiThread.Start()
            End If
        End SyncLock
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEvent(False)
        Work.Add(Sub()
                     Try
                         If SynchronizationContext.Current Is Nothing Then SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
                         body()
                     Catch ex As Exception
                         failure = ex
                     End Try
                     done.Set()
                 End Sub)
        Assert.True(done.WaitOne(60000), "test thread timed out")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Pumps messages until the condition holds or the time is up.</summary>
    Public Function Pump(ByVal condition As Func(Of Boolean), ByVal ms As Integer) As Boolean
        Dim limit = Now.AddMilliseconds(ms)
        While Not condition() AndAlso Now < limit
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Return condition()
    End Function
End Module
