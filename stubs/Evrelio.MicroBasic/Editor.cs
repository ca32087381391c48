// Stand-in for the script editor and compiler library (Evrelio.MicroBasic): only what RoborunPlus
// calls. A compiler for the sensor's script language would outgrow all its callers, so this is a
// plain text editor that sends the script's lines as they are and reads variable declarations
// with a small pattern.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using Evrelio.MicroBasic.Compiler.Common;

namespace Evrelio.MicroBasic
{
    /// <summary>
    /// Script editor: a toolbar (New, Open, Save, To Device, To Remote, Inspect), the script text
    /// and a status line with the file name and the last hint.
    /// </summary>
    public class Editor : UserControl
    {
        // "dim name as integer" or "dim name[5] as boolean", one per line.
        private static readonly Regex declaration = new Regex(
            @"^\s*dim\s+([A-Za-z_]\w*)\s*(?:\[\s*(\d+)\s*\])?\s+as\s+(\w+)",
            RegexOptions.IgnoreCase | RegexOptions.Multiline);

        private const string FileFilter = "Script files (*.mbs;*.txt)|*.mbs;*.txt|All files (*.*)|*.*";

        private ToolStrip toolBar;
        private ToolStripButton btnNew;
        private ToolStripButton btnOpen;
        private ToolStripButton btnSave;
        private ToolStripButton btnToDevice;
        private ToolStripButton btnToRemote;
        private ToolStripButton btnInspect;
        private ToolStripLabel lblConstants;
        private TextBox txtScript;
        private StatusStrip statusBar;
        private ToolStripStatusLabel lblFile;
        private ToolStripStatusLabel lblHint;
        private ToolTip tipHint;

        private string fileName;
        private bool hasChanged;
        private bool hideSimulateButton;
        private Form titleForm;
        private string titleText;

        #region Constructor

        public Editor()
        {
            this.InitializeComponent();
            this.UpdateFileName();
        }

        private void InitializeComponent()
        {
            this.toolBar = new ToolStrip();
            this.btnNew = new ToolStripButton("New", null, this.btnNew_Click);
            this.btnOpen = new ToolStripButton("Open...", null, this.btnOpen_Click);
            this.btnSave = new ToolStripButton("Save", null, this.btnSave_Click);
            this.btnToDevice = new ToolStripButton("To Device", null, this.btnToDevice_Click);
            this.btnToRemote = new ToolStripButton("To Remote", null, this.btnToRemote_Click);
            this.btnInspect = new ToolStripButton("Inspect");
            this.lblConstants = new ToolStripLabel();
            this.txtScript = new TextBox();
            this.statusBar = new StatusStrip();
            this.lblFile = new ToolStripStatusLabel();
            this.lblHint = new ToolStripStatusLabel();
            this.tipHint = new ToolTip();

            this.btnInspect.CheckOnClick = true;
            this.btnInspect.ToolTipText = "Click a declared variable to read its value from the device";
            this.btnInspect.CheckedChanged += this.btnInspect_CheckedChanged;
            this.lblConstants.Alignment = ToolStripItemAlignment.Right;
            this.toolBar.GripStyle = ToolStripGripStyle.Hidden;
            this.toolBar.Items.AddRange(new ToolStripItem[] {
                this.btnNew, this.btnOpen, this.btnSave, new ToolStripSeparator(),
                this.btnToDevice, this.btnToRemote, new ToolStripSeparator(),
                this.btnInspect, this.lblConstants });

            this.txtScript.Multiline = true;
            this.txtScript.AcceptsReturn = true;
            this.txtScript.AcceptsTab = true;
            this.txtScript.WordWrap = false;
            this.txtScript.ScrollBars = ScrollBars.Both;
            this.txtScript.Font = new Font(FontFamily.GenericMonospace, 10F);
            this.txtScript.Dock = DockStyle.Fill;
            this.txtScript.TextChanged += this.txtScript_TextChanged;
            this.txtScript.MouseUp += this.txtScript_MouseUp;

            this.lblHint.Spring = true;
            this.lblHint.TextAlign = ContentAlignment.MiddleLeft;
            this.statusBar.Items.AddRange(new ToolStripItem[] { this.lblFile, this.lblHint });

            // The text box fills what the bars leave, so it is added first.
            this.Controls.Add(this.txtScript);
            this.Controls.Add(this.toolBar);
            this.Controls.Add(this.statusBar);
            this.Size = new Size(600, 400);
        }

