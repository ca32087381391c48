Imports System.IO
Imports System.Threading
Imports RoborunPlus.DeviceHelpers
Imports RenriRel.DeviceEmulator

''' <summary>
''' The serial device layer over the null-modem stand-in: RoboRunDevice on TestPorts.ProgramPort,
''' the 001 emulator on TestPorts.PeerPort. Each test runs on one thread with a WinForms context,
''' so device events arrive in order while Pump runs. Discovery probes every listed port, so run
''' these where only the test pair is listed.
''' </summary>
Public Class DeviceTests
    ''' <summary>
    ''' Shared with the application. The settings test writes values here, closes the form, then
    ''' reloads them to see what was stored.
    ''' </summary>
    Private Shared ReadOnly Settings As Global.RoborunPlus.My.MySettings = Global.RoborunPlus.My.MySettings.Default


    ''' <summary>
    ''' With answers left as Nothing, every discovery probe is answered. Otherwise the function is
    ''' asked at each probe, so a test can stop answering partway through.
    ''' </summary>
    Private Shared Function StartEmulator(Optional ByVal answers As Func(Of Boolean) = Nothing) As RoborunEmulator
        Dim emu As New RoborunEmulator()
        ' Answers discovery as the emulator form does, while answers gives True.
        AddHandler emu.DeviceCheck, Sub(s, e)
                                        ' answers is called when each probe arrives, not when the
                                        ' handler is added, so changing the variable it captures
                                        ' takes effect on the next probe.
                                        If answers Is Nothing OrElse answers() Then emu.Write(RenriRel.DeviceEmulator.DeviceHelper.DiscoveryResponse)
                                    End Sub
        emu.Connect(PeerPort)
        ' The test fails here if the peer port is not open within 5000 ms, before any device code
        ' runs.
        Assert.True(Pump(Function() emu.IsConnected, 5000), "emulator did not open " & PeerPort)
        Return emu
    End Function

    <Fact>
    Public Sub DiscoveryFindsTheEmulatorAndNoticesItsLoss()
        OnUiThread(Sub()
                       Dim emu = StartEmulator()
                       Dim device As New RoboRunDevice()
                       Dim plugged As String = Nothing, unplugged As String = Nothing
                       AddHandler device.DevicePlugged, Sub(s, e) plugged = e.PortName
                       AddHandler device.DeviceUnPlugged, Sub(s, e) unplugged = e.PortName
                       Try
                           ' No SetPort was called, so Connect searches the listed ports, and the
                           ' emulator's DeviceCheck handler answers the probe.
                           device.Connect()
                           Assert.True(Pump(Function() plugged IsNot Nothing, 10000), "device not found")
                           Assert.Equal(ProgramPort, plugged)
                           ' Probes keep being answered, so the device stays plugged past the reply delay.
                           Assert.False(Pump(Function() unplugged IsNot Nothing, 2500))
                           ' With the peer end closed, probes go unanswered. DeviceUnPlugged is
                           ' expected within 6000 ms, for the same port that was reported plugged.
                           emu.Disconnect()
                           Assert.True(Pump(Function() unplugged IsNot Nothing, 6000), "loss not noticed")
                           Assert.Equal(ProgramPort, unplugged)
                       Finally
                           device.SetPort(ProgramPort)
                           device.Disconnect()
                           emu.Disconnect()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub ReconnectAfterDisconnectingWithAProbePendingKeepsTheDevice()
        OnUiThread(Sub()
                       Dim answer = True
                       Dim emu = StartEmulator(Function() answer)
                       Dim device As New RoboRunDevice()
                       Dim plugged As String = Nothing, unplugged As String = Nothing
                       AddHandler device.DevicePlugged, Sub(s, e) plugged = e.PortName
                       AddHandler device.DeviceUnPlugged, Sub(s, e) unplugged = e.PortName
                       Try
                           device.Connect()
                           Assert.True(Pump(Function() plugged IsNot Nothing, 10000), "device not found")
                           ' A probe goes unanswered, and the user goes offline before it times out.
                           answer = False
                           ' The condition never holds, so Pump runs the full 600 ms. That leaves
                           ' time for a probe to go out while answering is switched off.
                           Pump(Function() False, 600)
                           device.Disconnect()
                           ' These 2000 ms give the stale probe's timeout a chance to expire while
                           ' the device is offline.
                           Pump(Function() False, 2000)
                           answer = True
                           ' Cleared so the next assertion only sees the plug event from the new
                           ' Connect.
                           plugged = Nothing
                           device.Connect()
                           Assert.True(Pump(Function() plugged IsNot Nothing, 10000), "device not found again")
                           ' Cleared after the reconnect, so only an unplug caused by the old
                           ' probe, within the 2500 ms that follow, can fail the check.
                           unplugged = Nothing
                           Assert.False(Pump(Function() unplugged IsNot Nothing, 2500), "the old probe's timeout closed the new connection")
                       Finally
                           device.SetPort(ProgramPort)
                           device.Disconnect()
                           emu.Disconnect()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub ConsoleTextReachesThePeerAndRepliesBecomeCommandsInOrder()
        OnUiThread(Sub()
                       Dim emu = StartEmulator()
                       Dim received As New List(Of String)
                       AddHandler emu.CommandReceived, Sub(s, e) received.Add(e.Data)
                       Dim device As New RoboRunDevice()
                       Dim plugged = False
                       Dim commands As New List(Of String)
                       AddHandler device.DevicePlugged, Sub(s, e) plugged = True
                       AddHandler device.DeviceCommand, Sub(s, e) commands.Add(e.CommandText & "|" & e.CommandArguments)
                       Try
                           ' A fixed port makes Connect open ProgramPort directly. DevicePlugged
                           ' is still expected, within 5000 ms.
                           device.SetPort(ProgramPort)
                           device.Connect()
                           Assert.True(Pump(Function() plugged, 5000), "fixed port not opened")

                           Assert.True(device.SendCommand("?ctr"))
                           ' The emulator's CommandReceived reports the text exactly as sent, so
                           ' Contains checks that nothing was added or changed on the way.
                           Assert.True(Pump(Function() received.Contains("?ctr"), 3000), "console text not received")

                           ' The first two replies end in a carriage return; "C=" does not. Only
                           ' "A|1" and "B|2" are expected as commands: the text before "=" and the
                           ' text after it, joined by "|".
                           emu.Write("A=1" & vbCr & "B=2" & vbCr & "C=")
                           Assert.True(Pump(Function() commands.Count >= 2, 3000))
                           ' The extra wait and DoEvents give a wrongly split third command time
                           ' to arrive, so the equality check that follows would catch it.
                           Thread.Sleep(300)
                           Application.DoEvents()
                           Assert.Equal({"A|1", "B|2"}, commands.ToArray())
                           ' The unfinished "C=" was kept and completes with the next read.
                           emu.Write("3" & vbCr)
                           Assert.True(Pump(Function() commands.Count >= 3, 3000))
                           ' The first part, "C=", arrived with the earlier write and the rest
                           ' arrived now, so the result shows that partial lines are buffered.
                           Assert.Equal("C|3", commands(2))
                       Finally
                           device.Disconnect()
                           emu.Disconnect()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub RoborunSavesItsSettingsOnCloseAndReadsThemBack()
        OnUiThread(Sub()
                       ' As after an earlier run: the settings were already upgraded once.
                       Settings.UpgradeRequired = False
                       ' Neither key nor aliases are touched afterwards, so finding them after
                       ' Reload shows that closing the form did not lose them.
                       Settings.DeviceUnlockKey = "4242"
                       Settings.TreeAliasesString = "din1=Start"
                       ' On a fixed port, as a user who picked it; the peer end stays closed.
                       Dim form As New Roborun()
                       form.device.SetPort(ProgramPort)
                       form.Show()
                       Application.DoEvents()
                       ' The tab index and TxData3 text are form state; the second form is
                       ' expected to restore both from what this Close stored.
                       form.tabMain.SelectedIndex = 1
                       form.TxData3.Text = "?fid"
                       form.Close()

                       ' Reload discards the values held in memory and reads the stored ones, so
                       ' the assertions below only pass if Close saved them.
                       Settings.Reload()
                       Dim again As New Roborun()
                       again.device.SetPort(ProgramPort)
                       again.Show()
                       Application.DoEvents()
                       Try
                           Assert.Equal(1, again.tabMain.SelectedIndex)
                           Assert.Equal("?fid", again.TxData3.Text)
                           Assert.Equal("4242", Settings.DeviceUnlockKey)
                           Assert.Contains("din1", Settings.TreeAliasesString)
                       Finally
                           again.Close()
                       End Try
                   End Sub)
    End Sub

End Class
