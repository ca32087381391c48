/*
 * Emulates a serial device. After Connect, a BackgroundWorker opens the port and polls it every 10
 * ms. It strips out the discovery request and reports a DeviceCheck for it, then splits what is
 * left into commands that end in "\r". Events found on the worker thread travel through
 * ReportProgress as an enum code and are raised from ProgressChanged. RunWorkerCompleted raises
 * ConnectionFailed or Disconnected and releases the port. Write and the read loop hold one lock,
 * and Disconnect cancels the worker and pumps messages until it stops.
 */
using System;
using System.ComponentModel;
using System.IO.Ports;
using System.Threading;
using System.Windows.Forms;

namespace RenriRel.DeviceEmulator
{
    public class RoborunEmulator : Component
    {
        #region Constructor

        /// <summary>
        /// Creates the worker and wires its handlers; nothing is opened and no event is raised
        /// until Connect is called.
        /// </summary>
        public RoborunEmulator()
        {
            this.InitializeComponent();
        }

        /// <summary>
        /// Registers with the container, so disposing the container reaches Dispose, which
        /// disconnects.
        /// </summary>
        public RoborunEmulator(IContainer container)
        {
            container.Add(this);

            this.InitializeComponent();
        }

        /// <summary>
        /// Applies the serial settings shared with the host through DeviceHelper. It is called on
        /// the worker thread, so an exception here ends the worker with an error, which
        /// RunWorkerCompleted reports as ConnectionFailed.
        /// </summary>
        public SerialPort OpenPort(string portName)
        {
            SerialPort port = new SerialPort(portName);
            port.BaudRate = DeviceHelper.BaudRate;
            port.DataBits = DeviceHelper.DataBits;
            port.Parity = DeviceHelper.Parity;
            port.StopBits = DeviceHelper.StopBits;
            port.Handshake = DeviceHelper.Handshake;
            port.Open();
            // Each read or write waits at most 500 ms; a write that times out throws inside
            // Write's try, and its data is dropped.
            port.ReadTimeout = 500;
            port.WriteTimeout = 500;

            return port;
        }

        #endregion Constructor

        #region Private

        /// <summary>
        /// True from Connect until the port opens; RunWorkerCompleted uses it to tell an open
        /// failure from any later end of the worker.
        /// </summary>
        private bool Connecting = false;
        /// <summary>
        /// Set by Connect and read on the worker thread when it opens the port.
        /// </summary>
        private string PortName = "";
        private SerialPort CurrentPort = null;
        /// <summary>
        /// Held by Write and by each read in the worker loop, so a write never overlaps BytesToRead
        /// and ReadExisting.
        /// </summary>
        private Object WriteLock = new Object();

        private BackgroundWorker worker;
        private IContainer components = null;

        #endregion Private

        #region Events

        public event EventHandler<ConnectionEventArgs> Connected = null;
        public event EventHandler<ConnectionEventArgs> ConnectionFailed = null;
        public event EventHandler<ConnectionEventArgs> Disconnected = null;

        public event EventHandler<EventArgs> DeviceCheck = null;
        public event EventHandler<DataReceivedEventArgs> DataReceived = null;
        public event EventHandler<DataReceivedEventArgs> CommandReceived = null;

        #endregion Events

        public bool IsConnected
        {
            get
            {
                // Any exception counts as not connected, including the null reference before the
                // first connection or after Disconnected.
                try
                {
                    return CurrentPort.IsOpen;
                }
                catch
                {
                    return false;
                }
            }
        }

        /// <summary>
        /// ReportEvent carries the value as the progress percentage, with Connected as 0 up to
        /// CommandReceived as 5, and worker_ProgressChanged casts it back.
        /// </summary>
        private enum EmulatorEvent
        {
            Connected,
            ConnectionFailed,
            Disconnected,
            DeviceCheck,
            DataReceived,
            CommandReceived
        }

