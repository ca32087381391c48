/*
 * Emulates a device on a serial port: the form connects a RoborunEmulator to a chosen COM port,
 * logs traffic in colour, and answers incoming lines with fixed or generated replies. Control runs
 * through the emulator's events: Connected and ConnectionFailed re-enable the connect controls,
 * DeviceCheck answers discovery, and CommandReceived picks a reply by the line's prefix or ending.
 * A line ending in '# 10' stores a list of query names and starts timerChart, whose ticks stream
 * values for each name until a '# c' line stops it. The twelve send boxes are sent by hand, or
 * through timerSend once a second with their numbers re-randomised. Closing from the title bar
 * only hides the form to the tray; the tray menu's Close sets isClosing so that close goes
 * through.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO.Ports;
using System.Text;
using System.Windows.Forms;

namespace RenriRel.DeviceEmulator
{
    public partial class EmulatorForm : Form
    {
        public EmulatorForm()
        {
            InitializeComponent();
        }

        #region Field(s)

        /// <summary>
        /// Threshold for rand.Next(100) in timerChart_Tick: a generic reply is sent only when the
        /// draw exceeds it, so with 1 the draws 2 to 99 pass, 98 of every 100.
        /// </summary>
        private int missPercent = 1;

        /// <summary>
        /// Picks the text colour in AppendLog: sent lines blue, received lines green, errors red,
        /// anything else black.
        /// </summary>
        private enum LogType
        {
            Normal,
            SendToDevice,
            ReceiveFromDevice,
            Error
        }


        private List<TextBox> _inputBoxes = null;
        /// <summary>
        /// Built on first use, after the designer has created the boxes; a box's position in the
        /// list matches the Tag of its Send button, '0' to '11', which btnSend_Click uses as the
        /// index.
        /// </summary>
        private List<TextBox> InputBoxes
        {
            get
            {
                if (_inputBoxes == null)
                {
                    _inputBoxes = new List<TextBox>();
                    _inputBoxes.Add(txtSend0);
                    _inputBoxes.Add(txtSend1);
                    _inputBoxes.Add(txtSend2);
                    _inputBoxes.Add(txtSend3);
                    _inputBoxes.Add(txtSend4);
                    _inputBoxes.Add(txtSend5);
                    _inputBoxes.Add(txtSend6);
                    _inputBoxes.Add(txtSend7);
                    _inputBoxes.Add(txtSend8);
                    _inputBoxes.Add(txtSend9);
                    _inputBoxes.Add(txtSend10);
                    _inputBoxes.Add(txtSend11);
                }
                return _inputBoxes;
            }
        }

        /// <summary>
        /// Phase of the sine in timerChart_Tick, advanced by 0.5 per tick and reset to 0 when a '#
        /// c' line stops the chart.
        /// </summary>
        double x = 0;

        /// <summary>
        /// Upper-case query names from the last '# 10' line, without their leading '?';
        /// timerChart_Tick answers each one on every tick.
        /// </summary>
        List<string> QueryCommands = new List<string>();

        /// <summary>
        /// Set only by the tray menu's Close, so that frmEmulator_FormClosing lets the close go
        /// through instead of hiding the form.
        /// </summary>
        bool isClosing = false;

        /// <summary>
        /// Points cycled through by the MM reply in timerChart_Tick, advancing at most one step per
        /// second.
        /// </summary>
        List<Point> path = new List<Point>() { new Point(0, 0), new Point(500, 0), new Point(1000, 500), new Point(2000, 500), new Point(3000, 1000), new Point(4000, 500), new Point(5000, 0) };
        
        /// <summary>
        /// Index into path of the point the next MM reply sends; starting at 1 makes the first
        /// reply MM=500:0.
        /// </summary>
        int currentIndex = 1;

        /// <summary>
        /// Time of the last step along path, which keeps MM from advancing more than once a second.
        /// </summary>
        DateTime lastPathSent = DateTime.Now;

        int angle = 0;
        DateTime lastAngleSent = DateTime.Now;
    
        #endregion

        #region UI 

        void FillPorts()
        {
            // Keeps the previous choice so the refill can restore it if that port is still listed;
            // otherwise the first port stays selected.
            var currentPort = ddlPort.SelectedItem;
            ddlPort.Items.Clear();
            foreach (string port in SerialPort.GetPortNames())
            {
                ddlPort.Items.Add(port);
            }
            if (ddlPort.Items.Count > 0) ddlPort.SelectedIndex = 0;
            if (currentPort != null)
            {
                try
                {
                    ddlPort.SelectedItem = currentPort;
                }
                catch {}
            }
        }

        /// <summary>
        /// Binds the combo box to every member of e's enum type. Display and value are both the
        /// name, so SelectedValue is the name string that the ctr=, ptr= and bid= lines send; e
        /// itself picks the first selection, e.g. Unknown.
        /// </summary>
        void FillList(ComboBox ddl, Enum e)
        {
            List<KeyValuePair<int, string>> kvpList = new List<KeyValuePair<int, string>>();
            foreach (Enum item in Enum.GetValues(e.GetType()))
            { kvpList.Add(new KeyValuePair<int, string>(Convert.ToInt32(item), item.ToString("G"))); }
            ddl.DataSource = kvpList;
            ddl.ValueMember = "Value";
            ddl.DisplayMember = "Value";
            ddl.SelectedValue = e.ToString("G");
        }

        void AppendLog(string text, LogType logType)
        {
            // Moves the caret to the end with nothing selected, so the colour set below applies
            // only to the text appended next.
            txtLog.Select(txtLog.TextLength, 0);
            switch (logType)
            {
                case LogType.SendToDevice:
                    txtLog.SelectionColor = Color.Blue;
                    break;
                case LogType.ReceiveFromDevice:
                    txtLog.SelectionColor = Color.Green;
                    break;
                case LogType.Error:
                    txtLog.SelectionColor = Color.Red;
                    break;
                default:
                    txtLog.SelectionColor = Color.Black;
                    break;
            }
            // Mono's text box breaks lines only at "\n": a lone "\r" made one ever longer line, re-measured on each append.
            txtLog.AppendText(text.Replace("\r\n", "\n").Replace('\r', '\n'));

            // Selects the end again and scrolls so the newest entry stays in view.
            txtLog.Select(txtLog.TextLength, 0);
            txtLog.ScrollToCaret();
        }

        void SendToDevice(string text)
        {
            SendToDevice(text, true);
        }

        void SendToDevice(string text, bool showInLog)
        {
            // Blank or whitespace-only text is dropped, and nothing is written or logged while
            // disconnected, so sends before connecting do nothing.
            if (text.Trim() == string.Empty) return;
            if (emulator.IsConnected)
            {
                emulator.Write(text);
                if (showInLog) AppendLog(text, LogType.SendToDevice);
            }
        }

        void SendCommand(string text)
        {
            SendCommand(text, true);
        }

        void SendCommand(string text, bool showInLog)
        {
            // Adds the line-ending carriage return once: 'FID=x' gets one appended, while text
            // already ending in a carriage return is left as it is.
            if (!text.EndsWith("\r")) text += "\r";
            SendToDevice(text, showInLog);
        }

        /// <summary>
        /// Fills the port and board lists, then calls the Connect handler directly, so a port is
        /// opened at start-up whenever any port is present.
        /// </summary>
        private void frmEmulator_Load(object sender, EventArgs e)
        {
            AppendLog("Initializing...", LogType.Normal);
            FillPorts();
            FillList(ddlControlBoard, ControlBoardTypes.Unknown);
            FillList(ddlPowerBoard, PowerBoardTypes.Unknown);
            AppendLog("done.\r\n", LogType.Normal);
            if (ddlPort.Items.Count > 0) ddlPort.SelectedIndex = 0;
            btnConnect_Click(this, e);
        }

        private void frmEmulator_FormClosed(object sender, FormClosedEventArgs e)
        {
            // The port is closed only when the form really closes; hiding to the tray keeps the
            // connection open.
            emulator.Disconnect();
        }

        #endregion
        
        #region Serial Port Communication

        private void ddlPort_SelectedIndexChanged(object sender, EventArgs e)
        {
            btnConnect.Enabled = (ddlPort.SelectedIndex != -1);
        }

        private void btnConnect_Click(object sender, EventArgs e)
        {
            // The one button toggles: while connected it disconnects, otherwise it connects to the
            // selected port.
            if (emulator.IsConnected)
            {
                AppendLog("Disconnecting the device.\n", LogType.Normal);
                emulator.Disconnect();
                ddlPort.Enabled = true;
                btnConnect.Text = "Connect";
            }
            else
            {
                if (ddlPort.SelectedIndex == -1) return;
                // The port list and button stay disabled until emulator_Connected or
                // emulator_ConnectionFailed re-enables them, so a second connect cannot start
                // while one is pending.
                ddlPort.Enabled = false;
                btnConnect.Enabled = false;
                AppendLog("Connecting...", LogType.Normal);
                emulator.Connect(ddlPort.SelectedItem.ToString());
            }
        }

        #endregion

        #region Send Commands

        private void btnSend_Click(object sender, EventArgs e)
        {
            Button btn = sender as Button;
            if (btn != null)
            {
                // Tag holds the row number as a string, e.g. '3', which picks txtSend3 from
                // InputBoxes; the text is sent with a carriage return and selected again for quick
                // resending.
                TextBox txtSend = InputBoxes[Convert.ToInt32(btn.Tag)];
                SendToDevice(txtSend.Text + "\r");
                txtSend.Focus();
                txtSend.SelectAll();
            }
        }

        private void txtSend_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Enter in any send box sends that box, the same as its Send button.
            if (e.KeyChar == '\r')
            {
                var txtSend = sender as TextBox;
                if (txtSend != null)
                {
                    SendToDevice(txtSend.Text + "\r");
                    txtSend.Focus();
                    txtSend.SelectAll();
                }
            }
        }

        #endregion

        #region Emulator Events

        private void emulator_Connected(object sender, ConnectionEventArgs e)
        {
            AppendLog("connected to " + e.PortName + ".\n", LogType.Normal);
            btnConnect.Enabled = true;
            btnConnect.Text = "Disconnect";
        }

        private void emulator_ConnectionFailed(object sender, ConnectionEventArgs e)
        {
            AppendLog("failed to connect to " + e.PortName + ".\n", LogType.Normal);
            AppendLog(e.Error.Message + "\n", LogType.Error);
            btnConnect.Enabled = true;
            ddlPort.Enabled = true;
        }

        private void emulator_Disconnected(object sender, ConnectionEventArgs e)
        {
            AppendLog("Disconnected from " + e.PortName + ".\n", LogType.Normal);
            // Stops the repeating sends, which SendToDevice would drop anyway once disconnected.
            timerSend.Enabled = false;
        }

        private void emulator_DeviceCheck(object sender, EventArgs e)
        {
            // With emulation off, the discovery request goes unanswered and the checkbox colour is
            // reset.
            if (!chkEmulate.Checked)
            {
                chkEmulate.ForeColor = Color.Black;
                return;
            }

            // Alternates the checkbox between red and black on each request so it flashes while
            // discovery goes on, then writes the discovery reply.
            if (chkEmulate.ForeColor == Color.Red) chkEmulate.ForeColor = Color.Black;
            else chkEmulate.ForeColor = Color.Red;
            emulator.Write(DeviceHelper.DiscoveryResponse);
        }

        private void emulator_DataReceived(object sender, DataReceivedEventArgs e)
        {
            // Lines starting with '!m', in any case, are kept out of the log.
            if (e.Data.ToLower().StartsWith("!m")) return;
            AppendLog(e.Data, LogType.ReceiveFromDevice);
        }

        private void emulator_CommandReceived(object sender, DataReceivedEventArgs e)
        {
            // The ?CL, ?mbv and ?mbb queries are answered even with emulation off; each reply is
            // followed by a 200 ms pause of the calling thread.
            if (e.Data.ToUpper().StartsWith("?CL"))
            {
                SendCommand(string.Format("CL={0}:{1}", 3, 53));
                System.Threading.Thread.Sleep(200);
            }

            if (e.Data.ToLower().StartsWith("?mbv"))
            {
                SendCommand("mbv=1:2:3:4:5:6");
                System.Threading.Thread.Sleep(200);
            }

            if (e.Data.ToLower().StartsWith("?mbb"))
            {
                SendCommand("mbb=1:0:1:0:1:1");
                System.Threading.Thread.Sleep(200);
            }

            // Lines starting with 's' are echoed without their first and last fields and with no
            // line end: 's1:2:3:4' splits into 1, 2, 3, 4 and sends '2:3:'. With fewer than three
            // fields the echo is empty and SendToDevice drops it.
            if (e.Data.ToLower().StartsWith("s"))
            {
                string[] fields = e.Data.Substring(1).Split(new char[] { ':' }, StringSplitOptions.RemoveEmptyEntries);
                string echo = "";
                for (int i = 1; i < fields.Length - 1; i++)
                { echo += fields[i] + ":"; }
                SendToDevice(echo);
                return;
            }

            // Everything below answers only while Device Emulation is checked.
            if (!chkEmulate.Checked) return;

            string data = e.Data.ToLower();
            if (data.StartsWith("?trn"))
            {
                SendCommand("trn=RCB100:FLW100");
                return;
            }
            if (data.StartsWith("?fid"))
            {
                SendCommand("FID=Evrelio v1.2a RCB500 07/07/2010");
                return;
            }

            // A line ending in '# c' stops the chart stream and restarts its sine at phase 0.
            if (data.EndsWith("# c"))
            {
                x = 0;
                timerChart.Enabled = false;
                return;
            }

            // A line ending in '# 10' replaces the query list and starts the stream: '?a_?mm_# 10'
            // splits on '_' into '?a', '?mm' and '# 10', keeping A and MM.
            if (data.EndsWith("# 10"))
            {
                QueryCommands.Clear();
                string[] commands = data.Split(new string[] {"_"}, StringSplitOptions.RemoveEmptyEntries);
                foreach (string command in commands)
                {
                    if (!command.StartsWith("?")) continue;
                    QueryCommands.Add(command.Substring(1).ToUpper());
                }
                timerChart.Enabled = true;
                return;
            }

            // These three prefixes get fixed replies that are not logged; the checks fall through
            // to the board queries below.
            if (data.StartsWith("|?"))
                SendToDevice("|?=ABCDEF:50:30\r",false);
            
            if (data.StartsWith("|!"))
                SendToDevice("|!=G:0\r",false);
            
            if (data.StartsWith("|~"))
                SendToDevice("|~=FL:0:6\r",false);

            // The board queries answer with the name selected in the matching list; a %pldu line
            // gets UPD only while PLDU is checked.
            if (e.Data.ToLower().StartsWith("?ctr"))
            {
                SendToDevice("ctr=" + ddlControlBoard.SelectedValue.ToString() + "\r");
            }
            else if (e.Data.ToLower().StartsWith("?ptr"))
            {
                SendToDevice("ptr=" + ddlPowerBoard.SelectedValue.ToString() + "\r");
            }
            else if (e.Data.ToLower().StartsWith("%pldu"))
            {
                if(chkPLDU.Checked)
                    SendToDevice("UPD\r");
            }
        }

        #endregion

        #region Misc Events

        private void btnClearLog_Click(object sender, EventArgs e)
        {
            txtLog.Clear();
        }

        private void ddlControlBoard_SelectionChangeCommitted(object sender, EventArgs e)
        {
            SendToDevice("ctr=" + ddlControlBoard.SelectedValue.ToString() + "\r");
        }

        private void ddlPowerBoard_SelectionChangeCommitted(object sender, EventArgs e)
        {
            SendToDevice("bid=" + ddlPowerBoard.SelectedValue.ToString() + "\r");
        }

        private void chkTimer_CheckedChanged(object sender, EventArgs e)
        {
            // Any change of the timer option while emulation is off leaves the timer stopped.
            if (!chkEmulate.Checked)
                timerSend.Enabled = false;
            
            // The send timer only starts while connected, with emulation on.
            if (emulator.IsConnected && chkEmulate.Checked)
            {
                timerSend.Enabled = chkTimer.Checked;
            }
        }        

        /// <summary>
        /// Replaces each integer field after the first '=' with a random value from -10000 to 9999
        /// and keeps other fields: 'G=12:ab:3' may become 'G=-421:ab:7733'. Empty text or text
        /// without '=' comes back unchanged.
        /// </summary>
        private string PrepareCommand(string text)
        {
            if (string.IsNullOrEmpty(text)) return text;
            string[] cmdSplit = text.Split(new char[] { '=' }, 2);
            if (cmdSplit.Length < 2) return text;
            string[] dataSplit = cmdSplit[1].Split(new char[] { ':' });
            string ret = cmdSplit[0] + "=";
            Random firstRand = new Random();

            for (int i = 0; i < dataSplit.Length; i++)
            {
                // Each field gets its own generator seeded from firstRand, so fields differ even
                // though all generators are made within the same moment.
                Random rand = new Random(firstRand.Next());
                string currData = dataSplit[i];
                int number = 0;
                if (int.TryParse(currData, out number))
                {
                    number = rand.Next(-10000, 10000);
                    currData = number.ToString();
                }
            
                if (i != 0) ret += ":";
                ret += currData;
            }
            return ret;
        }

        /// <summary>
        /// Each non-empty box, in order 0 to 11, is re-randomised, written back and sent; the box
        /// keeps its shape, so the next tick randomises it again.
        /// </summary>
        private void timerSend_Tick(object sender, EventArgs e)
        {
            if (!string.IsNullOrEmpty(txtSend0.Text))
            {
                txtSend0.Text = PrepareCommand(txtSend0.Text);
                SendToDevice(txtSend0.Text + "\r");
            }

            if (!string.IsNullOrEmpty(txtSend1.Text))
            {
                txtSend1.Text = PrepareCommand(txtSend1.Text);
                SendToDevice(txtSend1.Text + "\r");
            }

            if (!string.IsNullOrEmpty(txtSend2.Text))
            {
                txtSend2.Text = PrepareCommand(txtSend2.Text);
                SendToDevice(txtSend2.Text + "\r");
            }

            if (!string.IsNullOrEmpty(txtSend3.Text))
            {
                txtSend3.Text = PrepareCommand(txtSend3.Text);
                SendToDevice(txtSend3.Text + "\r");
            }

            if (!string.IsNullOrEmpty(txtSend4.Text))
            {
                txtSend4.Text = PrepareCommand(txtSend4.Text);
                SendToDevice(txtSend4.Text + "\r");
            }

            if (!string.IsNullOrEmpty(txtSend5.Text))
            {
                txtSend5.Text = PrepareCommand(txtSend5.Text);
                SendToDevice(txtSend5.Text + "\r");
            }

            if (!string.IsNullOrEmpty(txtSend6.Text))
            {
                txtSend6.Text = PrepareCommand(txtSend6.Text);
                SendToDevice(txtSend6.Text + "\r");
            }

            if (!string.IsNullOrEmpty(txtSend7.Text))
            {
                txtSend7.Text = PrepareCommand(txtSend7.Text);
                SendToDevice(txtSend7.Text + "\r");
            }

            if (!string.IsNullOrEmpty(txtSend8.Text))
            {
                txtSend8.Text = PrepareCommand(txtSend8.Text);
                SendToDevice(txtSend8.Text + "\r");
            }

            if (!string.IsNullOrEmpty(txtSend9.Text))
            {
                txtSend9.Text = PrepareCommand(txtSend9.Text);
                SendToDevice(txtSend9.Text + "\r");
            }

            if (!string.IsNullOrEmpty(txtSend10.Text))
            {
                txtSend10.Text = PrepareCommand(txtSend10.Text);
                SendToDevice(txtSend10.Text + "\r");
            }

            if (!string.IsNullOrEmpty(txtSend11.Text))
            {
                txtSend11.Text = PrepareCommand(txtSend11.Text);
                SendToDevice(txtSend11.Text + "\r");
            }
        }

        #endregion

        private void frmEmulator_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (isClosing) return;
            // A close by the user hides the form to the tray icon and cancels; other close reasons
            // go ahead normally.
            if (e.CloseReason == CloseReason.UserClosing)
            {
                Hide();
                e.Cancel = true;
            }
        }

        private void mnuShowEmulator_Click(object sender, EventArgs e)
        {
            this.Visible = true;
            this.Activate();
            this.BringToFront();
        }

        private void mnuCloseEmulator_Click(object sender, EventArgs e)
        {
            isClosing = true;
            this.Close();
        }

        private void notifyEmulator_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            mnuShowEmulator_Click(this, e);
        }

        /// <summary>
        /// Each tick answers every stored query, last to first. y starts at 20·sin(x), so the first
        /// tick, with x = 0.5, gives y = 9; step then adds 0, 40, 80 and so on for successive
        /// generic replies, so the commands get different values.
        /// </summary>
        private void timerChart_Tick(object sender, EventArgs e)
        {
            x += 0.5;
            int y = (int)(20 * Math.Sin(x));
            int step = 0;
            Random rand = new Random();

            for (int i = QueryCommands.Count - 1; i >= 0; i--)
            {
                string command = QueryCommands[i];
                // Names found in this list, such as AI (matched as 'AI_'), get the fixed reply
                // '=20:30:40:50'.
                if ("FS_FF_D_DO_AI_PI_".Contains(command.ToUpper() + "_"))
                {
                    SendCommand(command + "=" + "20:30:40:50");
                }
                else
                {
                    if (command.ToUpper() == "MM")
                    {
                        // MM sends the current path point and moves on only after more than 1000
                        // ms, wrapping from the last index, 6, back to 0; continue skips the
                        // generic reply and the step increase.
                        SendCommand(string.Format("MM={0}:{1}", path[currentIndex].X, path[currentIndex].Y));
                        if (DateTime.Now.Subtract(lastPathSent).TotalMilliseconds > 1000)
                        {
                            lastPathSent = DateTime.Now;
                            currentIndex = (currentIndex + 1) % path.Count;
                        }
                        continue;
                    }
                    else if (command.ToUpper() == "EO")
                    {
                        // EO sends its fixed range, then also goes on to the generic reply below.
                        SendCommand("EO=-180000:0:180000");
                    }
                    StringBuilder response = new StringBuilder();
                    // MZ sends sixteen random values from -500 to 499, then also gets the generic
                    // reply.
                    if (command.ToUpper() == "MZ")
                    {
                        response.Append("MZ=");
                        response.AppendFormat("{0}:", rand.Next(-500, 500));
                        response.AppendFormat("{0}:", rand.Next(-500, 500));
                        response.AppendFormat("{0}:", rand.Next(-500, 500));
                        response.AppendFormat("{0}:", rand.Next(-500, 500));
                        response.AppendFormat("{0}:", rand.Next(-500, 500));
                        response.AppendFormat("{0}:", rand.Next(-500, 500));
                        response.AppendFormat("{0}:", rand.Next(-500, 500));
                        response.AppendFormat("{0}:", rand.Next(-500, 500));
                        response.AppendFormat("{0}:", rand.Next(-500, 500));
                        response.AppendFormat("{0}:", rand.Next(-500, 500));
                        response.AppendFormat("{0}:", rand.Next(-500, 500));
                        response.AppendFormat("{0}:", rand.Next(-500, 500));
                        response.AppendFormat("{0}:", rand.Next(-500, 500));
                        response.AppendFormat("{0}:", rand.Next(-500, 500));
                        response.AppendFormat("{0}:", rand.Next(-500, 500));
                        response.AppendFormat("{0}", rand.Next(-500, 500));
                        SendCommand(response.ToString());
                        response.Clear();
                    }
                    y += step;
                    step += 40;
                    // value is taken before any scaling, so the generic reply repeats one number
                    // five times, e.g. 'A=9:9:9:9:9' on the first tick.
                    int value = y;
                    if (command != "T") y = y * 10;
                    // Drops about 2 in 100 generic replies, per missPercent; the replies that are
                    // sent are not logged.
                    if (rand.Next(100) > missPercent)
                    {
                    response.Append(command + "=");
                    response.Append(value);
                    response.Append(":");
                    response.Append(value);
                    response.Append(":");
                    response.Append(value);
                    response.Append(":");
                    response.Append(value);
                    response.Append(":");
                    response.Append(value);
                    SendCommand(response.ToString(), false);
                    }
                }

            }
        }
    }
}