        #endregion

        #region Properties

        public bool HideInspectButton
        {
            get { return !this.btnInspect.Available; }
            set { this.btnInspect.Available = !value; }
        }

        /// <summary>Kept for the host's settings; the stand-in has no simulator, so no button.</summary>
        public bool HideSimulateButton
        {
            get { return this.hideSimulateButton; }
            set { this.hideSimulateButton = value; }
        }

        public bool HideToDeviceButton
        {
            get { return !this.btnToDevice.Available; }
            set { this.btnToDevice.Available = !value; }
        }

        public bool HideToRemoteButton
        {
            get { return !this.btnToRemote.Available; }
            set { this.btnToRemote.Available = !value; }
        }

        /// <summary>True while Inspect is pressed: clicking a declared variable asks for its value.</summary>
        public bool IsInspectingVariables
        {
            get { return this.btnInspect.Checked; }
            set { this.btnInspect.Checked = value; }
        }

        /// <summary>True when the script has edits not yet saved.</summary>
        public bool HasChanged
        {
            get { return this.hasChanged; }
        }

        #endregion

        #region Events

        public event EventHandler<DeviceDownloadRequestEventArgs> DeviceDownloadRequest;

        public event EventHandler<VariableRequestEventArgs> VariableRequest;

        #endregion

        #region Public methods

        /// <summary>Adds the list (replacing one of the same name) and makes it the active one.</summary>
        public void AddConstantList(CompilerConstantsList list)
        {
            CompilerHelper.AddAndActivate(list);
            this.lblConstants.Text = string.Format("Constants: {0} ({1})", list.Name,
                list.ConfigList.List.Count + list.CommandsList.List.Count + list.ValuesList.List.Count);
        }

        /// <summary>
        /// With show set, the form's title becomes "title - file" and follows the file name;
        /// otherwise it goes back to the plain title.
        /// </summary>
        public void ShowFileName(Form form, string title, bool show)
        {
            if (show)
            {
                this.titleForm = form;
                this.titleText = title;
                this.UpdateFileName();
            }
            else
            {
                this.titleForm = null;
                form.Text = title;
            }
        }

