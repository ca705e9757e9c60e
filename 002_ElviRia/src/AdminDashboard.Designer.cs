namespace ElviRia
{
    partial class AdminDashboard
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AdminDashboard));
            this.imageListCbx = new System.Windows.Forms.ImageList(this.components);
            this.checkBoxDateFilter = new System.Windows.Forms.CheckBox();
            this.dateTo = new System.Windows.Forms.DateTimePicker();
            this.label2 = new System.Windows.Forms.Label();
            this.dateFrom = new System.Windows.Forms.DateTimePicker();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.rbtnCalendar = new System.Windows.Forms.RadioButton();
            this.radioButtonEml = new System.Windows.Forms.RadioButton();
            this.rbtnContacts = new System.Windows.Forms.RadioButton();
            this.radioButtonMbox = new System.Windows.Forms.RadioButton();
            this.radioButtonMsg = new System.Windows.Forms.RadioButton();
            this.radioButtonPst = new System.Windows.Forms.RadioButton();
            this.label4 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.groupBox4 = new System.Windows.Forms.GroupBox();
            this.Browse = new System.Windows.Forms.PictureBox();
            this.DestinationPath = new System.Windows.Forms.TextBox();
            this.groupDateFilter = new System.Windows.Forms.GroupBox();
            this.rbtnSingle = new System.Windows.Forms.RadioButton();
            this.rbtnDifferent = new System.Windows.Forms.RadioButton();
            this.btnCancel = new System.Windows.Forms.Button();
            this.groupBoxConversionOption = new System.Windows.Forms.GroupBox();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.LoadImage = new System.Windows.Forms.PictureBox();
            this.treeViewExport = new System.Windows.Forms.TreeView();
            this.imageListTree = new System.Windows.Forms.ImageList(this.components);
            this.btnExport = new System.Windows.Forms.Button();
            this.folderBrowserDialog = new System.Windows.Forms.FolderBrowserDialog();
            this.linkLabelWebsite = new System.Windows.Forms.LinkLabel();
            this.toolStripLiveChat = new System.Windows.Forms.ToolStripButton();
            this.toolStripFeedback = new System.Windows.Forms.ToolStripButton();
            this.toolStripBuy = new System.Windows.Forms.ToolStripButton();
            this.toolStripActivate = new System.Windows.Forms.ToolStripButton();
            this.toolStripTop = new System.Windows.Forms.ToolStrip();
            this.menuStrip1 = new System.Windows.Forms.MenuStrip();
            this.fileToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.exitToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.helpToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.aboutUsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.offlineActivationToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.softwareGuideToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.groupBox1.SuspendLayout();
            this.groupBox4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.Browse)).BeginInit();
            this.groupDateFilter.SuspendLayout();
            this.groupBoxConversionOption.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.LoadImage)).BeginInit();
            this.toolStripTop.SuspendLayout();
            this.menuStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // imageListCbx
            // 
            this.imageListCbx.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageListCbx.ImageStream")));
            this.imageListCbx.TransparentColor = System.Drawing.Color.Transparent;
            this.imageListCbx.Images.SetKeyName(0, "contacts-hover.png");
            this.imageListCbx.Images.SetKeyName(1, "calendar-1.png");
            this.imageListCbx.Images.SetKeyName(2, "Unread.png");
            // 
            // checkBoxDateFilter
            // 
            this.checkBoxDateFilter.AutoSize = true;
            this.checkBoxDateFilter.Location = new System.Drawing.Point(12, 0);
            this.checkBoxDateFilter.Name = "checkBoxDateFilter";
            this.checkBoxDateFilter.Size = new System.Drawing.Size(15, 14);
            this.checkBoxDateFilter.TabIndex = 5;
            this.checkBoxDateFilter.UseVisualStyleBackColor = true;
            // 
            // dateTo
            // 
            this.dateTo.Location = new System.Drawing.Point(373, 42);
            this.dateTo.Name = "dateTo";
            this.dateTo.Size = new System.Drawing.Size(200, 20);
            this.dateTo.TabIndex = 3;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label2.Location = new System.Drawing.Point(331, 46);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(31, 13);
            this.label2.TabIndex = 2;
            this.label2.Text = "TO : ";
            // 
            // dateFrom
            // 
            this.dateFrom.Location = new System.Drawing.Point(67, 41);
            this.dateFrom.Name = "dateFrom";
            this.dateFrom.Size = new System.Drawing.Size(200, 20);
            this.dateFrom.TabIndex = 1;
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.rbtnCalendar);
            this.groupBox1.Controls.Add(this.radioButtonEml);
            this.groupBox1.Controls.Add(this.rbtnContacts);
            this.groupBox1.Controls.Add(this.radioButtonMbox);
            this.groupBox1.Controls.Add(this.radioButtonMsg);
            this.groupBox1.Controls.Add(this.radioButtonPst);
            this.groupBox1.Location = new System.Drawing.Point(15, 17);
            this.groupBox1.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Padding = new System.Windows.Forms.Padding(4, 3, 4, 3);
            this.groupBox1.Size = new System.Drawing.Size(596, 128);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = " Select Export Option";
            // 
            // rbtnCalendar
            // 
            this.rbtnCalendar.AutoSize = true;
            this.rbtnCalendar.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F);
            this.rbtnCalendar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.rbtnCalendar.ImageIndex = 1;
            this.rbtnCalendar.ImageList = this.imageListCbx;
            this.rbtnCalendar.Location = new System.Drawing.Point(304, 95);
            this.rbtnCalendar.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            this.rbtnCalendar.MinimumSize = new System.Drawing.Size(200, 27);
            this.rbtnCalendar.Name = "rbtnCalendar";
            this.rbtnCalendar.Size = new System.Drawing.Size(200, 27);
            this.rbtnCalendar.TabIndex = 4;
            this.rbtnCalendar.Text = "Calendar Only (.ics)";
            this.rbtnCalendar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.rbtnCalendar.UseVisualStyleBackColor = true;
            this.rbtnCalendar.CheckedChanged += new System.EventHandler(this.rbtnCalendar_CheckedChanged);
            // 
            // radioButtonEml
            // 
            this.radioButtonEml.AutoSize = true;
            this.radioButtonEml.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F);
            this.radioButtonEml.ImageIndex = 2;
            this.radioButtonEml.ImageList = this.imageListCbx;
            this.radioButtonEml.Location = new System.Drawing.Point(304, 62);
            this.radioButtonEml.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            this.radioButtonEml.MinimumSize = new System.Drawing.Size(130, 27);
            this.radioButtonEml.Name = "radioButtonEml";
            this.radioButtonEml.Size = new System.Drawing.Size(130, 27);
            this.radioButtonEml.TabIndex = 2;
            this.radioButtonEml.Text = "EML (.eml)";
            this.radioButtonEml.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.radioButtonEml.UseVisualStyleBackColor = true;
            this.radioButtonEml.CheckedChanged += new System.EventHandler(this.radioButtonEml_CheckedChanged);
            // 
            // rbtnContacts
            // 
            this.rbtnContacts.AutoSize = true;
            this.rbtnContacts.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F);
            this.rbtnContacts.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.rbtnContacts.ImageIndex = 0;
            this.rbtnContacts.ImageList = this.imageListCbx;
            this.rbtnContacts.Location = new System.Drawing.Point(27, 95);
            this.rbtnContacts.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            this.rbtnContacts.MinimumSize = new System.Drawing.Size(200, 27);
            this.rbtnContacts.Name = "rbtnContacts";
            this.rbtnContacts.Size = new System.Drawing.Size(200, 27);
            this.rbtnContacts.TabIndex = 3;
            this.rbtnContacts.Text = "Contacts Only (.vcf)";
            this.rbtnContacts.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.rbtnContacts.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.rbtnContacts.UseVisualStyleBackColor = true;
            this.rbtnContacts.CheckedChanged += new System.EventHandler(this.rbtnContacts_CheckedChanged);
            // 
            // radioButtonMbox
            // 
            this.radioButtonMbox.AutoSize = true;
            this.radioButtonMbox.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F);
            this.radioButtonMbox.ImageIndex = 2;
            this.radioButtonMbox.ImageList = this.imageListCbx;
            this.radioButtonMbox.Location = new System.Drawing.Point(304, 28);
            this.radioButtonMbox.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            this.radioButtonMbox.MinimumSize = new System.Drawing.Size(160, 27);
            this.radioButtonMbox.Name = "radioButtonMbox";
            this.radioButtonMbox.Size = new System.Drawing.Size(160, 27);
            this.radioButtonMbox.TabIndex = 1;
            this.radioButtonMbox.Text = "MBOX (.mbox)";
            this.radioButtonMbox.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.radioButtonMbox.UseVisualStyleBackColor = true;
            this.radioButtonMbox.CheckedChanged += new System.EventHandler(this.radioButtonMbox_CheckedChanged);
            // 
            // radioButtonMsg
            // 
            this.radioButtonMsg.AutoSize = true;
            this.radioButtonMsg.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F);
            this.radioButtonMsg.ImageIndex = 2;
            this.radioButtonMsg.ImageList = this.imageListCbx;
            this.radioButtonMsg.Location = new System.Drawing.Point(27, 62);
            this.radioButtonMsg.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            this.radioButtonMsg.MinimumSize = new System.Drawing.Size(130, 27);
            this.radioButtonMsg.Name = "radioButtonMsg";
            this.radioButtonMsg.Size = new System.Drawing.Size(130, 27);
            this.radioButtonMsg.TabIndex = 0;
            this.radioButtonMsg.Text = "MSG (.msg)";
            this.radioButtonMsg.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.radioButtonMsg.UseVisualStyleBackColor = true;
            this.radioButtonMsg.CheckedChanged += new System.EventHandler(this.radioButtonMsg_CheckedChanged);
            // 
            // radioButtonPst
            // 
            this.radioButtonPst.AutoSize = true;
            this.radioButtonPst.Checked = true;
            this.radioButtonPst.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F);
            this.radioButtonPst.ImageIndex = 2;
            this.radioButtonPst.ImageList = this.imageListCbx;
            this.radioButtonPst.Location = new System.Drawing.Point(27, 28);
            this.radioButtonPst.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            this.radioButtonPst.MinimumSize = new System.Drawing.Size(240, 27);
            this.radioButtonPst.Name = "radioButtonPst";
            this.radioButtonPst.Size = new System.Drawing.Size(242, 27);
            this.radioButtonPst.TabIndex = 0;
            this.radioButtonPst.TabStop = true;
            this.radioButtonPst.Text = "PST ( Microsoft Outlook (.pst) )";
            this.radioButtonPst.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.radioButtonPst.UseVisualStyleBackColor = true;
            this.radioButtonPst.CheckedChanged += new System.EventHandler(this.radioButtonPst_CheckedChanged);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(11, 48);
            this.label4.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(118, 13);
            this.label4.TabIndex = 0;
            this.label4.Text = "Select Destination Path";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.label1.Location = new System.Drawing.Point(13, 44);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(47, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "FROM : ";
            // 
            // groupBox4
            // 
            this.groupBox4.Controls.Add(this.Browse);
            this.groupBox4.Controls.Add(this.DestinationPath);
            this.groupBox4.Controls.Add(this.label4);
            this.groupBox4.Location = new System.Drawing.Point(17, 372);
            this.groupBox4.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Padding = new System.Windows.Forms.Padding(4, 3, 4, 3);
            this.groupBox4.Size = new System.Drawing.Size(594, 100);
            this.groupBox4.TabIndex = 1;
            this.groupBox4.TabStop = false;
            this.groupBox4.Text = "Destination Path";
            // 
            // Browse
            // 
            this.Browse.Image = ((System.Drawing.Image)(resources.GetObject("Browse.Image")));
            this.Browse.Location = new System.Drawing.Point(541, 30);
            this.Browse.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            this.Browse.Name = "Browse";
            this.Browse.Size = new System.Drawing.Size(48, 46);
            this.Browse.TabIndex = 2;
            this.Browse.TabStop = false;
            this.Browse.Click += new System.EventHandler(this.Browse_Click);
            this.Browse.MouseEnter += new System.EventHandler(this.Browse_MouseEnter);
            this.Browse.MouseLeave += new System.EventHandler(this.Browse_MouseLeave);
            // 
            // DestinationPath
            // 
            this.DestinationPath.BackColor = System.Drawing.Color.White;
            this.DestinationPath.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F);
            this.DestinationPath.Location = new System.Drawing.Point(134, 43);
            this.DestinationPath.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            this.DestinationPath.Name = "DestinationPath";
            this.DestinationPath.ReadOnly = true;
            this.DestinationPath.Size = new System.Drawing.Size(392, 23);
            this.DestinationPath.TabIndex = 1;
            // 
            // groupDateFilter
            // 
            this.groupDateFilter.Controls.Add(this.checkBoxDateFilter);
            this.groupDateFilter.Controls.Add(this.dateTo);
            this.groupDateFilter.Controls.Add(this.label2);
            this.groupDateFilter.Controls.Add(this.dateFrom);
            this.groupDateFilter.Controls.Add(this.label1);
            this.groupDateFilter.Location = new System.Drawing.Point(15, 265);
            this.groupDateFilter.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            this.groupDateFilter.Name = "groupDateFilter";
            this.groupDateFilter.Padding = new System.Windows.Forms.Padding(4, 3, 4, 3);
            this.groupDateFilter.Size = new System.Drawing.Size(596, 87);
            this.groupDateFilter.TabIndex = 14;
            this.groupDateFilter.TabStop = false;
            this.groupDateFilter.Text = "       Filter By Date";
            // 
            // rbtnSingle
            // 
            this.rbtnSingle.AutoSize = true;
            this.rbtnSingle.Checked = true;
            this.rbtnSingle.Location = new System.Drawing.Point(26, 23);
            this.rbtnSingle.Name = "rbtnSingle";
            this.rbtnSingle.Size = new System.Drawing.Size(194, 17);
            this.rbtnSingle.TabIndex = 0;
            this.rbtnSingle.TabStop = true;
            this.rbtnSingle.Text = "Create Single MBOX For All Folders.";
            this.rbtnSingle.UseVisualStyleBackColor = true;
            // 
            // rbtnDifferent
            // 
            this.rbtnDifferent.AutoSize = true;
            this.rbtnDifferent.Location = new System.Drawing.Point(26, 55);
            this.rbtnDifferent.Name = "rbtnDifferent";
            this.rbtnDifferent.Size = new System.Drawing.Size(217, 17);
            this.rbtnDifferent.TabIndex = 0;
            this.rbtnDifferent.Text = "Craete Seperate MBOX For Each Folder.";
            this.rbtnDifferent.UseVisualStyleBackColor = true;
            // 
            // btnCancel
            // 
            this.btnCancel.BackColor = System.Drawing.Color.White;
            this.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnCancel.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnCancel.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(67)))), ((int)(((byte)(130)))), ((int)(((byte)(197)))));
            this.btnCancel.Location = new System.Drawing.Point(350, 489);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(105, 31);
            this.btnCancel.TabIndex = 16;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.UseVisualStyleBackColor = false;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            this.btnCancel.MouseEnter += new System.EventHandler(this.btnCancel_MouseEnter);
            this.btnCancel.MouseLeave += new System.EventHandler(this.btnCancel_MouseLeave);
            // 
            // groupBoxConversionOption
            // 
            this.groupBoxConversionOption.Controls.Add(this.rbtnSingle);
            this.groupBoxConversionOption.Controls.Add(this.rbtnDifferent);
            this.groupBoxConversionOption.Enabled = false;
            this.groupBoxConversionOption.Location = new System.Drawing.Point(15, 157);
            this.groupBoxConversionOption.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            this.groupBoxConversionOption.Name = "groupBoxConversionOption";
            this.groupBoxConversionOption.Padding = new System.Windows.Forms.Padding(4, 3, 4, 3);
            this.groupBoxConversionOption.Size = new System.Drawing.Size(596, 89);
            this.groupBoxConversionOption.TabIndex = 14;
            this.groupBoxConversionOption.TabStop = false;
            this.groupBoxConversionOption.Text = "MBOX Conversion Options";
            // 
            // splitContainer1
            // 
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            this.splitContainer1.IsSplitterFixed = true;
            this.splitContainer1.Location = new System.Drawing.Point(0, 59);
            this.splitContainer1.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            this.splitContainer1.Name = "splitContainer1";
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.LoadImage);
            this.splitContainer1.Panel1.Controls.Add(this.treeViewExport);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.BackColor = System.Drawing.Color.White;
            this.splitContainer1.Panel2.Controls.Add(this.btnCancel);
            this.splitContainer1.Panel2.Controls.Add(this.btnExport);
            this.splitContainer1.Panel2.Controls.Add(this.groupBoxConversionOption);
            this.splitContainer1.Panel2.Controls.Add(this.groupDateFilter);
            this.splitContainer1.Panel2.Controls.Add(this.groupBox4);
            this.splitContainer1.Panel2.Controls.Add(this.groupBox1);
            this.splitContainer1.Size = new System.Drawing.Size(979, 530);
            this.splitContainer1.SplitterDistance = 350;
            this.splitContainer1.TabIndex = 7;
            // 
            // LoadImage
            // 
            this.LoadImage.BackColor = System.Drawing.Color.White;
            this.LoadImage.Image = global::ElviRia.Properties.Resources.loading;
            this.LoadImage.Location = new System.Drawing.Point(105, 229);
            this.LoadImage.Name = "LoadImage";
            this.LoadImage.Size = new System.Drawing.Size(168, 39);
            this.LoadImage.TabIndex = 20;
            this.LoadImage.TabStop = false;
            this.LoadImage.Visible = false;
            // 
            // treeViewExport
            // 
            this.treeViewExport.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.treeViewExport.CheckBoxes = true;
            this.treeViewExport.Dock = System.Windows.Forms.DockStyle.Fill;
            this.treeViewExport.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.treeViewExport.ImageIndex = 0;
            this.treeViewExport.ImageList = this.imageListTree;
            this.treeViewExport.Location = new System.Drawing.Point(0, 0);
            this.treeViewExport.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            this.treeViewExport.Name = "treeViewExport";
            this.treeViewExport.SelectedImageIndex = 1;
            this.treeViewExport.ShowNodeToolTips = true;
            this.treeViewExport.Size = new System.Drawing.Size(350, 530);
            this.treeViewExport.TabIndex = 0;
            this.treeViewExport.AfterCheck += new System.Windows.Forms.TreeViewEventHandler(this.treeViewExport_AfterCheck);
            // 
            // imageListTree
            // 
            this.imageListTree.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageListTree.ImageStream")));
            this.imageListTree.TransparentColor = System.Drawing.Color.Transparent;
            this.imageListTree.Images.SetKeyName(0, "office-365-icon .png");
            this.imageListTree.Images.SetKeyName(1, "mailbox.png");
            // 
            // btnExport
            // 
            this.btnExport.BackColor = System.Drawing.Color.White;
            this.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnExport.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnExport.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(67)))), ((int)(((byte)(130)))), ((int)(((byte)(197)))));
            this.btnExport.Image = ((System.Drawing.Image)(resources.GetObject("btnExport.Image")));
            this.btnExport.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnExport.Location = new System.Drawing.Point(506, 489);
            this.btnExport.Name = "btnExport";
            this.btnExport.Size = new System.Drawing.Size(105, 31);
            this.btnExport.TabIndex = 16;
            this.btnExport.Text = "Export";
            this.btnExport.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnExport.UseVisualStyleBackColor = false;
            this.btnExport.Click += new System.EventHandler(this.btnExport_Click);
            this.btnExport.MouseEnter += new System.EventHandler(this.btnExport_MouseEnter);
            this.btnExport.MouseLeave += new System.EventHandler(this.btnExport_MouseLeave);
            // 
            // linkLabelWebsite
            // 
            this.linkLabelWebsite.ActiveLinkColor = System.Drawing.Color.Transparent;
            this.linkLabelWebsite.AutoSize = true;
            this.linkLabelWebsite.Font = new System.Drawing.Font("Microsoft Sans Serif", 20.25F);
            this.linkLabelWebsite.Image = ((System.Drawing.Image)(resources.GetObject("linkLabelWebsite.Image")));
            this.linkLabelWebsite.LinkColor = System.Drawing.Color.WhiteSmoke;
            this.linkLabelWebsite.Location = new System.Drawing.Point(821, 24);
            this.linkLabelWebsite.Name = "linkLabelWebsite";
            this.linkLabelWebsite.Size = new System.Drawing.Size(154, 31);
            this.linkLabelWebsite.TabIndex = 15;
            this.linkLabelWebsite.TabStop = true;
            this.linkLabelWebsite.Text = "                    ";
            this.linkLabelWebsite.VisitedLinkColor = System.Drawing.Color.Transparent;
            this.linkLabelWebsite.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.linkLabelWebsite_LinkClicked);
            // 
            // toolStripLiveChat
            // 
            this.toolStripLiveChat.Image = ((System.Drawing.Image)(resources.GetObject("toolStripLiveChat.Image")));
            this.toolStripLiveChat.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripLiveChat.Name = "toolStripLiveChat";
            this.toolStripLiveChat.Size = new System.Drawing.Size(88, 32);
            this.toolStripLiveChat.Text = "Live Chat";
            this.toolStripLiveChat.Click += new System.EventHandler(this.toolStripLiveChat_Click);
            // 
            // toolStripFeedback
            // 
            this.toolStripFeedback.Image = ((System.Drawing.Image)(resources.GetObject("toolStripFeedback.Image")));
            this.toolStripFeedback.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripFeedback.Name = "toolStripFeedback";
            this.toolStripFeedback.Size = new System.Drawing.Size(89, 32);
            this.toolStripFeedback.Text = "Feedback";
            this.toolStripFeedback.Click += new System.EventHandler(this.toolStripFeedback_Click);
            // 
            // toolStripBuy
            // 
            this.toolStripBuy.Image = global::ElviRia.Properties.Resources.buy_now;
            this.toolStripBuy.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripBuy.Name = "toolStripBuy";
            this.toolStripBuy.Size = new System.Drawing.Size(87, 32);
            this.toolStripBuy.Text = "Buy Now";
            this.toolStripBuy.Click += new System.EventHandler(this.toolStripBuy_Click);
            // 
            // toolStripActivate
            // 
            this.toolStripActivate.Image = ((System.Drawing.Image)(resources.GetObject("toolStripActivate.Image")));
            this.toolStripActivate.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripActivate.Name = "toolStripActivate";
            this.toolStripActivate.Size = new System.Drawing.Size(82, 32);
            this.toolStripActivate.Text = "Activate";
            this.toolStripActivate.Click += new System.EventHandler(this.toolStripActivate_Click);
            // 
            // toolStripTop
            // 
            this.toolStripTop.ImageScalingSize = new System.Drawing.Size(28, 28);
            this.toolStripTop.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripLiveChat,
            this.toolStripFeedback,
            this.toolStripBuy,
            this.toolStripActivate});
            this.toolStripTop.Location = new System.Drawing.Point(0, 24);
            this.toolStripTop.Name = "toolStripTop";
            this.toolStripTop.Size = new System.Drawing.Size(979, 35);
            this.toolStripTop.TabIndex = 6;
            this.toolStripTop.Text = "toolStrip1";
            // 
            // menuStrip1
            // 
            this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.fileToolStripMenuItem,
            this.helpToolStripMenuItem});
            this.menuStrip1.Location = new System.Drawing.Point(0, 0);
            this.menuStrip1.Name = "menuStrip1";
            this.menuStrip1.Size = new System.Drawing.Size(979, 24);
            this.menuStrip1.TabIndex = 16;
            this.menuStrip1.Text = "menuStrip1";
            // 
            // fileToolStripMenuItem
            // 
            this.fileToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.exitToolStripMenuItem});
            this.fileToolStripMenuItem.Name = "fileToolStripMenuItem";
            this.fileToolStripMenuItem.Size = new System.Drawing.Size(37, 20);
            this.fileToolStripMenuItem.Text = "File";
            // 
            // exitToolStripMenuItem
            // 
            this.exitToolStripMenuItem.Image = global::ElviRia.Properties.Resources.exit;
            this.exitToolStripMenuItem.Name = "exitToolStripMenuItem";
            this.exitToolStripMenuItem.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.F4 | System.Windows.Forms.Keys.Alt)));
            this.exitToolStripMenuItem.Size = new System.Drawing.Size(134, 22);
            this.exitToolStripMenuItem.Text = "Exit";
            this.exitToolStripMenuItem.Click += new System.EventHandler(this.exitToolStripMenuItem_Click);
            // 
            // helpToolStripMenuItem
            // 
            this.helpToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.aboutUsToolStripMenuItem,
            this.offlineActivationToolStripMenuItem,
            this.softwareGuideToolStripMenuItem});
            this.helpToolStripMenuItem.Name = "helpToolStripMenuItem";
            this.helpToolStripMenuItem.Size = new System.Drawing.Size(44, 20);
            this.helpToolStripMenuItem.Text = "Help";
            // 
            // aboutUsToolStripMenuItem
            // 
            this.aboutUsToolStripMenuItem.Image = ((System.Drawing.Image)(resources.GetObject("aboutUsToolStripMenuItem.Image")));
            this.aboutUsToolStripMenuItem.Name = "aboutUsToolStripMenuItem";
            this.aboutUsToolStripMenuItem.Size = new System.Drawing.Size(167, 22);
            this.aboutUsToolStripMenuItem.Text = "About us";
            this.aboutUsToolStripMenuItem.Click += new System.EventHandler(this.aboutUsToolStripMenuItem_Click);
            // 
            // offlineActivationToolStripMenuItem
            // 
            this.offlineActivationToolStripMenuItem.Image = ((System.Drawing.Image)(resources.GetObject("offlineActivationToolStripMenuItem.Image")));
            this.offlineActivationToolStripMenuItem.Name = "offlineActivationToolStripMenuItem";
            this.offlineActivationToolStripMenuItem.Size = new System.Drawing.Size(167, 22);
            this.offlineActivationToolStripMenuItem.Text = "Offline Activation";
            this.offlineActivationToolStripMenuItem.Click += new System.EventHandler(this.offlineActivationToolStripMenuItem_Click);
            // 
            // softwareGuideToolStripMenuItem
            // 
            this.softwareGuideToolStripMenuItem.Image = ((System.Drawing.Image)(resources.GetObject("softwareGuideToolStripMenuItem.Image")));
            this.softwareGuideToolStripMenuItem.Name = "softwareGuideToolStripMenuItem";
            this.softwareGuideToolStripMenuItem.Size = new System.Drawing.Size(167, 22);
            this.softwareGuideToolStripMenuItem.Text = "Software Guide";
            this.softwareGuideToolStripMenuItem.Click += new System.EventHandler(this.softwareGuideToolStripMenuItem_Click);
            // 
            // AdminDashboard
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(979, 589);
            this.Controls.Add(this.linkLabelWebsite);
            this.Controls.Add(this.splitContainer1);
            this.Controls.Add(this.toolStripTop);
            this.Controls.Add(this.menuStrip1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MainMenuStrip = this.menuStrip1;
            this.MaximizeBox = false;
            this.MaximumSize = new System.Drawing.Size(995, 628);
            this.MinimumSize = new System.Drawing.Size(995, 628);
            this.Name = "AdminDashboard";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "NordeLix Office 365 Backup Tool";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.AdminDashboard_FormClosing);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.AdminDashboard_FormClosed);
            this.Load += new System.EventHandler(this.AdminDashboard_Load);
            this.Shown += new System.EventHandler(this.AdminDashboard_Shown);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.groupBox4.ResumeLayout(false);
            this.groupBox4.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.Browse)).EndInit();
            this.groupDateFilter.ResumeLayout(false);
            this.groupDateFilter.PerformLayout();
            this.groupBoxConversionOption.ResumeLayout(false);
            this.groupBoxConversionOption.PerformLayout();
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.LoadImage)).EndInit();
            this.toolStripTop.ResumeLayout(false);
            this.toolStripTop.PerformLayout();
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
        private System.Windows.Forms.RadioButton rbtnCalendar;
        private System.Windows.Forms.ImageList imageListCbx;
        private System.Windows.Forms.RadioButton radioButtonEml;
        private System.Windows.Forms.RadioButton rbtnContacts;
        private System.Windows.Forms.RadioButton radioButtonMbox;
        private System.Windows.Forms.RadioButton radioButtonPst;
        private System.Windows.Forms.PictureBox Browse;
        private System.Windows.Forms.Button btnExport;
        private System.Windows.Forms.PictureBox LoadImage;
        private System.Windows.Forms.CheckBox checkBoxDateFilter;
        private System.Windows.Forms.DateTimePicker dateTo;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.DateTimePicker dateFrom;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.RadioButton radioButtonMsg;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.GroupBox groupBox4;
        private System.Windows.Forms.TextBox DestinationPath;
        private System.Windows.Forms.GroupBox groupDateFilter;
        private System.Windows.Forms.RadioButton rbtnSingle;
        private System.Windows.Forms.RadioButton rbtnDifferent;
        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.GroupBox groupBoxConversionOption;
        private System.Windows.Forms.SplitContainer splitContainer1;
        private System.Windows.Forms.TreeView treeViewExport;
        private System.Windows.Forms.ImageList imageListTree;
        private System.Windows.Forms.FolderBrowserDialog folderBrowserDialog;
        private System.Windows.Forms.LinkLabel linkLabelWebsite;
        private System.Windows.Forms.ToolStripButton toolStripLiveChat;
        private System.Windows.Forms.ToolStripButton toolStripFeedback;
        private System.Windows.Forms.ToolStripButton toolStripBuy;
        private System.Windows.Forms.ToolStripButton toolStripActivate;
        private System.Windows.Forms.ToolStrip toolStripTop;
        private System.Windows.Forms.MenuStrip menuStrip1;
        private System.Windows.Forms.ToolStripMenuItem fileToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem exitToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem helpToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem aboutUsToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem offlineActivationToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem softwareGuideToolStripMenuItem;
    }
}
