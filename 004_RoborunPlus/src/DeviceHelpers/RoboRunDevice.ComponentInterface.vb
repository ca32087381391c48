' Finds a device on a serial port, keeps the link alive and turns incoming text into events.
' Connect starts a BackgroundWorker that loops CheckAllPorts. With no port, CheckAllPorts opens
' and probes candidates through CheckPort. With a port, it sends a discovery probe and
' WaitForCheck polls ReadData until a reply, a timeout or cancellation. Findings go out through
' ReportProgress with a DeviceEvents code, and worker_ProgressChanged raises the public events;
' parsed replies are also cached per command name for the Peak/Pop methods.
Imports System.ComponentModel
Imports System.IO.Ports
Imports System.Threading
Imports RoborunPlus.TreeDesigner

Namespace DeviceHelpers
Partial Public Class RoboRunDevice
  Inherits Component

  Private components As System.ComponentModel.IContainer

  ''' <summary>
  ''' StoreCommand drops the oldest entry only once a list exceeds this, so a list can reach
  ''' MaximumCommands + 1 entries.
  ''' </summary>
  Private ReadOnly MaximumCommands As Integer = 1000
  ' command buffer to determine if a command is sent or not
  Private _commandBuffer As String = ""
  ''' <summary>
  ''' Separator that CheckForCommand splits incoming text on; it is shared by all instances, so
  ''' changing it affects every device.
  ''' </summary>
  Public Shared CommandDelimiter As String = vbCr

  ''' <summary>
  ''' Set by SetPort when a fixed port is chosen; while True, CheckPort accepts a port without
  ''' probing it and no probe is sent to the current port.
  ''' </summary>
  Private StopDiscovery As Boolean
  Private _suspendDiscovery As Boolean = False
  ''' <summary>
  ''' Reads True if either the caller's flag or StopDiscovery is set, so assigning False cannot
  ''' re-enable probing on a fixed port.
  ''' </summary>
  Public Property SuspendDiscovery() As Boolean
    Get
      Return _suspendDiscovery OrElse StopDiscovery
    End Get
    Set(ByVal value As Boolean)
      _suspendDiscovery = value
    End Set
  End Property

  Public Event DevicePlugged As DevicePluggedHandler
  Public Event DeviceUnPlugged As DeviceUnPluggedHandler
  Public Event DeviceDataRead As DeviceDataReceivedHandler
  Public Event DeviceComChecked As DeviceComCheckedHandler
  Public Event DeviceCheckStart As DeviceCheckStartHandler
  Public Event DeviceCommand As DeviceCommandHandler

  Private ReadOnly iReadDelay As Integer = 20 ' number of millisecond to wait for reply when asking if the port has a device
  ''' <summary>
  ''' Milliseconds allowed after a probe before ReadData declares the device gone and closes the
  ''' port.
  ''' </summary>
  Private ReadOnly iRespondDelay As Integer = 2000
  Private _establishTimeLock As New Object()

  ''' <summary>
  ''' EstablishTime and Established share one lock because the worker writes them while Disconnect
  ''' may reset Established from the caller's thread.
  ''' </summary>
  Private Property EstablishTime() As Date
    Get
      SyncLock _establishTimeLock
        Return _establishTime
      End SyncLock
    End Get
    Set(ByVal value As Date)
      SyncLock _establishTimeLock
        _establishTime = value
      End SyncLock
    End Set
  End Property

  Private _establishTime As Date = Now
  ''' <summary>
  ''' True while a discovery probe is outstanding: set after CheckAllPorts sends one, and cleared
  ''' when ReadData sees the reply or the port times out.
  ''' </summary>
  Private Property Established() As Boolean
    Get
      SyncLock _establishTimeLock
        Return _established
      End SyncLock
    End Get
    Set(ByVal value As Boolean)
      SyncLock _establishTimeLock
        _established = value
      End SyncLock
    End Set
  End Property

  Private _established As Boolean = False
  Private _writeLock As New Object

  Private _checkInterval As Integer = 250
  Private _checkIntervalLock As New Object

  ''' <summary>
  ''' Milliseconds between port checks; also the step at which ReadData repeats an unanswered probe.
  ''' </summary>
  Public Property CheckInterval() As Integer
    Get
      SyncLock _checkIntervalLock
        Return _checkInterval
      End SyncLock
    End Get
    Set(ByVal value As Integer)
      SyncLock _checkIntervalLock
        _checkInterval = value
      End SyncLock
    End Set
  End Property
  Private _readInterval As Integer = 100
  Private _readIntervalLock As New Object

  Public Property ReadInterval() As Integer
    Get
      SyncLock _readIntervalLock
        Return _readInterval
      End SyncLock
    End Get
    Set(ByVal value As Integer)
      SyncLock _readIntervalLock
        _readInterval = value
      End SyncLock
    End Set
  End Property

  Private _currentPort As SerialPort = Nothing
  Private _currentPortLock As New Object()

  ''' <summary>
  ''' Reading IsOpen throws when no port is set, so the getter returns Nothing instead of raising
  ''' for callers that only test for a port.
  ''' </summary>
  Public Property CurrentPort() As SerialPort
    Get
      SyncLock _currentPortLock
        Try
          Dim isOpen As Boolean = _currentPort.IsOpen
          Return _currentPort
        Catch
          Return Nothing
        End Try
      End SyncLock
    End Get
    Private Set(ByVal value As SerialPort)
      SyncLock _currentPortLock
        _currentPort = value
      End SyncLock
    End Set
  End Property

  Private WithEvents worker As New BackgroundWorker

  ''' <summary>
  ''' Clears the caller's suspension and starts the discovery loop on the worker; does nothing in
  ''' the designer.
  ''' </summary>
  Public Sub Connect()
    If DesignMode Then Exit Sub
    SuspendDiscovery = False
    worker.WorkerReportsProgress = True
    worker.WorkerSupportsCancellation = True
    Application.DoEvents()
    worker.RunWorkerAsync()
  End Sub

  Private Sub worker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles worker.DoWork
    If DesignMode Then Return
    Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)

    SearchForDevice()

    If worker.CancellationPending Then
      e.Cancel = True
    End If
  End Sub

  Private Sub worker_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles worker.ProgressChanged
    ' The progress percentage carries a DeviceEvents code and UserState carries its arguments, so
    ' events reach subscribers through the worker's progress context rather than the polling
    ' thread.
    Select Case CType(e.ProgressPercentage, DeviceEvents)
      Case DeviceEvents.DevicePlugged

        ' A newly plugged or unplugged device invalidates cached replies from the previous link.
        SyncLock lkStoredCommands
          StoredCommands.Clear()
        End SyncLock

        SuspendDiscovery = False

        RaiseEvent DevicePlugged(Me, DirectCast(e.UserState, DeviceEventArgs))

      Case DeviceEvents.DeviceUnPlugged

        SyncLock lkStoredCommands
          StoredCommands.Clear()
        End SyncLock
        SuspendDiscovery = False

        RaiseEvent DeviceUnPlugged(Me, DirectCast(e.UserState, DeviceEventArgs))

      Case DeviceEvents.DeviceDataRecieved
        RaiseEvent DeviceDataRead(Me, DirectCast(e.UserState, DeviceDataReceivedEventArgs))
      Case DeviceEvents.DeviceCheckStart
        RaiseEvent DeviceCheckStart(Me, DirectCast(e.UserState, EventArgs))
      Case DeviceEvents.DeviceComChecked
        RaiseEvent DeviceComChecked(Me, DirectCast(e.UserState, DeviceComCheckedEventArgs))
      Case DeviceEvents.DeviceCommand
        Dim args As DeviceCommandEventArgs = DirectCast(e.UserState, DeviceCommandEventArgs)
        ' The reply is cached before handlers see it, so a handler setting RemoveFromCache removes
        ' exactly the node just added.
        Dim node = StoreCommand(args)
        RaiseEvent DeviceCommand(Me, args)
        If args.RemoveFromCache AndAlso node IsNot Nothing Then
          node.List.Remove(node)
        End If
    End Select
  End Sub

  Private lkStoredCommands As New Object
  Private StoredCommands As New Dictionary(Of String, LinkedList(Of String))
  ''' <summary>
  ''' Caches a reply's arguments under its command name and returns the new node, or Nothing when
  ''' nothing is stored. HLD, + and - replies carry no arguments, so they are filed under
  ''' PlusMinusResponse with the reply itself as the value; for example, "-" adds "-" to the "+/-"
  ''' list. Other replies with empty arguments are not cached.
  ''' </summary>
  Private Function StoreCommand(ByVal args As DeviceCommandEventArgs) As LinkedListNode(Of String)
    Dim commandText As String = args.CommandText
    Dim commandArguments As String = args.CommandArguments

    If commandText.ToUpper() = "HLD" OrElse commandText = "+" Then
      commandArguments = commandText
      commandText = PlusMinusResponse
    ElseIf commandText = "-" Then
      commandArguments = commandText
      commandText = PlusMinusResponse
    ElseIf args.CommandArguments.Length() = 0 Then
      Return Nothing
    End If

    SyncLock lkStoredCommands
      If Not StoredCommands.ContainsKey(commandText) Then
        StoredCommands(commandText) = New LinkedList(Of String)
      End If
      Dim CommandList As LinkedList(Of String) = StoredCommands(commandText)
      If CommandList.Count > MaximumCommands Then
        CommandList.RemoveFirst()
      End If
      Return CommandList.AddLast(commandArguments)
    End SyncLock
  End Function

  ''' <summary>
  ''' Returns the newest cached arguments for a command without removing them, or an empty string if
  ''' there are none.
  ''' </summary>
  Public Function PeakLastCommand(ByVal commandText As String) As String
    SyncLock lkStoredCommands
      If Not StoredCommands.ContainsKey(commandText) Then Return ""
      Dim CommandList As LinkedList(Of String) = StoredCommands(commandText)
      If CommandList.Count = 0 Then Return ""
      Return CommandList.Last.Value
    End SyncLock
  End Function

  ''' <summary>
  ''' Returns the newest cached arguments and discards the whole list, so older unread values are
  ''' lost.
  ''' </summary>
  Public Function PopLastCommandAndClear(ByVal commandText As String) As String
    SyncLock lkStoredCommands
      If Not StoredCommands.ContainsKey(commandText) Then Return ""
      Dim CommandList As LinkedList(Of String) = StoredCommands(commandText)
      If CommandList.Count = 0 Then Return ""
      Dim lastArguments As String = CommandList.Last.Value
      CommandList.Clear()
      Return lastArguments
    End SyncLock
  End Function

  ''' <summary>
  ''' Returns every cached argument for a command, oldest first, and empties the list; the count is
  ''' written to the console log.
  ''' </summary>
  Public Function PopAllCommandsAndClear(ByVal commandText As String) As String()
    FileUtility.AppendConsoleLog("PopAllCommandsAndClear called: " & commandText & " - ")
    SyncLock lkStoredCommands
      If Not StoredCommands.ContainsKey(commandText) Then
        FileUtility.AppendConsoleLog("0" & vbCrLf)
        Return {}
      End If
      Dim CommandList As LinkedList(Of String) = StoredCommands(commandText)
      If CommandList.Count = 0 Then
        FileUtility.AppendConsoleLog("0" & vbCrLf)
        Return {}
      End If
      Dim Results As String() = New String(CommandList.Count - 1) {}
      CommandList.CopyTo(Results, 0)

      CommandList.Clear()
      FileUtility.AppendConsoleLog(Results.Length & vbCrLf)
      Return Results
    End SyncLock
  End Function

  Public Function GetCacheCommandCount(ByVal commandText As String) As Integer

    SyncLock lkStoredCommands
      If Not StoredCommands.ContainsKey(commandText) Then Return 0
      Dim CommandList As LinkedList(Of String) = StoredCommands(commandText)
      Return CommandList.Count
    End SyncLock
  End Function

  Public Sub ClearAllStoredCommands()
    SyncLock lkStoredCommands
      StoredCommands.Clear()
    End SyncLock
  End Sub

  ''' <summary>
  ''' Runs on the worker until cancellation; CheckAllPorts always returns True, so cancellation is
  ''' the only exit.
  ''' </summary>
  Private Sub SearchForDevice()
    While Not worker.CancellationPending

      If Not CheckAllPorts() Then
        Return
      End If

      If worker.CancellationPending Then
        Return
      End If
    End While

  End Sub

  ''' <summary>
  ''' One discovery pass. With a port already open, it sends a probe only if none is outstanding,
  ''' then spends one check interval reading. Otherwise it tries each candidate port, or only the
  ''' port set by SetPort, and reports DevicePlugged for the first that answers.
  ''' </summary>
  Private Function CheckAllPorts() As Boolean
    worker.ReportProgress(DeviceEvents.DeviceCheckStart, New EventArgs())

    ' check to see if the current port is still connected
    ' report result
    If CurrentPort IsNot Nothing Then
      If Not Established Then
        If Not SuspendDiscovery Then
          Write(DeviceHelper.DiscoveryToSend)
          EstablishTime = Now
          Established = True
        End If
      End If

      WaitForCheck()

      Return True
    End If


    ' when the current port is no longer connected
    Dim ports(DeviceHelper.SerialPortNames.Count) As String
    DeviceHelper.SerialPortNames.CopyTo(ports, 0)

    If _comPort <> "" Then
      ports = New String(1) {}
      ports(0) = _comPort
    End If

    For Each portName In ports
      'we only search for serial ports
      If Not DeviceHelper.SerialPortNames.Contains(portName) Then
        Continue For
      End If

      If CheckPort(portName) Then
        ' report connection
        worker.ReportProgress(DeviceEvents.DevicePlugged, New DeviceEventArgs(CurrentPort.PortName))
        WaitForCheck()
        Exit For
      End If
      WaitForCheck()
    Next
    Return True
  End Function

  ''' <summary>
  ''' Drains the port and drives the keep-alive. A discovery reply or suspension clears the
  ''' outstanding probe. Otherwise an unanswered probe is resent whenever the time since
  ''' EstablishTime passes (numTrials + 1) * CheckInterval, e.g. at 250, 500 and 750 ms with the
  ''' default 250. Once iRespondDelay (2000 ms) passes, the port is closed and reported unplugged.
  ''' </summary>
  Private Sub ReadData()
    Dim data = ReadExisting() ' load data that exists in the buffer

    If SuspendDiscovery Or data.Contains(DeviceHelper.DiscoveryToRecieve) Then
      Established = False
      numTrials = 0
    End If

    If Established And (Now - EstablishTime).TotalMilliseconds > iRespondDelay Then 'the application did not respond in time
      Established = False
      ' The name is captured before CloseCurrentPort sets CurrentPort to Nothing.
      Dim currentPortName As String = CurrentPort.PortName
      CloseCurrentPort()
      worker.ReportProgress(DeviceEvents.DeviceUnPlugged, New DeviceEventArgs(currentPortName))
    Else
      If Not SuspendDiscovery And Established And (Now - EstablishTime).TotalMilliseconds > (numTrials + 1) * CheckInterval Then  'the application did not respond in time
        Write(DeviceHelper.DiscoveryToSend)
        numTrials += 1
      End If

      ' Discovery replies are stripped so they never reach the command parser.
      data = data.Replace(DeviceHelper.DiscoveryToRecieve, "")
      ' corrects a undiscripted change in last firmware upgrade
      ' the default setting have changed
      'CR, NULL become CR, CR
      data = data.Replace(vbCr & vbNullChar, vbCr)
      data = data.Replace(vbCr & vbCr, vbCr)

      If Not String.IsNullOrEmpty(data) Then
        worker.ReportProgress(DeviceEvents.DeviceDataRecieved, New DeviceDataReceivedEventArgs(data))
        ' Text is appended because a reply may arrive split across reads.
        CommandBuffer &= data
        CheckForCommand()

      End If
    End If
  End Sub

  Private Property CommandBuffer As String
    Get
      Return _commandBuffer
    End Get
    Set(ByVal value As String)
      _commandBuffer = value
    End Set
  End Property

  ''' <summary>
  ''' Splits the buffer on CommandDelimiter and reports each complete reply as a command, splitting
  ''' name and value at the first "=". A trailing piece without a terminator is kept for the next
  ''' read: "A=1", CR, "B=2", CR, "C=" yields A/1 and B/2 and leaves "C=" buffered.
  ''' </summary>
  Private Sub CheckForCommand()
    Dim localCommandBuffer As String = CommandBuffer
    Dim pieces As String() = localCommandBuffer.Split({CommandDelimiter}, StringSplitOptions.RemoveEmptyEntries)
    Dim buffEnd = pieces.Length
    ' True when text follows the last delimiter, or when a non-empty buffer has no delimiter at
    ' all, so the last piece is incomplete.
    If localCommandBuffer.LastIndexOf(CommandDelimiter) < localCommandBuffer.Length - CommandDelimiter.Length Then
      buffEnd -= 1
    End If
    For i As Integer = 0 To buffEnd - 1
      Dim c As String = pieces(i)
      Dim commandText As String = c
      Dim commandArgument As String = ""
      Dim index = pieces(i).IndexOf("=")
      If index >= 0 Then
        commandText = c.Substring(0, index)
        commandArgument = c.Substring(index + 1)
      End If
      worker.ReportProgress(DeviceEvents.DeviceCommand, New DeviceCommandEventArgs(c, commandText, commandArgument))
    Next
    If buffEnd < pieces.Length Then
      CommandBuffer = pieces(pieces.Length - 1)
    Else
      CommandBuffer = ""
    End If
  End Sub

  ''' <summary>
  ''' Waits one check interval while reading; with ReadInterval 100 and CheckInterval 250, it reads
  ''' at steps 100 and 200. If ReadInterval is not smaller, it sleeps ReadInterval in total and
  ''' reads once. Returns False as soon as cancellation is seen.
  ''' </summary>
  Private Function WaitForCheck() As Boolean
    'during the wait for reply we will also read the existing data
    Dim iReadInterval = ReadInterval
    Dim iCheckInteval = CheckInterval
    If iReadInterval < iCheckInteval Then
      For i As Integer = iReadInterval To iCheckInteval Step iReadInterval
        If worker.CancellationPending Then
          Return False
        End If
        Thread.Sleep(iReadInterval)
        ReadData()
      Next
    Else
      If worker.CancellationPending Then
        Return False
      End If
      Thread.Sleep(iCheckInteval)
      Thread.Sleep(iReadInterval - iCheckInteval)
      ReadData()
    End If
    Return True
  End Function

  ''' <summary>
  ''' Opens a port with DeviceHelper's line settings and, unless StopDiscovery is set, sends the
  ''' probe and accepts the port only if the reply is buffered after iReadDelay ms. Every outcome is
  ''' reported as DeviceComChecked; on success the open port becomes CurrentPort.
  ''' </summary>
  Private Function CheckPort(ByVal portName As String) As Boolean
    Dim currentSerialPort As SerialPort

    Try
      currentSerialPort = New SerialPort(portName)
      currentSerialPort.BaudRate = DeviceHelper.BaudRate
      currentSerialPort.DataBits = DeviceHelper.DataBits
      currentSerialPort.Parity = DeviceHelper.Parity
      currentSerialPort.StopBits = DeviceHelper.StopBits
      currentSerialPort.Handshake = DeviceHelper.Handshake
      currentSerialPort.Open()

    Catch ex As Exception
      worker.ReportProgress(DeviceEvents.DeviceComChecked, New DeviceComCheckedEventArgs(portName, ComPortStatus.Closed, Err.Description))
      Return False
    End Try
    Try
      ' Stale bytes are discarded so an old reply cannot be mistaken for an answer to this probe.
      currentSerialPort.DiscardInBuffer()
      currentSerialPort.DiscardOutBuffer()
      If Not StopDiscovery Then
        currentSerialPort.WriteTimeout = iReadDelay
        currentSerialPort.Write(DeviceHelper.DiscoveryToSend)

        Thread.Sleep(iReadDelay)

        Dim existingData As String = If(currentSerialPort.BytesToRead > 0, currentSerialPort.ReadExisting(), "")
        If existingData.IndexOf(DeviceHelper.DiscoveryToRecieve) < 0 Then
          Try
            currentSerialPort.Close()
          Catch
          End Try
          worker.ReportProgress(DeviceEvents.DeviceComChecked, New DeviceComCheckedEventArgs(portName, ComPortStatus.Closed, "Device not found."))
          Return False
        End If
      End If

    Catch
      Try
        currentSerialPort.Close()
      Catch
      End Try
      worker.ReportProgress(DeviceEvents.DeviceComChecked, New DeviceComCheckedEventArgs(portName, ComPortStatus.Closed, Err.Description))
      Return False
    End Try


    CurrentPort = currentSerialPort
    worker.ReportProgress(DeviceEvents.DeviceComChecked, New DeviceComCheckedEventArgs(portName, ComPortStatus.Open, ""))

    Return True
  End Function

  ''' <summary>
  ''' Failures while closing are ignored; CurrentPort is cleared in every case so the next pass
  ''' starts a scan.
  ''' </summary>
  Private Sub CloseCurrentPort()
    Try
      If CurrentPort IsNot Nothing Then
        If CurrentPort.IsOpen Then
          CurrentPort.DiscardInBuffer()
          CurrentPort.DiscardOutBuffer()
          CurrentPort.Close()
          CurrentPort.Dispose()
        End If
      End If
    Catch

    End Try

    CurrentPort = Nothing

  End Sub

  ''' <summary>
  ''' Requests cancellation and gives the worker about 200 ms to stop. If a port was open, it then
  ''' raises DeviceUnPlugged directly on the caller's thread and closes the port.
  ''' </summary>
  Public Sub Disconnect()
    If worker IsNot Nothing Then
      worker.CancelAsync()
      Application.DoEvents()
      Thread.Sleep(200)

    End If
    If CurrentPort IsNot Nothing Then
      If CurrentPort.IsOpen Then
        RaiseEvent DeviceUnPlugged(Me, New DeviceEventArgs(CurrentPort.PortName))
      End If
    End If
    CloseCurrentPort()
    ' A probe still pending belongs to the closed port; the next Connect starts without it.
    Established = False
    numTrials = 0
  End Sub

  ''' <summary>
  ''' Serialised with ReadExisting by _writeLock; returns False without throwing when no port is
  ''' open or the write fails.
  ''' </summary>
  Public Function Write(ByVal data As String)
    SyncLock _writeLock
      If CurrentPort Is Nothing Then
        Return False
      End If

      If CurrentPort.IsOpen = False Then
        Return False
      End If
      Try
        CurrentPort.Write(data)
      Catch
        Return False
      End Try
    End SyncLock

    Return True
  End Function


  ''' <summary>
  ''' Appends a carriage return unless the command already contains one.
  ''' </summary>
  Public Function SendCommand(ByVal command As String)
    If (command.Contains(vbCr)) Then

      Return Write(command)
    End If
    Return Write(command & vbCr)

  End Function

  ''' <summary>
  ''' Returns what the port has buffered, or an empty string when no port is open, nothing is
  ''' waiting or the read fails.
  ''' </summary>
  Public Function ReadExisting() As String
    SyncLock _writeLock
      If CurrentPort Is Nothing Then
        Return ""
      End If

      If CurrentPort.IsOpen = False Then
        Return ""
      End If
      Try
        If CurrentPort.BytesToRead > 0 Then Return CurrentPort.ReadExisting()
      Catch
      End Try
    End SyncLock

    Return ""
  End Function

  'hookups comport
  Private _comPort As String = ""

  'sets the prefered comport
  Public Sub SetPort(ByVal comport As String)
    ' "Auto" in any letter case clears the preferred port and restores scanning of all ports.
    If String.Equals(comport, "Auto", StringComparison.CurrentCultureIgnoreCase) Then
      _comPort = ""
    Else
      _comPort = comport
    End If

    StopDiscovery = (_comPort <> "")
    'if comport is specified and we alread have a device with a different comport, we will need to disconnect and rediscover
    If _comPort <> "" AndAlso CurrentPort IsNot Nothing AndAlso CurrentPort.PortName <> _comPort Then
      Disconnect()
      Connect()
    End If
  End Sub

  ''' <summary>
  ''' Count of probes resent since CheckAllPorts last sent one; it scales the resend delay in
  ''' ReadData.
  ''' </summary>
  Private numTrials As Integer = 0
End Class
End Namespace