        /// <summary>
        /// Asks to save changed text. Yes saves (false if the save is cancelled), No discards,
        /// Cancel returns false. Unchanged text returns true without asking.
        /// </summary>
        public bool ConfirmSave()
        {
            if (!this.hasChanged)
            {
                return true;
            }
            DialogResult answer = MessageBox.Show(this,
                string.Format("Save changes to {0}?", this.DisplayName), "Script",
                MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
            if (answer == DialogResult.Yes)
            {
                return this.Save(false);
            }
            return answer == DialogResult.No;
        }

        /// <summary>Shows the hint beside the inspected name and in the status line.</summary>
        public void ShowHint(VariableRequestEventArgs e, string hint)
        {
            if (this.InvokeRequired)
            {
                this.BeginInvoke(new Action<VariableRequestEventArgs, string>(this.ShowHint), e, hint);
                return;
            }
            this.lblHint.Text = hint;
            Point at = this.txtScript.GetPositionFromCharIndex(Math.Min(e.TextPosition, Math.Max(this.txtScript.TextLength - 1, 0)));
            this.tipHint.Show(hint, this.txtScript, at.X, at.Y + this.txtScript.Font.Height + 2, 5000);
        }

        #endregion

        #region File

        private string DisplayName
        {
            get { return this.fileName == null ? "Untitled" : Path.GetFileName(this.fileName); }
        }

        private void UpdateFileName()
        {
            string name = this.DisplayName + (this.hasChanged ? " *" : "");
            this.lblFile.Text = name;
            if (this.titleForm != null)
            {
                this.titleForm.Text = string.Format("{0} - {1}", this.titleText, name);
            }
        }

        private void LoadText(string text, string path)
        {
            this.txtScript.Text = text;
            this.fileName = path;
            this.hasChanged = false;
            this.lblHint.Text = "";
            this.UpdateFileName();
        }

        private bool Save(bool askName)
        {
            string path = this.fileName;
            if (askName || path == null)
            {
                using (SaveFileDialog dlg = new SaveFileDialog())
                {
                    dlg.Filter = FileFilter;
                    dlg.FileName = this.DisplayName;
                    if (dlg.ShowDialog(this) != DialogResult.OK)
                    {
                        return false;
                    }
                    path = dlg.FileName;
                }
            }
            File.WriteAllText(path, this.txtScript.Text);
            this.fileName = path;
            this.hasChanged = false;
            this.UpdateFileName();
            return true;
        }

        private void btnNew_Click(object sender, EventArgs e)
        {
            if (this.ConfirmSave())
            {
                this.LoadText("", null);
            }
        }

        private void btnOpen_Click(object sender, EventArgs e)
        {
            if (!this.ConfirmSave())
            {
                return;
            }
            using (OpenFileDialog dlg = new OpenFileDialog())
            {
                dlg.Filter = FileFilter;
                if (dlg.ShowDialog(this) == DialogResult.OK)
                {
                    this.LoadText(File.ReadAllText(dlg.FileName), dlg.FileName);
                }
            }
        }

        private void btnSave_Click(object sender, EventArgs e)
        {
            this.Save(false);
        }

        private void txtScript_TextChanged(object sender, EventArgs e)
        {
            if (!this.hasChanged)
            {
                this.hasChanged = true;
                this.UpdateFileName();
            }
        }

        #endregion

        #region Download

        private void btnToDevice_Click(object sender, EventArgs e)
        {
            this.RaiseDownload(false);
        }

        private void btnToRemote_Click(object sender, EventArgs e)
        {
            this.RaiseDownload(true);
        }

        /// <summary>The script's non-empty lines, trimmed, go out as the commands.</summary>
        private void RaiseDownload(bool isRemote)
        {
            List<string> commands = new List<string>();
            foreach (string line in this.txtScript.Lines)
            {
                if (line.Trim().Length > 0)
                {
                    commands.Add(line.Trim());
                }
            }
            EventHandler<DeviceDownloadRequestEventArgs> handler = this.DeviceDownloadRequest;
            if (handler != null)
            {
                handler(this, new DeviceDownloadRequestEventArgs(commands, isRemote));
            }
        }

        #endregion

        #region Inspect

        private void btnInspect_CheckedChanged(object sender, EventArgs e)
        {
            if (this.btnInspect.Checked)
            {
                this.RequestVariableAtCaret();
            }
        }

        private void txtScript_MouseUp(object sender, MouseEventArgs e)
        {
            if (this.IsInspectingVariables)
            {
                this.RequestVariableAtCaret();
            }
        }

        /// <summary>
        /// Takes the word at the caret and, when the script declares it, raises VariableRequest.
        /// The address is the declaration's index among the script's declarations.
        /// </summary>
        private void RequestVariableAtCaret()
        {
            string text = this.txtScript.Text;
            int start = Math.Min(this.txtScript.SelectionStart, text.Length);
            int end = start;
            while (start > 0 && IsWordChar(text[start - 1]))
            {
                start--;
            }
            while (end < text.Length && IsWordChar(text[end]))
            {
                end++;
            }
            if (end == start)
            {
                return;
            }
            string word = text.Substring(start, end - start);

            int address = 0;
            foreach (Match m in declaration.Matches(text))
            {
                CompilerVariableType type;
                if (!Enum.TryParse(m.Groups[3].Value, true, out type))
                {
                    continue;
                }
                if (string.Equals(m.Groups[1].Value, word, StringComparison.OrdinalIgnoreCase))
                {
                    int length = m.Groups[2].Success ? int.Parse(m.Groups[2].Value) : 1;
                    CompilerVariable variable = new CompilerVariable(m.Groups[1].Value, type, length, address);
                    EventHandler<VariableRequestEventArgs> handler = this.VariableRequest;
                    if (handler != null)
                    {
                        handler(this, new VariableRequestEventArgs(variable, start));
                    }
                    return;
                }
                address++;
            }
            this.lblHint.Text = string.Format("{0} is not a declared variable", word);
        }

        private static bool IsWordChar(char c)
        {
            return char.IsLetterOrDigit(c) || c == '_';
        }

        #endregion
    }
}
