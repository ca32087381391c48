namespace RenriRel.DeviceEmulator
{
    partial class EmulatorForm
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
                // Mono's NotifyIcon does not join the container it is made with.
                notifyEmulator.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(EmulatorForm));
            this.grpConfigurations = new System.Windows.Forms.GroupBox();
            this.chkEmulate = new System.Windows.Forms.CheckBox();
            this.btnConnect = new System.Windows.Forms.Button();
            this.ddlPowerBoard = new System.Windows.Forms.ComboBox();
            this.label3 = new System.Windows.Forms.Label();
            this.ddlControlBoard = new System.Windows.Forms.ComboBox();
            this.label2 = new System.Windows.Forms.Label();
            this.ddlPort = new System.Windows.Forms.ComboBox();
            this.label1 = new System.Windows.Forms.Label();
            this.grpSend = new System.Windows.Forms.GroupBox();
            this.chkTimer = new System.Windows.Forms.CheckBox();
            this.chkPLDU = new System.Windows.Forms.CheckBox();
            this.btnClearLog = new System.Windows.Forms.Button();
            this.btnSend11 = new System.Windows.Forms.Button();
            this.btnSend10 = new System.Windows.Forms.Button();
            this.btnSend9 = new System.Windows.Forms.Button();
            this.btnSend8 = new System.Windows.Forms.Button();
            this.btnSend7 = new System.Windows.Forms.Button();
            this.btnSend6 = new System.Windows.Forms.Button();
            this.btnSend5 = new System.Windows.Forms.Button();
            this.btnSend4 = new System.Windows.Forms.Button();
            this.btnSend3 = new System.Windows.Forms.Button();
            this.btnSend2 = new System.Windows.Forms.Button();
            this.btnSend1 = new System.Windows.Forms.Button();
            this.btnSend0 = new System.Windows.Forms.Button();
            this.txtSend11 = new System.Windows.Forms.TextBox();
            this.txtSend10 = new System.Windows.Forms.TextBox();
            this.txtSend9 = new System.Windows.Forms.TextBox();
            this.txtSend8 = new System.Windows.Forms.TextBox();
            this.txtSend7 = new System.Windows.Forms.TextBox();
            this.txtSend6 = new System.Windows.Forms.TextBox();
            this.txtSend5 = new System.Windows.Forms.TextBox();
            this.txtSend4 = new System.Windows.Forms.TextBox();
            this.txtSend3 = new System.Windows.Forms.TextBox();
            this.txtSend2 = new System.Windows.Forms.TextBox();
            this.txtSend1 = new System.Windows.Forms.TextBox();
            this.txtSend0 = new System.Windows.Forms.TextBox();
            this.grpReceive = new System.Windows.Forms.GroupBox();
            this.txtLog = new System.Windows.Forms.RichTextBox();
            this.statusStrip1 = new System.Windows.Forms.StatusStrip();
            this.lblStatus = new System.Windows.Forms.ToolStripStatusLabel();
            this.emulator = new RenriRel.DeviceEmulator.RoborunEmulator(this.components);
            this.timerSend = new System.Windows.Forms.Timer(this.components);
            this.notifyEmulator = new System.Windows.Forms.NotifyIcon(this.components);
            this.cntxtNotify = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.mnuShowEmulator = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripMenuItem1 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuCloseEmulator = new System.Windows.Forms.ToolStripMenuItem();
            this.timerChart = new System.Windows.Forms.Timer(this.components);
            this.grpConfigurations.SuspendLayout();
            this.grpSend.SuspendLayout();
            this.grpReceive.SuspendLayout();
            this.statusStrip1.SuspendLayout();
            this.cntxtNotify.SuspendLayout();
            this.SuspendLayout();
            // 
            // grpConfigurations
            // 
            this.grpConfigurations.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.grpConfigurations.Controls.Add(this.chkEmulate);
            this.grpConfigurations.Controls.Add(this.btnConnect);
            this.grpConfigurations.Controls.Add(this.ddlPowerBoard);
            this.grpConfigurations.Controls.Add(this.label3);
            this.grpConfigurations.Controls.Add(this.ddlControlBoard);
            this.grpConfigurations.Controls.Add(this.label2);
            this.grpConfigurations.Controls.Add(this.ddlPort);
            this.grpConfigurations.Controls.Add(this.label1);
            this.grpConfigurations.Location = new System.Drawing.Point(12, 12);
            this.grpConfigurations.Name = "grpConfigurations";
            this.grpConfigurations.Size = new System.Drawing.Size(592, 68);
            this.grpConfigurations.TabIndex = 0;
            this.grpConfigurations.TabStop = false;
            this.grpConfigurations.Text = "Sensor Configurations";
            // 
            // chkEmulate
            // 
            this.chkEmulate.AutoSize = true;
            this.chkEmulate.Checked = true;
            this.chkEmulate.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkEmulate.Location = new System.Drawing.Point(441, 34);
            this.chkEmulate.Name = "chkEmulate";
            this.chkEmulate.Size = new System.Drawing.Size(107, 17);
            this.chkEmulate.TabIndex = 7;
            this.chkEmulate.Text = "Device Emulation";
            this.chkEmulate.UseVisualStyleBackColor = true;
            // 
            // btnConnect
            // 
            this.btnConnect.Location = new System.Drawing.Point(124, 30);
            this.btnConnect.Name = "btnConnect";
            this.btnConnect.Size = new System.Drawing.Size(75, 23);
            this.btnConnect.TabIndex = 2;
            this.btnConnect.Text = "Connect";
            this.btnConnect.UseVisualStyleBackColor = true;
            this.btnConnect.Click += new System.EventHandler(this.btnConnect_Click);
            // 
            // ddlPowerBoard
            // 
            this.ddlPowerBoard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.ddlPowerBoard.FormattingEnabled = true;
            this.ddlPowerBoard.Location = new System.Drawing.Point(323, 32);
            this.ddlPowerBoard.Name = "ddlPowerBoard";
            this.ddlPowerBoard.Size = new System.Drawing.Size(112, 21);
            this.ddlPowerBoard.TabIndex = 6;
            this.ddlPowerBoard.SelectionChangeCommitted += new System.EventHandler(this.ddlPowerBoard_SelectionChangeCommitted);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(320, 16);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(72, 13);
            this.label3.TabIndex = 5;
            this.label3.Text = "Power Board:";
            // 
            // ddlControlBoard
            // 
            this.ddlControlBoard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.ddlControlBoard.FormattingEnabled = true;
            this.ddlControlBoard.Location = new System.Drawing.Point(205, 32);
            this.ddlControlBoard.Name = "ddlControlBoard";
            this.ddlControlBoard.Size = new System.Drawing.Size(112, 21);
            this.ddlControlBoard.TabIndex = 4;
            this.ddlControlBoard.SelectionChangeCommitted += new System.EventHandler(this.ddlControlBoard_SelectionChangeCommitted);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(202, 16);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(77, 13);
            this.label2.TabIndex = 3;
            this.label2.Text = "Control Board:";
            // 
            // ddlPort
            // 
            this.ddlPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.ddlPort.FormattingEnabled = true;
            this.ddlPort.Location = new System.Drawing.Point(6, 32);
            this.ddlPort.Name = "ddlPort";
            this.ddlPort.Size = new System.Drawing.Size(112, 21);
            this.ddlPort.TabIndex = 1;
            this.ddlPort.SelectedIndexChanged += new System.EventHandler(this.ddlPort_SelectedIndexChanged);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(3, 16);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(55, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "Com Port:";
            // 
            // grpSend
            // 
            this.grpSend.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left)));
            this.grpSend.Controls.Add(this.chkTimer);
            this.grpSend.Controls.Add(this.chkPLDU);
            this.grpSend.Controls.Add(this.btnClearLog);
            this.grpSend.Controls.Add(this.btnSend11);
            this.grpSend.Controls.Add(this.btnSend10);
            this.grpSend.Controls.Add(this.btnSend9);
            this.grpSend.Controls.Add(this.btnSend8);
            this.grpSend.Controls.Add(this.btnSend7);
            this.grpSend.Controls.Add(this.btnSend6);
            this.grpSend.Controls.Add(this.btnSend5);
            this.grpSend.Controls.Add(this.btnSend4);
            this.grpSend.Controls.Add(this.btnSend3);
            this.grpSend.Controls.Add(this.btnSend2);
            this.grpSend.Controls.Add(this.btnSend1);
            this.grpSend.Controls.Add(this.btnSend0);
            this.grpSend.Controls.Add(this.txtSend11);
            this.grpSend.Controls.Add(this.txtSend10);
            this.grpSend.Controls.Add(this.txtSend9);
            this.grpSend.Controls.Add(this.txtSend8);
            this.grpSend.Controls.Add(this.txtSend7);
            this.grpSend.Controls.Add(this.txtSend6);
            this.grpSend.Controls.Add(this.txtSend5);
            this.grpSend.Controls.Add(this.txtSend4);
            this.grpSend.Controls.Add(this.txtSend3);
            this.grpSend.Controls.Add(this.txtSend2);
            this.grpSend.Controls.Add(this.txtSend1);
            this.grpSend.Controls.Add(this.txtSend0);
            this.grpSend.Location = new System.Drawing.Point(12, 86);
            this.grpSend.Name = "grpSend";
            this.grpSend.Size = new System.Drawing.Size(250, 393);
            this.grpSend.TabIndex = 1;
            this.grpSend.TabStop = false;
            this.grpSend.Text = "Send To Sensor";
            // 
            // chkTimer
            // 
            this.chkTimer.AutoSize = true;
            this.chkTimer.Location = new System.Drawing.Point(70, 331);
            this.chkTimer.Name = "chkTimer";
            this.chkTimer.Size = new System.Drawing.Size(174, 17);
            this.chkTimer.TabIndex = 25;
            this.chkTimer.Text = "Send Commands Every Second";
            this.chkTimer.UseVisualStyleBackColor = true;
            this.chkTimer.CheckedChanged += new System.EventHandler(this.chkTimer_CheckedChanged);
            // 
            // chkPLDU
            // 
            this.chkPLDU.AutoSize = true;
            this.chkPLDU.Checked = true;
            this.chkPLDU.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkPLDU.Location = new System.Drawing.Point(7, 331);
            this.chkPLDU.Name = "chkPLDU";
            this.chkPLDU.Size = new System.Drawing.Size(51, 17);
            this.chkPLDU.TabIndex = 24;
            this.chkPLDU.Text = "PLDU";
            this.chkPLDU.UseVisualStyleBackColor = true;
            // 
            // btnClearLog
            // 
            this.btnClearLog.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnClearLog.Location = new System.Drawing.Point(169, 364);
            this.btnClearLog.Name = "btnClearLog";
            this.btnClearLog.Size = new System.Drawing.Size(75, 23);
            this.btnClearLog.TabIndex = 4;
            this.btnClearLog.Text = "Clear Log";
            this.btnClearLog.UseVisualStyleBackColor = true;
            this.btnClearLog.Click += new System.EventHandler(this.btnClearLog_Click);
            // 
            // btnSend11
            // 
            this.btnSend11.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSend11.Location = new System.Drawing.Point(191, 303);
            this.btnSend11.Name = "btnSend11";
            this.btnSend11.Size = new System.Drawing.Size(53, 23);
            this.btnSend11.TabIndex = 23;
            this.btnSend11.Tag = "11";
            this.btnSend11.Text = "Send";
            this.btnSend11.UseVisualStyleBackColor = true;
            this.btnSend11.Click += new System.EventHandler(this.btnSend_Click);
            // 
            // btnSend10
            // 
            this.btnSend10.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSend10.Location = new System.Drawing.Point(191, 277);
            this.btnSend10.Name = "btnSend10";
            this.btnSend10.Size = new System.Drawing.Size(53, 23);
            this.btnSend10.TabIndex = 21;
            this.btnSend10.Tag = "10";
            this.btnSend10.Text = "Send";
            this.btnSend10.UseVisualStyleBackColor = true;
            this.btnSend10.Click += new System.EventHandler(this.btnSend_Click);
            // 
            // btnSend9
            // 
            this.btnSend9.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSend9.Location = new System.Drawing.Point(191, 251);
            this.btnSend9.Name = "btnSend9";
            this.btnSend9.Size = new System.Drawing.Size(53, 23);
            this.btnSend9.TabIndex = 19;
            this.btnSend9.Tag = "9";
            this.btnSend9.Text = "Send";
            this.btnSend9.UseVisualStyleBackColor = true;
            this.btnSend9.Click += new System.EventHandler(this.btnSend_Click);
            // 
            // btnSend8
            // 
            this.btnSend8.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSend8.Location = new System.Drawing.Point(191, 225);
            this.btnSend8.Name = "btnSend8";
            this.btnSend8.Size = new System.Drawing.Size(53, 23);
            this.btnSend8.TabIndex = 17;
            this.btnSend8.Tag = "8";
            this.btnSend8.Text = "Send";
            this.btnSend8.UseVisualStyleBackColor = true;
            this.btnSend8.Click += new System.EventHandler(this.btnSend_Click);
            // 
            // btnSend7
            // 
            this.btnSend7.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSend7.Location = new System.Drawing.Point(191, 199);
            this.btnSend7.Name = "btnSend7";
            this.btnSend7.Size = new System.Drawing.Size(53, 23);
            this.btnSend7.TabIndex = 15;
            this.btnSend7.Tag = "7";
            this.btnSend7.Text = "Send";
            this.btnSend7.UseVisualStyleBackColor = true;
            this.btnSend7.Click += new System.EventHandler(this.btnSend_Click);
            // 
            // btnSend6
            // 
            this.btnSend6.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSend6.Location = new System.Drawing.Point(191, 173);
            this.btnSend6.Name = "btnSend6";
            this.btnSend6.Size = new System.Drawing.Size(53, 23);
            this.btnSend6.TabIndex = 13;
            this.btnSend6.Tag = "6";
            this.btnSend6.Text = "Send";
            this.btnSend6.UseVisualStyleBackColor = true;
            this.btnSend6.Click += new System.EventHandler(this.btnSend_Click);
            // 
            // btnSend5
            // 
            this.btnSend5.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSend5.Location = new System.Drawing.Point(191, 147);
            this.btnSend5.Name = "btnSend5";
            this.btnSend5.Size = new System.Drawing.Size(53, 23);
            this.btnSend5.TabIndex = 11;
            this.btnSend5.Tag = "5";
            this.btnSend5.Text = "Send";
            this.btnSend5.UseVisualStyleBackColor = true;
            this.btnSend5.Click += new System.EventHandler(this.btnSend_Click);
            // 
            // btnSend4
            // 
            this.btnSend4.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSend4.Location = new System.Drawing.Point(191, 121);
            this.btnSend4.Name = "btnSend4";
            this.btnSend4.Size = new System.Drawing.Size(53, 23);
            this.btnSend4.TabIndex = 9;
            this.btnSend4.Tag = "4";
            this.btnSend4.Text = "Send";
            this.btnSend4.UseVisualStyleBackColor = true;
            this.btnSend4.Click += new System.EventHandler(this.btnSend_Click);
            // 
            // btnSend3
            // 
            this.btnSend3.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSend3.Location = new System.Drawing.Point(191, 95);
            this.btnSend3.Name = "btnSend3";
            this.btnSend3.Size = new System.Drawing.Size(53, 23);
            this.btnSend3.TabIndex = 7;
            this.btnSend3.Tag = "3";
            this.btnSend3.Text = "Send";
            this.btnSend3.UseVisualStyleBackColor = true;
            this.btnSend3.Click += new System.EventHandler(this.btnSend_Click);
            // 
            // btnSend2
            // 
            this.btnSend2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSend2.Location = new System.Drawing.Point(191, 69);
            this.btnSend2.Name = "btnSend2";
            this.btnSend2.Size = new System.Drawing.Size(53, 23);
            this.btnSend2.TabIndex = 5;
            this.btnSend2.Tag = "2";
            this.btnSend2.Text = "Send";
            this.btnSend2.UseVisualStyleBackColor = true;
            this.btnSend2.Click += new System.EventHandler(this.btnSend_Click);
            // 
            // btnSend1
            // 
            this.btnSend1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSend1.Location = new System.Drawing.Point(191, 43);
            this.btnSend1.Name = "btnSend1";
            this.btnSend1.Size = new System.Drawing.Size(53, 23);
            this.btnSend1.TabIndex = 3;
            this.btnSend1.Tag = "1";
            this.btnSend1.Text = "Send";
            this.btnSend1.UseVisualStyleBackColor = true;
            this.btnSend1.Click += new System.EventHandler(this.btnSend_Click);
            // 
            // btnSend0
            // 
            this.btnSend0.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSend0.Location = new System.Drawing.Point(191, 17);
            this.btnSend0.Name = "btnSend0";
            this.btnSend0.Size = new System.Drawing.Size(53, 23);
            this.btnSend0.TabIndex = 1;
            this.btnSend0.Tag = "0";
            this.btnSend0.Text = "Send";
            this.btnSend0.UseVisualStyleBackColor = true;
            this.btnSend0.Click += new System.EventHandler(this.btnSend_Click);
            // 
            // txtSend11
            // 
            this.txtSend11.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtSend11.Location = new System.Drawing.Point(6, 305);
            this.txtSend11.Name = "txtSend11";
            this.txtSend11.Size = new System.Drawing.Size(179, 20);
            this.txtSend11.TabIndex = 22;
            this.txtSend11.Tag = "11";
            this.txtSend11.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtSend_KeyPress);
            // 
            // txtSend10
            // 
            this.txtSend10.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtSend10.Location = new System.Drawing.Point(6, 279);
            this.txtSend10.Name = "txtSend10";
            this.txtSend10.Size = new System.Drawing.Size(179, 20);
            this.txtSend10.TabIndex = 20;
            this.txtSend10.Tag = "10";
            this.txtSend10.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtSend_KeyPress);
            // 
            // txtSend9
            // 
            this.txtSend9.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtSend9.Location = new System.Drawing.Point(6, 253);
            this.txtSend9.Name = "txtSend9";
            this.txtSend9.Size = new System.Drawing.Size(179, 20);
            this.txtSend9.TabIndex = 18;
            this.txtSend9.Tag = "9";
            this.txtSend9.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtSend_KeyPress);
            // 
            // txtSend8
            // 
            this.txtSend8.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtSend8.Location = new System.Drawing.Point(6, 227);
            this.txtSend8.Name = "txtSend8";
            this.txtSend8.Size = new System.Drawing.Size(179, 20);
            this.txtSend8.TabIndex = 16;
            this.txtSend8.Tag = "8";
            this.txtSend8.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtSend_KeyPress);
            // 
            // txtSend7
            // 
            this.txtSend7.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtSend7.Location = new System.Drawing.Point(6, 201);
            this.txtSend7.Name = "txtSend7";
            this.txtSend7.Size = new System.Drawing.Size(179, 20);
            this.txtSend7.TabIndex = 14;
            this.txtSend7.Tag = "7";
            this.txtSend7.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtSend_KeyPress);
            // 
            // txtSend6
            // 
            this.txtSend6.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtSend6.Location = new System.Drawing.Point(6, 175);
            this.txtSend6.Name = "txtSend6";
            this.txtSend6.Size = new System.Drawing.Size(179, 20);
            this.txtSend6.TabIndex = 12;
            this.txtSend6.Tag = "6";
            this.txtSend6.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtSend_KeyPress);
            // 
            // txtSend5
            // 
            this.txtSend5.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtSend5.Location = new System.Drawing.Point(6, 149);
            this.txtSend5.Name = "txtSend5";
            this.txtSend5.Size = new System.Drawing.Size(179, 20);
            this.txtSend5.TabIndex = 10;
            this.txtSend5.Tag = "5";
            this.txtSend5.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtSend_KeyPress);
            // 
            // txtSend4
            // 
            this.txtSend4.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtSend4.Location = new System.Drawing.Point(6, 123);
            this.txtSend4.Name = "txtSend4";
            this.txtSend4.Size = new System.Drawing.Size(179, 20);
            this.txtSend4.TabIndex = 8;
            this.txtSend4.Tag = "4";
            this.txtSend4.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtSend_KeyPress);
            // 
            // txtSend3
            // 
            this.txtSend3.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtSend3.Location = new System.Drawing.Point(6, 97);
            this.txtSend3.Name = "txtSend3";
            this.txtSend3.Size = new System.Drawing.Size(179, 20);
            this.txtSend3.TabIndex = 6;
            this.txtSend3.Tag = "3";
            this.txtSend3.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtSend_KeyPress);
            // 
            // txtSend2
            // 
            this.txtSend2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtSend2.Location = new System.Drawing.Point(6, 71);
            this.txtSend2.Name = "txtSend2";
            this.txtSend2.Size = new System.Drawing.Size(179, 20);
            this.txtSend2.TabIndex = 4;
            this.txtSend2.Tag = "2";
            this.txtSend2.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtSend_KeyPress);
            // 
            // txtSend1
            // 
            this.txtSend1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtSend1.Location = new System.Drawing.Point(6, 45);
            this.txtSend1.Name = "txtSend1";
            this.txtSend1.Size = new System.Drawing.Size(179, 20);
            this.txtSend1.TabIndex = 2;
            this.txtSend1.Tag = "1";
            this.txtSend1.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtSend_KeyPress);
            // 
            // txtSend0
            // 
            this.txtSend0.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtSend0.Location = new System.Drawing.Point(6, 19);
            this.txtSend0.Name = "txtSend0";
            this.txtSend0.Size = new System.Drawing.Size(179, 20);
            this.txtSend0.TabIndex = 0;
            this.txtSend0.Tag = "0";
            this.txtSend0.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtSend_KeyPress);
            // 
            // grpReceive
            // 
            this.grpReceive.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.grpReceive.Controls.Add(this.txtLog);
            this.grpReceive.Location = new System.Drawing.Point(268, 86);
            this.grpReceive.Name = "grpReceive";
            this.grpReceive.Size = new System.Drawing.Size(336, 393);
            this.grpReceive.TabIndex = 2;
            this.grpReceive.TabStop = false;
            this.grpReceive.Text = "Sensor Log:";
            // 
            // txtLog
            // 
            this.txtLog.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtLog.BackColor = System.Drawing.SystemColors.Window;
            this.txtLog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtLog.Location = new System.Drawing.Point(6, 19);
            this.txtLog.Name = "txtLog";
            this.txtLog.ReadOnly = true;
            this.txtLog.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical;
            this.txtLog.Size = new System.Drawing.Size(324, 368);
            this.txtLog.TabIndex = 0;
            this.txtLog.Text = "";
            // 
            // statusStrip1
            // 
            this.statusStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.lblStatus});
            this.statusStrip1.Location = new System.Drawing.Point(0, 482);
            this.statusStrip1.Name = "statusStrip1";
            this.statusStrip1.Size = new System.Drawing.Size(616, 22);
            this.statusStrip1.TabIndex = 3;
            this.statusStrip1.Text = "statusStrip1";
            // 
            // lblStatus
            // 
            this.lblStatus.Name = "lblStatus";
            this.lblStatus.Size = new System.Drawing.Size(42, 17);
            this.lblStatus.Text = "Ready.";
            // 
            // emulator
            // 
            this.emulator.Connected += new System.EventHandler<RenriRel.DeviceEmulator.ConnectionEventArgs>(this.emulator_Connected);
            this.emulator.ConnectionFailed += new System.EventHandler<RenriRel.DeviceEmulator.ConnectionEventArgs>(this.emulator_ConnectionFailed);
            this.emulator.Disconnected += new System.EventHandler<RenriRel.DeviceEmulator.ConnectionEventArgs>(this.emulator_Disconnected);
            this.emulator.DeviceCheck += new System.EventHandler<System.EventArgs>(this.emulator_DeviceCheck);
            this.emulator.DataReceived += new System.EventHandler<RenriRel.DeviceEmulator.DataReceivedEventArgs>(this.emulator_DataReceived);
            this.emulator.CommandReceived += new System.EventHandler<RenriRel.DeviceEmulator.DataReceivedEventArgs>(this.emulator_CommandReceived);
            // 
            // timerSend
            // 
            this.timerSend.Interval = 1000;
            this.timerSend.Tick += new System.EventHandler(this.timerSend_Tick);
            // 
            // notifyEmulator
            // 
            this.notifyEmulator.ContextMenuStrip = this.cntxtNotify;
            this.notifyEmulator.Icon = ((System.Drawing.Icon)(resources.GetObject("notifyEmulator.Icon")));
            this.notifyEmulator.Text = "Roborun Device Emulator";
            this.notifyEmulator.Visible = true;
            this.notifyEmulator.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.notifyEmulator_MouseDoubleClick);
            // 
            // cntxtNotify
            // 
            this.cntxtNotify.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuShowEmulator,
            this.toolStripMenuItem1,
            this.mnuCloseEmulator});
            this.cntxtNotify.Name = "cntxtNotify";
            this.cntxtNotify.Size = new System.Drawing.Size(146, 54);
            // 
            // mnuShowEmulator
            // 
            this.mnuShowEmulator.Name = "mnuShowEmulator";
            this.mnuShowEmulator.Size = new System.Drawing.Size(145, 22);
            this.mnuShowEmulator.Text = "&Show Emulator";
            this.mnuShowEmulator.Click += new System.EventHandler(this.mnuShowEmulator_Click);
            // 
            // toolStripMenuItem1
            // 
            this.toolStripMenuItem1.Name = "toolStripMenuItem1";
            this.toolStripMenuItem1.Size = new System.Drawing.Size(142, 6);
            // 
            // mnuCloseEmulator
            // 
            this.mnuCloseEmulator.Name = "mnuCloseEmulator";
            this.mnuCloseEmulator.Size = new System.Drawing.Size(145, 22);
            this.mnuCloseEmulator.Text = "&Close Emulator";
            this.mnuCloseEmulator.Click += new System.EventHandler(this.mnuCloseEmulator_Click);
            // 
            // timerChart
            // 
            this.timerChart.Tick += new System.EventHandler(this.timerChart_Tick);
            // 
            // EmulatorForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(616, 504);
            this.Controls.Add(this.statusStrip1);
            this.Controls.Add(this.grpReceive);
            this.Controls.Add(this.grpSend);
            this.Controls.Add(this.grpConfigurations);
            this.Name = "EmulatorForm";
            this.Text = "Emulator";
            this.WindowState = System.Windows.Forms.FormWindowState.Minimized;
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmEmulator_FormClosing);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmEmulator_FormClosed);
            this.Load += new System.EventHandler(this.frmEmulator_Load);
            this.grpConfigurations.ResumeLayout(false);
            this.grpConfigurations.PerformLayout();
            this.grpSend.ResumeLayout(false);
            this.grpSend.PerformLayout();
            this.grpReceive.ResumeLayout(false);
            this.statusStrip1.ResumeLayout(false);
            this.statusStrip1.PerformLayout();
            this.cntxtNotify.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        private System.Windows.Forms.GroupBox grpConfigurations;
        private System.Windows.Forms.ComboBox ddlPowerBoard;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.ComboBox ddlControlBoard;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.ComboBox ddlPort;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Button btnConnect;
        private System.Windows.Forms.CheckBox chkEmulate;
        private System.Windows.Forms.GroupBox grpSend;
        private System.Windows.Forms.GroupBox grpReceive;
        private System.Windows.Forms.StatusStrip statusStrip1;
        private System.Windows.Forms.ToolStripStatusLabel lblStatus;
        private System.Windows.Forms.TextBox txtSend0;
        private System.Windows.Forms.Button btnSend0;
        private System.Windows.Forms.RichTextBox txtLog;
        private System.Windows.Forms.Button btnSend2;
        private System.Windows.Forms.Button btnSend1;
        private System.Windows.Forms.TextBox txtSend2;
        private System.Windows.Forms.TextBox txtSend1;
        private System.Windows.Forms.Button btnSend8;
        private System.Windows.Forms.Button btnSend7;
        private System.Windows.Forms.Button btnSend6;
        private System.Windows.Forms.Button btnSend5;
        private System.Windows.Forms.Button btnSend4;
        private System.Windows.Forms.Button btnSend3;
        private System.Windows.Forms.TextBox txtSend8;
        private System.Windows.Forms.TextBox txtSend7;
        private System.Windows.Forms.TextBox txtSend6;
        private System.Windows.Forms.TextBox txtSend5;
        private System.Windows.Forms.TextBox txtSend4;
        private System.Windows.Forms.TextBox txtSend3;
        private System.Windows.Forms.Button btnSend11;
        private System.Windows.Forms.Button btnSend10;
        private System.Windows.Forms.Button btnSend9;
        private System.Windows.Forms.TextBox txtSend11;
        private System.Windows.Forms.TextBox txtSend10;
        private System.Windows.Forms.TextBox txtSend9;
        private RoborunEmulator emulator;
        private System.Windows.Forms.Button btnClearLog;
        private System.Windows.Forms.CheckBox chkPLDU;
        private System.Windows.Forms.CheckBox chkTimer;
        private System.Windows.Forms.Timer timerSend;
        private System.Windows.Forms.NotifyIcon notifyEmulator;
        private System.Windows.Forms.ContextMenuStrip cntxtNotify;
        private System.Windows.Forms.ToolStripMenuItem mnuShowEmulator;
        private System.Windows.Forms.ToolStripSeparator toolStripMenuItem1;
        private System.Windows.Forms.ToolStripMenuItem mnuCloseEmulator;
        private System.Windows.Forms.Timer timerChart;
    }
}
