Imports System.ComponentModel

''' <summary>
''' The dialogs as Roborun drives them: values in, a modal ShowDialog, buttons clicked, values out.
''' </summary>
Public Class DialogTests
    ''' <summary>
    ''' Searches depth-first through nested containers and returns the first Button whose Text
    ''' matches, or Nothing when none does.
    ''' </summary>
    Private Shared Function FindButton(ByVal parent As Control, ByVal text As String) As Button
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text = text Then Return c
            Dim inner = FindButton(c, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>Shows the form modally and runs the action once it is on screen.</summary>
    Private Shared Function ShowAndDo(ByVal frm As Form, ByVal action As Action) As DialogResult
        ' VisibleChanged (not Shown, which comes only once) since Roborun reuses some dialogs.
        Dim h As EventHandler = Nothing
        ' The handler removes itself first, so a later ShowDialog of the same form does not run
        ' the action again.
        h = Sub()
                RemoveHandler frm.VisibleChanged, h
                ' BeginInvoke queues the action on the modal message loop, so it runs once
                ' ShowDialog is under way and a click can end it.
                frm.BeginInvoke(action)
            End Sub
        AddHandler frm.VisibleChanged, h
        Return frm.ShowDialog()
    End Function

    <Fact>
    Public Sub ProgressCancelStopsTheWorker()
        OnUiThread(
            Sub()
                ' As PerformOperation / worker_RunWorkerCompleted: the worker starts, then the modal form.
                Dim frm As New ProgressForm
                ' The work loop only ends on cancellation and then sets e.Cancel, so
                ' RunWorkerCompleted sees Cancelled as True. No progress is ever reported.
                Dim worker As New BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
                AddHandler worker.DoWork, Sub(s, e)
                                              While Not worker.CancellationPending
                                                  Threading.Thread.Sleep(10)
                                              End While
                                              e.Cancel = True
                                          End Sub
                AddHandler worker.ProgressChanged, Sub(s, e) frm.Progress = e.ProgressPercentage
                AddHandler worker.RunWorkerCompleted, Sub(s, e)
                                                          ' Setting DialogResult and hiding the form is what
                                                          ' makes ShowDialog return here; the Cancel button
                                                          ' itself is expected to reach the worker through
                                                          ' frm.Worker.
                                                          frm.DialogResult = If(e.Cancelled, DialogResult.Cancel, DialogResult.OK)
                                                          frm.Hide()
                                                      End Sub
                frm.Caption = "Loading configuration from sensor..."
                frm.Worker = worker
                worker.RunWorkerAsync()
                Dim result = ShowAndDo(frm, Sub() FindButton(frm, "Cancel").PerformClick())
                Assert.Equal(DialogResult.Cancel, result)
                ' ShowDialog only returns after RunWorkerCompleted has run, so by then the worker
                ' must no longer be busy.
                Assert.False(worker.IsBusy)
            End Sub)
    End Sub

    <Fact>
    Public Sub SelectNodeListsTheClNodesAndGivesTheChosenOne()
        OnUiThread(
            Sub()
                ' "CL=3::53" reaches SetNodes as 3, Nothing, 53; OK takes the selected node.
                Dim dlg As New SelectNodeDialog
                ' The Nothing entry is expected to be left out of the list, which shows two items:
                ' 3 and 53. Index 1 therefore selects 53.
                dlg.SetNodes(New List(Of UInteger?) From {3UI, Nothing, 53UI})
                Dim result = ShowAndDo(dlg, Sub()
                                                Dim list = dlg.Controls.OfType(Of ListBox).Single()
                                                Assert.Equal(2, list.Items.Count)
                                                list.SelectedIndex = 1
                                                FindButton(dlg, "OK").PerformClick()
                                            End Sub)
                Assert.Equal(DialogResult.OK, result)
                Assert.Equal(53, dlg.SelectedNode)
                ' Cancel gives -1, which Roborun takes as "no download".
                result = ShowAndDo(dlg, Sub() FindButton(dlg, "Cancel").PerformClick())
                Assert.Equal(DialogResult.Cancel, result)
                Assert.Equal(-1, dlg.SelectedNode)
            End Sub)
    End Sub

    <Fact>
    Public Sub ControllerLogicUpdateWithNoSensorSaysSo()
        OnUiThread(
            Sub()
                ' OK on each message box: the power-supply warning, then the one that follows.
                Dim boxes = 0
                ' The timer ticks on the UI thread while the message box's modal loop runs, and it
                ' closes at most one box per tick. boxes counts how many it closed.
                Dim closer As New Timer With {.Interval = 200}
                AddHandler closer.Tick, Sub()
                                            For Each f As Form In Application.OpenForms
                                                ' The type is matched by name as a string, with no
                                                ' reference to the type itself.
                                                If f.GetType().Name = "MessageBoxForm" Then
                                                    boxes += 1
                                                    FindButton(f, "OK").PerformClick()
                                                    Exit For
                                                End If
                                            Next
                                        End Sub
                Dim form As New Roborun()
                closer.Start()
                Try
                    ' The private click handler is invoked by reflection, with no sensor
                    ' connected. The call returns only after the timer has closed both boxes.
                    GetType(Roborun).GetMethod("btnUpdateControllerLogic_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(form, {form, EventArgs.Empty})
                    Assert.Equal(2, boxes)
                    ' The button is expected to be disabled after a run with no sensor.
                    Assert.False(form.btnUpdateControllerLogic.Enabled)
                Finally
                    closer.Stop()
                    form.Dispose()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub LockKeyFormsGiveTheKeyAndRememberChoice()
        OnUiThread(
            Sub()
                Dim change As New ChangeLockKeyForm
                Dim result = ShowAndDo(change, Sub()
                                                   ' Every text box on the form gets the same digits,
                                                   ' so whichever boxes the form compares, they agree.
                                                   For Each box In change.Controls.OfType(Of TextBox)()
                                                       box.Text = "4321"
                                                   Next
                                                   ' Single fails the test unless the form has exactly
                                                   ' one check box.
                                                   change.Controls.OfType(Of CheckBox).Single().Checked = True
                                                   FindButton(change, "OK").PerformClick()
                                               End Sub)
                Assert.Equal(DialogResult.OK, result)
                ' The text "4321" comes back as the number 4321.
                Assert.Equal(4321, change.LockKey)
                Assert.True(change.RememberKey)

                Dim obtain As New ObtainLockKeyForm
                result = ShowAndDo(obtain, Sub()
                                               obtain.Controls.OfType(Of TextBox).Single().Text = "4321"
                                               FindButton(obtain, "OK").PerformClick()
                                           End Sub)
                Assert.Equal(DialogResult.OK, result)
                Assert.Equal(4321, obtain.UnlockKey)
                ' The check box was left untouched, so RememberKey is expected to be False.
                Assert.False(obtain.RememberKey)
            End Sub)
    End Sub
End Class
