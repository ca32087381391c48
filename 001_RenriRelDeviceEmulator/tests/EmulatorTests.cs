// Runs EmulatorForm (with its RoborunEmulator) over the null-modem stand-in: the form is on
// NULLMODEM_B (default /dev/ttyS91; the first port GetPortNames gives, else picked in its list),
// the test talks from the other end, NULLMODEM_A (default /dev/ttyS90).
// From the repo root:
//   dotnet build 001_RenriRelDeviceEmulator/tests/RenriRel.DeviceEmulator.Tests.csproj
//   eval "$(stubs/nullmodem/nullmodem.sh start)"      # socat pair + LD_PRELOAD for Mono
//   xvfb-run -a mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe \
//     001_RenriRelDeviceEmulator/tests/bin/Debug/net48/RenriRel.DeviceEmulator.Tests.dll -noappdomain
//   stubs/nullmodem/nullmodem.sh stop
using System;
using System.IO.Ports;
using System.Reflection;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;
using Xunit;

namespace RenriRel.DeviceEmulator.Tests
{
    /// <summary>
    /// xUnit creates a new instance for each test, so every test gets its own form and host port:
    /// the constructor sets up and connects, and Dispose tears down.
    /// </summary>
    public class EmulatorTests : IDisposable
    {
        private readonly EmulatorForm form = new EmulatorForm();
        /// <summary>
        /// The port the form must end up connected to; the constructor checks the form's log for
        /// "connected to" followed by this name.
        /// </summary>
        private static readonly string EmulatorPort = Environment.GetEnvironmentVariable("NULLMODEM_B") ?? "/dev/ttyS91";
        /// <summary>
        /// The test's end of the serial pair: requests are written here and the emulator's replies
        /// are read back from it.
        /// </summary>
        private readonly SerialPort host = new SerialPort(Environment.GetEnvironmentVariable("NULLMODEM_A") ?? "/dev/ttyS90");

        public EmulatorTests()
        {
            // Opened before the form connects; anything received during setup is discarded at the
            // end of the constructor.
            host.Open();
            // Load connects to the first port listed; when that is not our end, pick it in the list.
            form.Show();
            Button connect = F<Button>("btnConnect");
            ComboBox ports = F<ComboBox>("ddlPort");
            // Waits, pumping messages, for the connect button to be enabled before the selected
            // port is read; the test fails if this takes more than 3000 ms.
            Assert.True(Pump(() => connect.Enabled, 3000));
            if ((string)ports.SelectedItem != EmulatorPort)
            {
                // When the emulator is already connected to another port, the same button is
                // clicked once to disconnect before the right port is picked and it is clicked
                // again.
                if (F<RoborunEmulator>("emulator").IsConnected) connect.PerformClick();
                ports.SelectedItem = EmulatorPort;
                connect.PerformClick();
            }
            Assert.True(Pump(() => F<RichTextBox>("txtLog").Text.Contains("connected to " + EmulatorPort + "."), 3000));
            // Drops whatever reached the host while connecting, so each test reads only replies to
            // its own writes.
            host.DiscardInBuffer();
        }

        public void Dispose()
        {
            // form.Close only hides the form to the tray (see CloseHidesToTrayAndTrayCloseEnds),
            // so the tray menu item is used to end it; it is skipped when a test has already
            // disposed the form.
            if (!form.IsDisposed) F<ToolStripMenuItem>("mnuCloseEmulator").PerformClick();
            host.Close();
        }

        private T F<T>(string name)
        {
            // Reads a private instance field of the form by name; a wrong name gives a null
            // FieldInfo and a NullReferenceException, and a wrong T gives an InvalidCastException.
            return (T)typeof(EmulatorForm).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form);
        }

        private static bool Pump(Func<bool> done, int ms)
        {
            DateTime end = DateTime.Now.AddMilliseconds(ms);
            // Application.DoEvents runs the form's queued messages on this thread while the test
            // waits, checking about every 5 ms.
            while (!done() && DateTime.Now < end) { Application.DoEvents(); Thread.Sleep(5); }
            // Checked once more after the loop, so a condition that became true at the deadline
            // still counts.
            return done();
        }

        // Everything the emulator writes within ms, or until `until` is seen.
        private string Read(int ms, string until = null)
        {
            string got = "";
            Pump(() =>
            {
                if (host.BytesToRead > 0) got += host.ReadExisting();
                // With no until, the condition is never met and Read always waits the full ms; the
                // tests use that to prove silence.
                return until != null && got.Contains(until);
            }, ms);
            return got;
        }

        [Fact]
        public void AnswersDiscoveryAndRequests()
        {
            host.Write(DeviceHelper.DiscoveryRequest);
            // The discovery reply is read on its own before the batch of requests is sent.
            Assert.Equal(DeviceHelper.DiscoveryResponse, Read(1000, DeviceHelper.DiscoveryResponse));
            host.Write("?CL\r?mbv\r?mbb\rs1:2:3:4\r?trn\r?fid\r|?\r|!\r|~\r?ctr\r?ptr\r%pldu\r");
            string all = "CL=3:53\rmbv=1:2:3:4:5:6\rmbb=1:0:1:0:1:1\r2:3:trn=RCB100:FLW100\rFID=Evrelio v1.2a RCB500 07/07/2010\r"
                + "|?=ABCDEF:50:30\r|!=G:0\r|~=FL:0:6\rctr=Unknown\rptr=Unknown\rUPD\r";
            // The replies come back concatenated in request order, and Read stops as soon as the
            // last one, "UPD\r", arrives.
            Assert.Equal(all, Read(3000, "UPD\r"));
        }