        public void Connect(string portName)
        {
            //if connected, stop the worker and close the port first.
            if (CurrentPort != null)
                Disconnect();

            // Both fields are set before RunWorkerAsync because the worker reads PortName and
            // RunWorkerCompleted reads Connecting.
            PortName = portName;
            Connecting = true;
            worker.RunWorkerAsync();
        }

        public void Disconnect()
        {
            try
            {
                // Only requests cancellation; the loop sees it on its next pass, about 10 ms later
                // at most plus any read in progress.
                worker.CancelAsync();
                while (worker.IsBusy)
                {
                    // The completion handler, which closes the port and raises Disconnected, is
                    // posted to this thread's message loop, so DoEvents lets it run while waiting.
                    // Any exception from the wait is swallowed.
                    Thread.Sleep(100);
                    Application.DoEvents();
                }
            }
            catch
            {
            }
        }

        private void ReportEvent(EmulatorEvent ev, EventArgs args)
        {
            this.worker.ReportProgress(Convert.ToInt32(ev), args);
        }

        public void Write(string data)
        {
            lock (WriteLock)
            {
                try
                {
                    // With no port opened, CurrentPort is null and the exception is swallowed, so
                    // the data is silently dropped.
                    CurrentPort.Write(data);
                }
                catch
                {
                }
            }
        }

        #region Worker Thread

        private bool CheckCancellation()
        {
            return worker.CancellationPending;
        }

        private void worker_DoWork(object sender, DoWorkEventArgs e)
        {
            CurrentPort = OpenPort(PortName);
            Connecting = false;
            // Subscribers are checked here on the worker thread, but the event itself is raised
            // later on the thread that started the worker.
            if (Connected != null)
                ReportEvent(EmulatorEvent.Connected, new ConnectionEventArgs(PortName, null));

            // Holds a partial command from one read into the next until its "\r" arrives.
            string currentLine = "";

            while (true)
            {
                if (CheckCancellation())
                {
                    e.Cancel = true;
                    return;
                }

                string data = "";
                lock (WriteLock)
                {
                    try
                    {
                        // A failed read (the device unplugged or the port gone) ends the worker as
                        // cancelled, so RunWorkerCompleted closes the port and raises Disconnected.
                        if (CurrentPort.BytesToRead > 0) data = CurrentPort.ReadExisting();
                    }
                    catch
                    {
                        e.Cancel = true;
                        return;
                    }
                }

                // Example: a read of "?DEVICE\rM 1\r" gives DeviceCheck, then DataReceived with "M
                // 1\r", then the command "M 1". Replace removes every copy of the request in the
                // read.
                if (data.Contains(DeviceHelper.DiscoveryRequest))
                {
                    data = data.Replace(DeviceHelper.DiscoveryRequest, "");
                    if (DeviceCheck != null)
                        ReportEvent(EmulatorEvent.DeviceCheck, new EventArgs());
                }

                if (!string.IsNullOrEmpty(data))
                {
                    if (DataReceived != null)
                        ReportEvent(EmulatorEvent.DataReceived, new DataReceivedEventArgs(data));

                    currentLine += data;

                    if (currentLine.Contains("\r"))
                    {
                        if (CommandReceived != null)
                        {
                            // Example: the buffer "A\rB\rC" splits into A, B and C, and count is
                            // 2. A and B are reported as commands, and C stays in currentLine as
                            // the start of the next command.
                            string[] lines = currentLine.Split('\r');
                            int count = lines.Length - 1;
                            // When the buffer ends with "\r", the last element is the empty string
                            // after it, which is no command, so it is not counted either.
                            if (currentLine.EndsWith("\r"))
                            {
                                currentLine = "";
                            }
                            else
                                currentLine = lines[lines.Length - 1];

                            //process commands
                            for (int i = 0; i < count; i++)
                            {
                                ReportEvent(EmulatorEvent.CommandReceived, new DataReceivedEventArgs(lines[i]));
                            }
                        }
                    }
                }

                // Pauses between polls so the loop does not spin while no data arrives.
                Thread.Sleep(10);
            }
        }

