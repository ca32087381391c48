Imports System.IO.Ports
Imports System.Reflection
Imports System.Threading
Imports Evrelio.MicroBasic.Compiler.Common
Imports RoborunPlus.DeviceHelpers

''' <summary>
''' The script tab through Roborun: the download handshake and the variable hint with a peer on
''' the null modem answering as the sensor, and the constants list saved in the settings.
''' </summary>
Public Class ScriptTests
    Implements IClassFixture(Of ScriptTests.Sensor)
    ''' <summary>
    ''' Includes static and non-public members, so Member can reach private form handlers and the
    ''' static settings property.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>
    ''' When given a Type, the lookup runs on that type and reads a property with no instance;
    ''' otherwise it uses the object's runtime type.
    ''' </summary>
    Private Shared Function Member(ByVal o As Object, ByVal name As String, ParamArray args As Object()) As Object
        Dim t As Type = If(TypeOf o Is Type, o, o.GetType())
        ' Takes the first member with the name; a property is read and args is ignored, and
        ' anything else is invoked as a method with args.
        Dim m = t.GetMember(name, Flags)(0)
        If TypeOf m Is PropertyInfo Then Return CType(m, PropertyInfo).GetValue(If(TypeOf o Is Type, Nothing, o))
        Return CType(m, MethodInfo).Invoke(o, args)
    End Function

    ''' <summary>
    ''' One Roborun for the class on the tests' UI thread, on the program
    ''' port; the peer answers each line the program sends with Answer(line).
    ''' </summary>
    Public Class Sensor
        Implements IDisposable
        Public Form As Roborun
        ''' <summary>
        ''' By default the peer sends no reply; each test sets its own Answer, because one fixture
        ''' is shared by the whole class.
        ''' </summary>
        Public Answer As Func(Of String, String) = Function(line) Nothing
        ''' <summary>
        ''' Filled on the reader thread under a SyncLock on the list itself.
        ''' </summary>
        Public ReadOnly Received As New List(Of String)
        ''' <summary>
        ''' The peer uses the same baud rate as the device helper, so both ends of the null modem
        ''' agree.
        ''' </summary>
        Private ReadOnly peer As New SerialPort(TestPorts.PeerPort, DeviceHelper.BaudRate)
        Private ReadOnly reader As Thread
        Private stopPeer As Boolean

        Public Sub New()
            peer.Open()
            ' A background thread, so a reader that is still running cannot keep the test process
            ' alive.
            reader = New Thread(AddressOf ReadPeer) With {.IsBackground = True}
            reader.Start()
            OnUiThread(Sub()
                           Form = New Roborun()
                           ' The form's device is pointed at the program end of the null modem
                           ' before the form is shown.
                           Form.device.SetPort(TestPorts.ProgramPort)
                           Form.Show()
                           ' With a condition that stays False, this only pumps messages for a
                           ' full second, giving the form's start-up time to finish.
                           Pump(Function() False, 1000)
                       End Sub)
        End Sub

        Private Sub ReadPeer()
            Dim buffer As String = ""
            While Not stopPeer
                Thread.Sleep(5)
                If peer.BytesToRead = 0 Then Continue While
                ' Data may arrive in pieces, so it is added to buffer and only complete lines are
                ' taken out.
                buffer &= peer.ReadExisting()
                While buffer.Contains(vbCr)
                    Dim line = buffer.Substring(0, buffer.IndexOf(vbCr))
                    ' The text after the carriage return stays in the buffer; "a = 1" followed by
                    ' CR and "b" gives the line "a = 1" and leaves "b".
                    buffer = buffer.Substring(line.Length + 1)
                    ' The start's "# C" and the periodic "?trn" are not the script tab's.
                    If line.StartsWith("# ") OrElse line.StartsWith("?trn") Then Continue While
                    SyncLock Received
                        Received.Add(line)
                    End SyncLock
                    ' Answer runs on this reader thread, not on the UI thread.
                    Dim reply = Answer(line)
                    If reply IsNot Nothing Then peer.Write(reply & vbCr)
                End While
            End While
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Set first, so the reader leaves its loop within one 5 ms poll and Join below can
            ' return.
            stopPeer = True
            ' Disposed rather than closed, so no save prompt comes up for the edited script;
            ' isFormClosed keeps the unplug from showing the lost-sensor dialog, as on a close.
            OnUiThread(Sub()
                           GetType(Roborun).GetField("isFormClosed", Flags).SetValue(Form, True)
                           Form.device.Disconnect()
                           Form.Dispose()
                       End Sub)
            ' The reader must stop before the port it reads from is closed.
            reader.Join()
            peer.Close()
        End Sub
    End Class

    Private ReadOnly sensorFixture As Sensor

    Public Sub New(ByVal fixture As Sensor)
        sensorFixture = fixture
        ' xUnit creates a new test class instance for each test with the same fixture, so clearing
        ' here gives each test its own record of sent lines.
        fixture.Received.Clear()
    End Sub

    ''' <summary>Runs the download worker on the UI thread and gives the error it ended with.</summary>
    Private Function Download(ByVal lines As String()) As Exception
        Dim result As Exception = Nothing
        OnUiThread(Sub()
                       Dim done = False
                       Dim worker = sensorFixture.Form.workerDownloadCode
                       ' Records the worker's error, or Nothing on success, and marks the download
                       ' as done.
                       Dim completed As ComponentModel.RunWorkerCompletedEventHandler = Sub(s, e)
                                                                                            result = e.Error
                                                                                            done = True
                                                                                        End Sub
                       AddHandler worker.RunWorkerCompleted, completed
                       worker.RunWorkerAsync(New List(Of String)(lines))
                       ' Messages are pumped so the completion event can be delivered on this UI
                       ' thread; the test fails if it takes more than 20 seconds.
                       Assert.True(Pump(Function() done, 20000))
                       ' Removed so a later download does not also write into this call's
                       ' variables.
                       RemoveHandler worker.RunWorkerCompleted, completed
                   End Sub)
        Return result
    End Function

    <Fact>
    Public Sub DownloadWaitsForHldThenPlusAndStopsOnMinus()
        ' "%SLD" gets "HLD", "!r 0" gets no reply, "bad" gets "-" and every other line gets "+".
        sensorFixture.Answer = Function(line) If(line.StartsWith("%SLD"), "HLD", If(line = "!r 0", Nothing, If(line = "bad", "-", "+")))
        Assert.Null(Download({"%SLD 321654987", "a = 1", "b = 2"}))
        ' "!r 0" is sent before the script's own lines, and each line goes out only after the
        ' previous one got its answer.
        Assert.Equal({"!r 0", "%SLD 321654987", "a = 1", "b = 2"}, sensorFixture.Received.ToArray())

        sensorFixture.Received.Clear()
        ' The "-" sent for "bad" ends the download with an error, so the line after it never
        ' leaves the program.
        Dim err = Download({"%SLD 321654987", "bad", "never sent"})
        Assert.Equal("Script storage error. Download aborted", err.Message)
        Assert.DoesNotContain("never sent", sensorFixture.Received)
    End Sub

    <Fact>
    Public Sub InspectedArrayShowsItsValuesInBrackets()
        ' Two values are returned for the array, which has three elements.
        sensorFixture.Answer = Function(line) If(line.StartsWith("?MBV"), "MBV=5:7", Nothing)
        Dim editor = sensorFixture.Form.syntaxEditor
        Dim hint As String = Nothing
        OnUiThread(Sub()
                       sensorFixture.Form.tabMain.SelectedTab = sensorFixture.Form.tpSyntax
                       Dim text = editor.Controls.OfType(Of TextBox)().First()
                       text.Text = "dim count as integer" & vbCrLf & "dim speed[3] as integer"
                       ' The caret is placed on "speed", so the array, not count, is the one
                       ' inspected.
                       text.SelectionStart = text.Text.IndexOf("speed")
                       editor.IsInspectingVariables = True
                       ' Pumps for 1.5 seconds so the editor can send its request and show the
                       ' reply.
                       Pump(Function() False, 1500)
                       hint = editor.Controls.OfType(Of StatusStrip)().First().Items(1).Text
                   End Sub)
        ' The request asks about "speed" with the arguments 1 and 3; the hint shows the two values
        ' returned and "..." for the rest.
        Assert.Contains("?MBV 1 3", sensorFixture.Received)
        Assert.Equal("speed Integer [3] = [5, 7, ...]", hint)
    End Sub

    <Fact>
    Public Sub ScriptTabAsksForTheConstantsWithAShortFirmwareLabel()
        OnUiThread(Sub()
                       Dim form = sensorFixture.Form
                       ' The board type is private and is reset to Nothing in Finally, so later
                       ' tests on the shared form do not see FLW100.
                       Dim board = GetType(Roborun).GetField("ControlBoardType", Flags)
                       board.SetValue(form, "FLW100")
                       form.lblFID.Text = "Firmware: Evrelio v2"
                       Try
                           ' Moving to another tab and back makes the script tab's selection run
                           ' again with the board and firmware label set above.
                           form.tabMain.SelectedTab = form.TabConfig
                           form.tabMain.SelectedTab = form.tpSyntax
                           Pump(Function() False, 300)
                       Finally
                           board.SetValue(form, Nothing)
                       End Try
                   End Sub)
        Assert.Contains("|~", sensorFixture.Received)
    End Sub

    <Fact>
    Public Sub ConstantsAnswersAreSavedWithAliasesAndReadBack()
        Dim saved As String = Nothing
        OnUiThread(
            Sub()
                ' The last reply has too few fields; the count checked at the end shows that it
                ' adds no value.
                For Each reply In {"|~=FL:0:6", "|!=R:12", "|?=ABCDEF:50:30", "|?=bad"}
                    Dim i = reply.IndexOf("=")
                    Member(sensorFixture.Form, "HandleConstantsCommands", New DeviceCommandEventArgs(reply, reply.Substring(0, i), reply.Substring(i + 1)))
                Next
                ' Calling the tick handler directly saves the collected list without waiting for
                ' the timer.
                Member(sensorFixture.Form, "timerChangeList_Tick", sensorFixture.Form, EventArgs.Empty)
                Dim settings = Member(Type.GetType("RoborunPlus.My.MySettings, RoborunPlus"), "Default")
                Dim xml As String = settings("ConstantsList")
                ' The setting is cleared and saved again after being read, so this test's list is
                ' not carried into a later run.
                settings("ConstantsList") = ""
                settings.Save()
                saved = xml
            End Sub)

        Dim list = CompilerConstantsList.FromXmlString(saved)
        ' From "FL:0:6", the name gets a leading "_" and the second field, 0, is stored.
        Assert.Equal(0, list.ConfigList.List("_FL"))
        Assert.Equal(12, list.CommandsList.List("_R"))
        ' "_BRUN" also gets 12, from the single "R:12" reply.
        Assert.Equal(12, list.CommandsList.List("_BRUN"))
        Assert.Equal(50, list.ValuesList.List("_ABCDEF"))
        Assert.Equal(1, list.ValuesList.List.Count)
    End Sub
End Class