        [Fact]
        public void CommandsEndingAReadRaiseNoEmptyCommand()
        {
            string got = "";
            // Each CommandReceived is logged in brackets, so an empty command raised for the
            // trailing "\r" would show up as "[]".
            F<RoborunEmulator>("emulator").CommandReceived += (s, e) => got += "[" + e.Data + "]";
            host.Write("?trn\r?fid\r");
            // Waits the full second so that any extra events have time to arrive.
            Read(1000);
            Assert.Equal("[?trn][?fid]", got);
        }

        // A port that fails under the emulator (the device unplugged) ends the worker with Disconnected.
        [Fact]
        public void PortFailureRaisesDisconnected()
        {
            RoborunEmulator emulator = F<RoborunEmulator>("emulator");
            Func<string, object> field = n => typeof(RoborunEmulator).GetField(n, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(emulator);
            // The port is closed while WriteLock is held, so no other code locking that object
            // runs during the close.
            lock (field("WriteLock")) ((SerialPort)field("CurrentPort")).Close();
            Assert.True(Pump(() => F<RichTextBox>("txtLog").Text.Contains("Disconnected from " + EmulatorPort + "."), 2000));
        }

        [Fact]
        public void EmulationOffAnswersOnlyTheAlwaysQueries()
        {
            F<CheckBox>("chkEmulate").Checked = false;
            host.Write(DeviceHelper.DiscoveryRequest + "?trn\r?ctr\rs1:2:3\r?CL\r");
            // Read is given no until, so it waits the full 1500 ms and late replies to the other
            // requests would still show.
            Assert.Equal("2:CL=3:53\r", Read(1500));
        }

        [Fact]
        public void ChartSubscriptionRepliesUntilStopped()
        {
            host.Write("?t_?mm_# 10\r");
            string got = Read(1000);
            Assert.StartsWith("MM=500:0\r", got);
            // The backreference \1 makes all five T values equal to the first.
            Assert.Matches(new Regex(@"\rT=(-?\d+):\1:\1:\1:\1\r"), got);
            host.Write("# c\r");
            // The first read drains replies already in flight after "# c"; the second read must
            // then stay empty for 500 ms.
            Read(300);
            Assert.Equal("", Read(500));
        }

        // MZ gets its 16-value payload, then a sine reply of its own.
        [Fact]
        public void ChartMzRepliesPayloadThenSine()
        {
            host.Write("?mz_# 10\r");
            // Group 3 is the first value of the second MZ line, since groups 1 and 2 are taken;
            // the first line has 15 "n:" parts and a last value, 16 values in all.
            Assert.Matches(new Regex(@"(^|\r)MZ=(-?\d+:){15}-?\d+\rMZ=(-?\d+):\3:\3:\3:\3\r"), Read(1000));
        }

        [Fact]
        public void SendBoxesTimerAndBoardCombos()
        {
            string round = "";
            for (int i = 0; i < 12; i++)
            {
                F<TextBox>("txtSend" + i).Text = "^B" + i + "=1";
                F<Button>("btnSend" + i).PerformClick();
                // The expected value can be any integer, because the timer randomises the numbers;
                // "^" is escaped because it is a regex anchor.
                round += @"\^B" + i + @"=-?\d+\r";
            }
            Assert.Equal("^B0=1\r^B1=1\r^B2=1\r^B3=1\r^B4=1\r^B5=1\r^B6=1\r^B7=1\r^B8=1\r^B9=1\r^B10=1\r^B11=1\r", Read(2000, "^B11=1\r"));

            // Every second each box is sent again with its numbers randomised.
            F<CheckBox>("chkTimer").Checked = true;
            // 2600 ms leaves room for at least two one-second timer ticks; the pattern needs two
            // full rounds of all twelve boxes, in order, from the start.
            Assert.Matches(new Regex("^(" + round + "){2}"), Read(2600));
            F<CheckBox>("chkTimer").Checked = false;
            // Drains anything the timer sent before it was stopped.
            Read(300);

            foreach (string name in new[] { "ddlControlBoard", "ddlPowerBoard" })
            {
                ComboBox ddl = F<ComboBox>(name);
                ddl.SelectedIndex = 2;
                // Setting SelectedIndex in code does not raise SelectionChangeCommitted, which
                // WinForms raises only for user changes, so the protected raiser is invoked
                // through reflection.
                typeof(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(ddl, new object[] { EventArgs.Empty });
            }
            Assert.Equal("ctr=CP1A\rbid=PDC24\r", Read(1000, "bid=PDC24\r"));
        }

        [Fact]
        public void CloseHidesToTrayAndTrayCloseEnds()
        {
            form.Close();
            Assert.False(form.Visible);
            Assert.False(form.IsDisposed);
            host.Write("?trn\r");
            // The form is hidden but still connected, and it still answers requests.
            Assert.Equal("trn=RCB100:FLW100\r", Read(1000, "\r"));

            RoborunEmulator emulator = F<RoborunEmulator>("emulator");
            F<ToolStripMenuItem>("mnuCloseEmulator").PerformClick();
            Assert.True(form.IsDisposed);
            Assert.False(emulator.IsConnected);
        }
    }
}