        private void worker_ProgressChanged(object sender, ProgressChangedEventArgs e)
        {
            // Runs on the thread that started the worker; the percentage holds the EmulatorEvent
            // code that ReportEvent sent.
            EmulatorEvent ev = (EmulatorEvent)e.ProgressPercentage;
            EventArgs args = e.UserState as EventArgs;
            if (args != null)
            {
                switch (ev)
                {
                    case EmulatorEvent.Connected:
                        Connected(this, (ConnectionEventArgs)args);
                        break;
                    case EmulatorEvent.ConnectionFailed:
                        ConnectionFailed(this, (ConnectionEventArgs)args);
                        break;
                    case EmulatorEvent.Disconnected:
                        Disconnected(this, (ConnectionEventArgs)args);
                        break;
                    case EmulatorEvent.DeviceCheck:
                        DeviceCheck(this, args);
                        break;
                    case EmulatorEvent.DataReceived:
                        DataReceived(this, (DataReceivedEventArgs)args);
                        break;
                    case EmulatorEvent.CommandReceived:
                        CommandReceived(this, (DataReceivedEventArgs)args);
                        break;
                    default:
                        break;
                }
            }
        }

        private void worker_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            // An exception while Connecting is still true can only come from OpenPort, and it is
            // reported as ConnectionFailed with the exception in the args.
            if (e.Error != null && Connecting)
            {
                if (ConnectionFailed != null)
                    ConnectionFailed(this, new ConnectionEventArgs(PortName, e.Error));

                Connecting = false;
            }
            else if (e.Cancelled)
            {
                // Reached after Disconnect or after a failed read. Close sits inside try because
                // CurrentPort may be null.
                try
                {
                    CurrentPort.Close();
                    Thread.Sleep(100);
                }
                catch
                {
                }

                if (CurrentPort != null)
                {
                    if (Disconnected != null)
                        Disconnected(this, new ConnectionEventArgs(CurrentPort.PortName, null));
                }

                // Clearing the port makes IsConnected false and tells the next Connect that there
                // is nothing to disconnect.
                CurrentPort = null;
            }
        }

        #endregion Worker Thread

        #region Component

        protected override void Dispose(bool disposing)
        {
            // Stops the worker and closes the port, so a component disposed while connected
            // does not keep the port held.
            if (disposing) Disconnect();
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.worker = new BackgroundWorker();
            this.worker.WorkerReportsProgress = true;
            this.worker.WorkerSupportsCancellation = true;
            this.worker.DoWork += new DoWorkEventHandler(this.worker_DoWork);
            this.worker.RunWorkerCompleted += new RunWorkerCompletedEventHandler(this.worker_RunWorkerCompleted);
            this.worker.ProgressChanged += new ProgressChangedEventHandler(this.worker_ProgressChanged);
        }

        #endregion Component
    }

    public class ConnectionEventArgs : EventArgs
    {
        /// <summary>
        /// Holds the port name passed to Connect, or for Disconnected the name read from the port
        /// itself.
        /// </summary>
        public string PortName { get { return _portName; } }
        /// <summary>
        /// Null for Connected and Disconnected; for ConnectionFailed it holds the exception from
        /// opening the port.
        /// </summary>
        public Exception Error { get { return _error; } }

        public ConnectionEventArgs(string portName, Exception error)
        {
            this._portName = portName;
            this._error = error;
        }

        private string _portName;
        private Exception _error;
    }

    public class DataReceivedEventArgs : EventArgs
    {
        /// <summary>
        /// For DataReceived this is the raw chunk with any "\r" kept; for CommandReceived it is one
        /// command without its "\r".
        /// </summary>
        public string Data { get { return _data; } }

        public DataReceivedEventArgs(string data)
        {
            this._data = data;
        }

        private string _data;
    }
}
