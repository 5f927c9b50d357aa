using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevComponents.DotNetBar;
using DevComponents.DotNetBar.Metro;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.PowerPacks;

namespace LorviLio
{
    public partial class frmMain
        : MetroForm
    {
	    private void  InitializeComponent()
	    {
		    this.components = new System.ComponentModel.Container();
		    System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmMain));
			this.lvVehicles = new System.Windows.Forms.ListView();
			this.col1 = new System.Windows.Forms.ColumnHeader();
			this.styleManager1 = new DevComponents.DotNetBar.StyleManager(this.components);
			this.styleManagerAmbient1 = new DevComponents.DotNetBar.StyleManagerAmbient(this.components);
			this.lblTitle = new System.Windows.Forms.Label();
			this.pnlTop = new System.Windows.Forms.Panel();
			this.btnHelp = new System.Windows.Forms.PictureBox();
			this.txtSearch = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.btnSettings = new System.Windows.Forms.PictureBox();
			this.btnClose = new System.Windows.Forms.PictureBox();
			this.shapeContainer1 = new Microsoft.VisualBasic.PowerPacks.ShapeContainer();
			this.lineShape1 = new Microsoft.VisualBasic.PowerPacks.LineShape();
			this.pnlBottom = new System.Windows.Forms.Panel();
			this.btnClear = new System.Windows.Forms.PictureBox();
			this.lblLettersRemaining = new System.Windows.Forms.LinkLabel();
			this.lblInquiresRemaining = new System.Windows.Forms.LinkLabel();
			this.btnSave = new System.Windows.Forms.PictureBox();
			this.btnInquire = new System.Windows.Forms.PictureBox();
			this.btnDelete = new System.Windows.Forms.PictureBox();
			this.shapeContainer3 = new Microsoft.VisualBasic.PowerPacks.ShapeContainer();
			this.lineShape3 = new Microsoft.VisualBasic.PowerPacks.LineShape();
			this.lblListTitle = new System.Windows.Forms.Label();
			this.lblPageOneTitle = new System.Windows.Forms.Label();
			this.lblPageTwoTitle = new System.Windows.Forms.Label();
			this.lblPageThreeTitle = new System.Windows.Forms.Label();
			this.lblPageFourTitle = new System.Windows.Forms.Label();
			this.lblPageFiveTitle = new System.Windows.Forms.Label();
			this.superTooltip1 = new DevComponents.DotNetBar.SuperTooltip();
			this.btnRescind = new System.Windows.Forms.PictureBox();
			this.btnSend = new System.Windows.Forms.PictureBox();
			this.btnPrint = new System.Windows.Forms.PictureBox();
			this.lineShape2 = new Microsoft.VisualBasic.PowerPacks.LineShape();
			this.shapeContainer2 = new Microsoft.VisualBasic.PowerPacks.ShapeContainer();
			this.ctxMenuSearch = new System.Windows.Forms.ContextMenuStrip(this.components);
			this.ctxVIN = new System.Windows.Forms.ToolStripMenuItem();
			this.ctxMake = new System.Windows.Forms.ToolStripMenuItem();
			this.ctxModel = new System.Windows.Forms.ToolStripMenuItem();
			this.ctxPickupDate = new System.Windows.Forms.ToolStripMenuItem();
			this.pageSlider1 = new DevComponents.DotNetBar.Controls.PageSlider();
			this.pageVehicle = new DevComponents.DotNetBar.Controls.PageSliderPage();
			this.txtTowedFrom = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.lblTowedFrom = new System.Windows.Forms.Label();
			this.txtModel = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.lblModel = new System.Windows.Forms.Label();
			this.txtMake = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.lblMake = new System.Windows.Forms.Label();
			this.txtYear = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.lblYear = new System.Windows.Forms.Label();
			this.txtVIN = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.lblVIN = new System.Windows.Forms.Label();
			this.pageAuction = new DevComponents.DotNetBar.Controls.PageSliderPage();
			this.txtRecoveryFee = new DevComponents.Editors.DoubleInput();
			this.lblRecoveryFee = new System.Windows.Forms.Label();
			this.txtStorageFee = new DevComponents.Editors.DoubleInput();
			this.txtAdminFee = new DevComponents.Editors.DoubleInput();
			this.txtTowCharge = new DevComponents.Editors.DoubleInput();
			this.lblAdminFee = new System.Windows.Forms.Label();
			this.lblStorageFee = new System.Windows.Forms.Label();
			this.lblTowCharge = new System.Windows.Forms.Label();
			this.txtAuctionDate = new DevComponents.Editors.DateTimeAdv.DateTimeInput();
			this.lblAuctionDate = new System.Windows.Forms.Label();
			this.txtAuctionTime = new DevComponents.Editors.DateTimeAdv.DateTimeInput();
			this.lblAuctionTime = new System.Windows.Forms.Label();
			this.txtAuctionLocation = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.lblAuctionLocation = new System.Windows.Forms.Label();
			this.pageCustomer = new DevComponents.DotNetBar.Controls.PageSliderPage();
			this.txtZip = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.txtState = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.txtCity = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.lblCityStateZip = new System.Windows.Forms.Label();
			this.txtAddress2 = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.lblAddress2 = new System.Windows.Forms.Label();
			this.txtAddress1 = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.lblAddress1 = new System.Windows.Forms.Label();
			this.txtLast = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.lblLast = new System.Windows.Forms.Label();
			this.txtFirst = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.lblFirst = new System.Windows.Forms.Label();
			this.pageLienHolder = new DevComponents.DotNetBar.Controls.PageSliderPage();
			this.txtLienZip = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.txtLienState = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.txtLienCity = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.txtLienAddress2 = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.txtLienAddress1 = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.txtLienLast = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.txtLienFirst = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.lblLienCityStateZip = new System.Windows.Forms.Label();
			this.lblLienAddress2 = new System.Windows.Forms.Label();
			this.lblLienAddress1 = new System.Windows.Forms.Label();
			this.lblLienLast = new System.Windows.Forms.Label();
			this.lblLienFirst = new System.Windows.Forms.Label();
			this.pageLetter = new DevComponents.DotNetBar.Controls.PageSliderPage();
			this.lblPickupDate = new System.Windows.Forms.Label();
			this.txtPickupDate = new DevComponents.Editors.DateTimeAdv.DateTimeInput();
			this.txtLetterConfirmationNo = new DevComponents.DotNetBar.Controls.TextBoxX();
			this.lblConfirmationNumber = new System.Windows.Forms.Label();
			this.lblLetterDateMailed = new System.Windows.Forms.Label();
			this.txtLetterDateSent = new DevComponents.Editors.DateTimeAdv.DateTimeInput();
			this.optLetterMailedNo = new System.Windows.Forms.RadioButton();
			this.optLetterMailedYes = new System.Windows.Forms.RadioButton();
			this.lblLetterMailed = new System.Windows.Forms.Label();
			this.lblLetterDateToMail = new System.Windows.Forms.Label();
			this.txtLetterDateToMail = new DevComponents.Editors.DateTimeAdv.DateTimeInput();
			this.txtFocusBox = new System.Windows.Forms.TextBox();
			this.pnlTop.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.btnHelp)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.btnSettings)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.btnClose)).BeginInit();
			this.pnlBottom.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.btnClear)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.btnSave)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.btnInquire)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.btnDelete)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.btnRescind)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.btnSend)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.btnPrint)).BeginInit();
			this.ctxMenuSearch.SuspendLayout();
			this.pageSlider1.SuspendLayout();
			this.pageVehicle.SuspendLayout();
			this.pageAuction.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.txtRecoveryFee)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtStorageFee)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtAdminFee)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtTowCharge)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtAuctionDate)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtAuctionTime)).BeginInit();
			this.pageCustomer.SuspendLayout();
			this.pageLienHolder.SuspendLayout();
			this.pageLetter.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.txtPickupDate)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtLetterDateSent)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtLetterDateToMail)).BeginInit();
			this.SuspendLayout();
			// 
			// lvVehicles
			// 
			this.lvVehicles.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left)));
			this.lvVehicles.BackColor = System.Drawing.Color.WhiteSmoke;
			this.lvVehicles.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.lvVehicles.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
				this.col1});
			this.styleManagerAmbient1.SetEnableAmbientSettings(this.lvVehicles, DevComponents.DotNetBar.eAmbientSettings.Enabled| DevComponents.DotNetBar.eAmbientSettings.Font);
			this.lvVehicles.Font = new System.Drawing.Font("Segoe UI", 26.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lvVehicles.ForeColor = System.Drawing.Color.Black;
			this.lvVehicles.FullRowSelect = true;
			this.lvVehicles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None;
			this.lvVehicles.HideSelection = false;
			this.lvVehicles.Location = new System.Drawing.Point(1, 166);
			this.lvVehicles.MultiSelect = false;
			this.lvVehicles.Name = "lvVehicles";
			this.lvVehicles.Size = new System.Drawing.Size(396, 441);
			this.lvVehicles.Sorting = System.Windows.Forms.SortOrder.Ascending;
			this.lvVehicles.TabIndex = 0;
			this.lvVehicles.TabStop = false;
			this.lvVehicles.UseCompatibleStateImageBehavior = false;
			this.lvVehicles.View = System.Windows.Forms.View.Details;
			this.lvVehicles.SelectedIndexChanged += new System.EventHandler(this.lvVehicles_SelectedIndexChanged);
			this.lvVehicles.DoubleClick += new System.EventHandler(this.lvVehicles_SelectedIndexChanged);
			this.lvVehicles.MouseUp += new System.Windows.Forms.MouseEventHandler(this.lvVehicles_MouseUp);
			// 
			// col1
			// 
			this.col1.Width = 412;
			// 
			// styleManager1
			// 
			this.styleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro;
			this.styleManager1.MetroColorParameters = new DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.DimGray);
			// 
			// lblTitle
			// 
			this.lblTitle.BackColor = System.Drawing.Color.Transparent;
			this.styleManagerAmbient1.SetEnableAmbientSettings(this.lblTitle, DevComponents.DotNetBar.eAmbientSettings.None);
			this.lblTitle.Font = new System.Drawing.Font("Segoe UI", 36.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblTitle.ForeColor = System.Drawing.Color.White;
			this.lblTitle.Location = new System.Drawing.Point(0, -2);
			this.lblTitle.Name = "lblTitle";
			this.lblTitle.Size = new System.Drawing.Size(388, 96);
			this.lblTitle.TabIndex = 2;
			this.lblTitle.Text = "LorviLio";
			this.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// pnlTop
			// 
			this.pnlTop.BackColor = System.Drawing.Color.DimGray;
			this.pnlTop.Controls.Add(this.btnHelp);
			this.pnlTop.Controls.Add(this.txtSearch);
			this.pnlTop.Controls.Add(this.btnSettings);
			this.pnlTop.Controls.Add(this.btnClose);
			this.pnlTop.Controls.Add(this.lblTitle);
			this.pnlTop.Controls.Add(this.shapeContainer1);
			this.pnlTop.Dock = System.Windows.Forms.DockStyle.Top;
			this.styleManagerAmbient1.SetEnableAmbientSettings(this.pnlTop, DevComponents.DotNetBar.eAmbientSettings.None);
			this.pnlTop.Location = new System.Drawing.Point(0, 0);
			this.pnlTop.Name = "pnlTop";
			this.pnlTop.Size = new System.Drawing.Size(1296, 91);
			this.pnlTop.TabIndex = 150;
			// 
			// btnHelp
			// 
			this.btnHelp.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.btnHelp.Cursor = System.Windows.Forms.Cursors.Hand;
			this.styleManagerAmbient1.SetEnableAmbientSettings(this.btnHelp, DevComponents.DotNetBar.eAmbientSettings.None);
			this.btnHelp.Image = LorviLio.Properties.Resources.Help;
			this.btnHelp.Location = new System.Drawing.Point(1035, 12);
			this.btnHelp.Name = "btnHelp";
			this.btnHelp.Size = new System.Drawing.Size(66, 66);
			this.btnHelp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
			this.superTooltip1.SetSuperTooltip(this.btnHelp, new DevComponents.DotNetBar.SuperTooltipInfo("System Settings", "", "Takes you the the system settings for LorviLio", null, null, DevComponents.DotNetBar.eTooltipColor.Blue));
			this.btnHelp.TabIndex = 181;
			this.btnHelp.TabStop = false;
			this.btnHelp.Click += new System.EventHandler(this.btnHelp_Click);
			// 
			// txtSearch
			// 
			this.txtSearch.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.txtSearch.BackColor = System.Drawing.Color.White;
			this.txtSearch.Border.Class = "TextBoxBorder";
			this.txtSearch.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtSearch.ButtonCustom.Image = LorviLio.Properties.Resources.Search_Find;
			this.txtSearch.ButtonCustom.Visible = true;
			this.txtSearch.ButtonCustom2.Image = LorviLio.Properties.Resources.Arrowhead_Down_01;
			this.txtSearch.ButtonCustom2.Visible = true;
			this.styleManagerAmbient1.SetEnableAmbientSettings(this.txtSearch, DevComponents.DotNetBar.eAmbientSettings.None);
			this.txtSearch.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtSearch.ForeColor = System.Drawing.Color.Black;
			this.txtSearch.Location = new System.Drawing.Point(479, 18);
			this.txtSearch.MaxLength = 17;
			this.txtSearch.Name = "txtSearch";
			this.txtSearch.Size = new System.Drawing.Size(522, 54);
			this.txtSearch.TabIndex = 180;
			this.txtSearch.TabStop = false;
			this.txtSearch.WatermarkFont = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtSearch.WatermarkImageAlignment = System.Drawing.ContentAlignment.MiddleCenter;
			this.txtSearch.WatermarkText = "Search";
			this.txtSearch.ButtonCustomClick += new System.EventHandler(this.btnSearch_Click);
			this.txtSearch.ButtonCustom2Click += new System.EventHandler(this.btnSearchDropDown_Click);
			this.txtSearch.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtSearch_Keypress);
			// 
			// btnSettings
			// 
			this.btnSettings.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.btnSettings.Cursor = System.Windows.Forms.Cursors.Hand;
			this.styleManagerAmbient1.SetEnableAmbientSettings(this.btnSettings, DevComponents.DotNetBar.eAmbientSettings.None);
			this.btnSettings.Image = LorviLio.Properties.Resources.Setup;
			this.btnSettings.Location = new System.Drawing.Point(1127, 12);
			this.btnSettings.Name = "btnSettings";
			this.btnSettings.Size = new System.Drawing.Size(66, 66);
			this.btnSettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
			this.superTooltip1.SetSuperTooltip(this.btnSettings, new DevComponents.DotNetBar.SuperTooltipInfo("System Settings", "", "Takes you the the system settings for LorviLio", null, null, DevComponents.DotNetBar.eTooltipColor.Blue));
			this.btnSettings.TabIndex = 160;
			this.btnSettings.TabStop = false;
			this.btnSettings.Click += new System.EventHandler(this.btnSettings_Click);
			// 
			// btnClose
			// 
			this.btnClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.btnClose.Cursor = System.Windows.Forms.Cursors.Hand;
			this.styleManagerAmbient1.SetEnableAmbientSettings(this.btnClose, DevComponents.DotNetBar.eAmbientSettings.None);
			this.btnClose.Image = LorviLio.Properties.Resources.Exit;
			this.btnClose.Location = new System.Drawing.Point(1218, 12);
			this.btnClose.Name = "btnClose";
			this.btnClose.Size = new System.Drawing.Size(66, 66);
			this.btnClose.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
			this.superTooltip1.SetSuperTooltip(this.btnClose, new DevComponents.DotNetBar.SuperTooltipInfo("Exit", "", "Completely exits the LorviLio application.", null, null, DevComponents.DotNetBar.eTooltipColor.Blue));
			this.btnClose.TabIndex = 151;
			this.btnClose.TabStop = false;
			this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
			// 
			// shapeContainer1
			// 
			this.shapeContainer1.Location = new System.Drawing.Point(0, 0);
			this.shapeContainer1.Margin = new System.Windows.Forms.Padding(0);
			this.shapeContainer1.Name = "shapeContainer1";
			this.shapeContainer1.Shapes.AddRange(new Microsoft.VisualBasic.PowerPacks.Shape[] {
				this.lineShape1});
			this.shapeContainer1.Size = new System.Drawing.Size(1296, 91);
			this.shapeContainer1.TabIndex = 170;
			this.shapeContainer1.TabStop = false;
			this.lineShape1.Name = "lineShape1";
			this.lineShape1.X1 = 400;
			this.lineShape1.X2 = 400;
			this.lineShape1.Y1 = -4;
			this.lineShape1.Y2 = 91;
			// 
			// pnlBottom
			// 
			this.pnlBottom.BackColor = System.Drawing.Color.DimGray;
			this.pnlBottom.Controls.Add(this.btnClear);
			this.pnlBottom.Controls.Add(this.lblLettersRemaining);
			this.pnlBottom.Controls.Add(this.lblInquiresRemaining);
			this.pnlBottom.Controls.Add(this.btnSave);
			this.pnlBottom.Controls.Add(this.btnInquire);
			this.pnlBottom.Controls.Add(this.btnDelete);
			this.pnlBottom.Controls.Add(this.shapeContainer3);
			this.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.styleManagerAmbient1.SetEnableAmbientSettings(this.pnlBottom, DevComponents.DotNetBar.eAmbientSettings.None);
			this.pnlBottom.Location = new System.Drawing.Point(0, 608);
			this.pnlBottom.Name = "pnlBottom";
			this.pnlBottom.Size = new System.Drawing.Size(1296, 91);
			this.pnlBottom.TabIndex = 171;
			// 
			// btnClear
			// 
			this.btnClear.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.btnClear.Cursor = System.Windows.Forms.Cursors.Hand;
			this.styleManagerAmbient1.SetEnableAmbientSettings(this.btnClear, DevComponents.DotNetBar.eAmbientSettings.None);
			this.btnClear.Image = LorviLio.Properties.Resources.Data_Erase;
			this.btnClear.Location = new System.Drawing.Point(1035, 13);
			this.btnClear.Name = "btnClear";
			this.btnClear.Size = new System.Drawing.Size(66, 66);
			this.btnClear.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
			this.superTooltip1.SetSuperTooltip(this.btnClear, new DevComponents.DotNetBar.SuperTooltipInfo("Clear All Fields", "", "Clears all the fields and get you ready to add a new record.", null, null, DevComponents.DotNetBar.eTooltipColor.Blue));
			this.btnClear.TabIndex = 194;
			this.btnClear.TabStop = false;
			this.btnClear.Click += new System.EventHandler(this.btnClear_Click);
			// 
			// lblLettersRemaining
			// 
			this.lblLettersRemaining.AutoSize = true;
			this.lblLettersRemaining.BackColor = System.Drawing.Color.Transparent;
			this.lblLettersRemaining.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblLettersRemaining.ForeColor = System.Drawing.Color.Black;
			this.lblLettersRemaining.LinkArea = new System.Windows.Forms.LinkArea(0, 50);
			this.lblLettersRemaining.LinkColor = System.Drawing.Color.Black;
			this.lblLettersRemaining.Location = new System.Drawing.Point(692, 22);
			this.lblLettersRemaining.Name = "lblLettersRemaining";
			this.lblLettersRemaining.Size = new System.Drawing.Size(179, 50);
			this.lblLettersRemaining.TabIndex = 193;
			this.lblLettersRemaining.TabStop = true;
			this.lblLettersRemaining.Text = "Letters Left:";
			this.lblLettersRemaining.UseCompatibleTextRendering = true;
			this.lblLettersRemaining.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.InquiryLink_LinkClicked);
			// 
			// lblInquiresRemaining
			// 
			this.lblInquiresRemaining.AutoSize = true;
			this.lblInquiresRemaining.BackColor = System.Drawing.Color.Transparent;
			this.lblInquiresRemaining.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblInquiresRemaining.ForeColor = System.Drawing.Color.Black;
			this.lblInquiresRemaining.LinkArea = new System.Windows.Forms.LinkArea(0, 50);
			this.lblInquiresRemaining.LinkColor = System.Drawing.Color.Black;
			this.lblInquiresRemaining.Location = new System.Drawing.Point(415, 22);
			this.lblInquiresRemaining.Name = "lblInquiresRemaining";
			this.lblInquiresRemaining.Size = new System.Drawing.Size(198, 50);
			this.lblInquiresRemaining.TabIndex = 192;
			this.lblInquiresRemaining.TabStop = true;
			this.lblInquiresRemaining.Text = "Inquires Left:";
			this.lblInquiresRemaining.UseCompatibleTextRendering = true;
			this.lblInquiresRemaining.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.InquiryLink_LinkClicked);
			// 
			// btnSave
			// 
			this.btnSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.btnSave.Cursor = System.Windows.Forms.Cursors.Hand;
			this.styleManagerAmbient1.SetEnableAmbientSettings(this.btnSave, DevComponents.DotNetBar.eAmbientSettings.None);
			this.btnSave.Image = LorviLio.Properties.Resources.Save_As;
			this.btnSave.Location = new System.Drawing.Point(1127, 13);
			this.btnSave.Name = "btnSave";
			this.btnSave.Size = new System.Drawing.Size(66, 66);
			this.btnSave.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
			this.superTooltip1.SetSuperTooltip(this.btnSave, new DevComponents.DotNetBar.SuperTooltipInfo("Save", "", "Saves or updates the currently selected tow record.", null, null, DevComponents.DotNetBar.eTooltipColor.Blue));
			this.btnSave.TabIndex = 191;
			this.btnSave.TabStop = false;
			this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
			// 
			// btnInquire
			// 
			this.btnInquire.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.btnInquire.Cursor = System.Windows.Forms.Cursors.Hand;
			this.styleManagerAmbient1.SetEnableAmbientSettings(this.btnInquire, DevComponents.DotNetBar.eAmbientSettings.None);
			this.btnInquire.Image = LorviLio.Properties.Resources.Data_Find1;
			this.btnInquire.Location = new System.Drawing.Point(1218, 13);
			this.btnInquire.Name = "btnInquire";
			this.btnInquire.Size = new System.Drawing.Size(66, 66);
			this.btnInquire.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
			this.superTooltip1.SetSuperTooltip(this.btnInquire, new DevComponents.DotNetBar.SuperTooltipInfo("Lookup Owner Information", "", "Use Dealer Support Services to find details about the owner of this vehicle", null, null, DevComponents.DotNetBar.eTooltipColor.Blue));
			this.btnInquire.TabIndex = 181;
			this.btnInquire.TabStop = false;
			this.btnInquire.Click += new System.EventHandler(this.btnInquire_Click);
			// 
			// btnDelete
			// 
			this.btnDelete.Cursor = System.Windows.Forms.Cursors.Hand;
			this.styleManagerAmbient1.SetEnableAmbientSettings(this.btnDelete, DevComponents.DotNetBar.eAmbientSettings.None);
			this.btnDelete.Enabled = false;
			this.btnDelete.Image = LorviLio.Properties.Resources.Delete_disabled;
			this.btnDelete.Location = new System.Drawing.Point(14, 13);
			this.btnDelete.Name = "btnDelete";
			this.btnDelete.Size = new System.Drawing.Size(66, 66);
			this.btnDelete.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
			this.superTooltip1.SetSuperTooltip(this.btnDelete, new DevComponents.DotNetBar.SuperTooltipInfo("Delete", "", "Deletes the currently selected tow record.", null, null, DevComponents.DotNetBar.eTooltipColor.Blue));
			this.btnDelete.TabIndex = 172;
			this.btnDelete.TabStop = false;
			this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
			// 
			// shapeContainer3
			// 
			this.shapeContainer3.Location = new System.Drawing.Point(0, 0);
			this.shapeContainer3.Margin = new System.Windows.Forms.Padding(0);
			this.shapeContainer3.Name = "shapeContainer3";
			this.shapeContainer3.Shapes.AddRange(new Microsoft.VisualBasic.PowerPacks.Shape[] {
				this.lineShape3});
			this.shapeContainer3.Size = new System.Drawing.Size(1296, 91);
			this.shapeContainer3.TabIndex = 190;
			this.shapeContainer3.TabStop = false;
			this.lineShape3.Name = "lineShape3";
			this.lineShape3.X1 = 400;
			this.lineShape3.X2 = 400;
			this.lineShape3.Y1 = -4;
			this.lineShape3.Y2 = 91;
			// 
			// lblListTitle
			// 
			this.lblListTitle.BackColor = System.Drawing.Color.WhiteSmoke;
			this.styleManagerAmbient1.SetEnableAmbientSettings(this.lblListTitle, DevComponents.DotNetBar.eAmbientSettings.None);
			this.lblListTitle.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblListTitle.ForeColor = System.Drawing.Color.DimGray;
			this.lblListTitle.Location = new System.Drawing.Point(6, 94);
			this.lblListTitle.Name = "lblListTitle";
			this.lblListTitle.Size = new System.Drawing.Size(393, 72);
			this.lblListTitle.TabIndex = 162;
			this.lblListTitle.Text = "Vehicle List";
			this.lblListTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// lblPageOneTitle
			// 
			this.lblPageOneTitle.BackColor = System.Drawing.Color.Transparent;
			this.styleManagerAmbient1.SetEnableAmbientSettings(this.lblPageOneTitle, DevComponents.DotNetBar.eAmbientSettings.None);
			this.lblPageOneTitle.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblPageOneTitle.ForeColor = System.Drawing.Color.DimGray;
			this.lblPageOneTitle.Location = new System.Drawing.Point(-2, -6);
			this.lblPageOneTitle.Name = "lblPageOneTitle";
			this.lblPageOneTitle.Size = new System.Drawing.Size(393, 72);
			this.lblPageOneTitle.TabIndex = 63;
			this.lblPageOneTitle.Text = "Vehicle Details";
			this.lblPageOneTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// lblPageTwoTitle
			// 
			this.lblPageTwoTitle.BackColor = System.Drawing.Color.Transparent;
			this.styleManagerAmbient1.SetEnableAmbientSettings(this.lblPageTwoTitle, DevComponents.DotNetBar.eAmbientSettings.None);
			this.lblPageTwoTitle.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblPageTwoTitle.ForeColor = System.Drawing.Color.DimGray;
			this.lblPageTwoTitle.Location = new System.Drawing.Point(3, -6);
			this.lblPageTwoTitle.Name = "lblPageTwoTitle";
			this.lblPageTwoTitle.Size = new System.Drawing.Size(393, 72);
			this.lblPageTwoTitle.TabIndex = 63;
			this.lblPageTwoTitle.Text = "Customer Details";
			this.lblPageTwoTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// lblPageThreeTitle
			// 
			this.lblPageThreeTitle.BackColor = System.Drawing.Color.Transparent;
			this.styleManagerAmbient1.SetEnableAmbientSettings(this.lblPageThreeTitle, DevComponents.DotNetBar.eAmbientSettings.None);
			this.lblPageThreeTitle.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblPageThreeTitle.ForeColor = System.Drawing.Color.DimGray;
			this.lblPageThreeTitle.Location = new System.Drawing.Point(3, 0);
			this.lblPageThreeTitle.Name = "lblPageThreeTitle";
			this.lblPageThreeTitle.Size = new System.Drawing.Size(393, 66);
			this.lblPageThreeTitle.TabIndex = 89;
			this.lblPageThreeTitle.Text = "LienHolder Details";
			this.lblPageThreeTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// lblPageFourTitle
			// 
			this.lblPageFourTitle.BackColor = System.Drawing.Color.Transparent;
			this.styleManagerAmbient1.SetEnableAmbientSettings(this.lblPageFourTitle, DevComponents.DotNetBar.eAmbientSettings.None);
			this.lblPageFourTitle.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblPageFourTitle.ForeColor = System.Drawing.Color.DimGray;
			this.lblPageFourTitle.Location = new System.Drawing.Point(3, 0);
			this.lblPageFourTitle.Name = "lblPageFourTitle";
			this.lblPageFourTitle.Size = new System.Drawing.Size(393, 66);
			this.lblPageFourTitle.TabIndex = 90;
			this.lblPageFourTitle.Text = "Letter Details";
			this.lblPageFourTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// lblPageFiveTitle
			// 
			this.lblPageFiveTitle.BackColor = System.Drawing.Color.Transparent;
			this.styleManagerAmbient1.SetEnableAmbientSettings(this.lblPageFiveTitle, DevComponents.DotNetBar.eAmbientSettings.None);
			this.lblPageFiveTitle.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblPageFiveTitle.ForeColor = System.Drawing.Color.DimGray;
			this.lblPageFiveTitle.Location = new System.Drawing.Point(3, 0);
			this.lblPageFiveTitle.Name = "lblPageFiveTitle";
			this.lblPageFiveTitle.Size = new System.Drawing.Size(393, 72);
			this.lblPageFiveTitle.TabIndex = 64;
			this.lblPageFiveTitle.Text = "Towing Details";
			this.lblPageFiveTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// superTooltip1
			// 
			this.superTooltip1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY";
			// 
			// btnRescind
			// 
			this.btnRescind.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.btnRescind.BackColor = System.Drawing.Color.White;
			this.btnRescind.Cursor = System.Windows.Forms.Cursors.Hand;
			this.btnRescind.ForeColor = System.Drawing.Color.Black;
			this.btnRescind.Image = LorviLio.Properties.Resources.Mail_Rescind;
			this.btnRescind.Location = new System.Drawing.Point(1124, 529);
			this.btnRescind.Name = "btnRescind";
			this.btnRescind.Size = new System.Drawing.Size(66, 66);
			this.btnRescind.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
			this.superTooltip1.SetSuperTooltip(this.btnRescind, new DevComponents.DotNetBar.SuperTooltipInfo("Rescind Letter Request", "", resources.GetString("btnRescind.SuperTooltip"), null, null, DevComponents.DotNetBar.eTooltipColor.Blue));
			this.btnRescind.TabIndex = 183;
			this.btnRescind.TabStop = false;
			this.btnRescind.Visible = false;
			this.btnRescind.Click += new System.EventHandler(this.btnRescind_Click);
			this.btnRescind.MouseLeave += new System.EventHandler(this.btnSend_MouseLeave);
			this.btnRescind.MouseHover += new System.EventHandler(this.btnSend_MouseHover);
			// 
			// btnSend
			// 
			this.btnSend.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.btnSend.BackColor = System.Drawing.Color.White;
			this.btnSend.Cursor = System.Windows.Forms.Cursors.Hand;
			this.btnSend.ForeColor = System.Drawing.Color.Black;
			this.btnSend.Image = LorviLio.Properties.Resources.Mail_Send;
			this.btnSend.Location = new System.Drawing.Point(1218, 529);
			this.btnSend.Name = "btnSend";
			this.btnSend.Size = new System.Drawing.Size(66, 66);
			this.btnSend.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
			this.superTooltip1.SetSuperTooltip(this.btnSend, new DevComponents.DotNetBar.SuperTooltipInfo("Send Request", "", "Send Certified Letter Request to Dealer Support Services", null, null, DevComponents.DotNetBar.eTooltipColor.Blue));
			this.btnSend.TabIndex = 140;
			this.btnSend.TabStop = false;
			this.btnSend.Click += new System.EventHandler(this.btnSend_Click);
			this.btnSend.MouseLeave += new System.EventHandler(this.btnSend_MouseLeave);
			this.btnSend.MouseHover += new System.EventHandler(this.btnSend_MouseHover);
			// 
			// btnPrint
			// 
			this.btnPrint.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.btnPrint.BackColor = System.Drawing.Color.White;
			this.btnPrint.Cursor = System.Windows.Forms.Cursors.Hand;
			this.btnPrint.ForeColor = System.Drawing.Color.Black;
			this.btnPrint.Image = LorviLio.Properties.Resources.Printer;
			this.btnPrint.Location = new System.Drawing.Point(407, 529);
			this.btnPrint.Name = "btnPrint";
			this.btnPrint.Size = new System.Drawing.Size(66, 66);
			this.btnPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
			this.superTooltip1.SetSuperTooltip(this.btnPrint, new DevComponents.DotNetBar.SuperTooltipInfo("Print Certified Letter", "", "Prints a certified letter for the selected vehicle.", null, null, DevComponents.DotNetBar.eTooltipColor.Blue));
			this.btnPrint.TabIndex = 13;
			this.btnPrint.TabStop = false;
			this.btnPrint.Click += new System.EventHandler(this.btnPrint_Click);
			this.btnPrint.MouseLeave += new System.EventHandler(this.btnSend_MouseLeave);
			this.btnPrint.MouseHover += new System.EventHandler(this.btnSend_MouseHover);
			// 
			// lineShape2
			// 
			this.lineShape2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)));
			this.lineShape2.Name = "lineShape2";
			this.lineShape2.X1 = 400;
			this.lineShape2.X2 = 400;
			this.lineShape2.Y1 = 91;
			this.lineShape2.Y2 = 613;
			// 
			// shapeContainer2
			// 
			this.shapeContainer2.BackColor = System.Drawing.Color.White;
			this.shapeContainer2.ForeColor = System.Drawing.Color.Black;
			this.shapeContainer2.Location = new System.Drawing.Point(0, 0);
			this.shapeContainer2.Margin = new System.Windows.Forms.Padding(0);
			this.shapeContainer2.Name = "shapeContainer2";
			this.shapeContainer2.Shapes.AddRange(new Microsoft.VisualBasic.PowerPacks.Shape[] {
				this.lineShape2});
			this.shapeContainer2.Size = new System.Drawing.Size(1296, 699);
			this.shapeContainer2.TabIndex = 182;
			this.shapeContainer2.TabStop = false;
			// 
			// ctxMenuSearch
			// 
			this.ctxMenuSearch.Font = new System.Drawing.Font("Segoe UI", 20.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.ctxMenuSearch.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
				this.ctxVIN,
				this.ctxMake,
				this.ctxModel,
				this.ctxPickupDate});
			this.ctxMenuSearch.Name = "ctxMenuSearch";
			this.ctxMenuSearch.Size = new System.Drawing.Size(265, 172);
			// 
			// ctxVIN
			// 
			this.ctxVIN.Name = "ctxVIN";
			this.ctxVIN.Size = new System.Drawing.Size(264, 42);
			this.ctxVIN.Text = "Vehicle VIN";
			this.ctxVIN.Click += new System.EventHandler(this.ctxMenuSearchItem_Click);
			// 
			// ctxMake
			// 
			this.ctxMake.Name = "ctxMake";
			this.ctxMake.Size = new System.Drawing.Size(264, 42);
			this.ctxMake.Text = "Vehicle Make";
			this.ctxMake.Click += new System.EventHandler(this.ctxMenuSearchItem_Click);
			// 
			// ctxModel
			// 
			this.ctxModel.Name = "ctxModel";
			this.ctxModel.Size = new System.Drawing.Size(264, 42);
			this.ctxModel.Text = "Vehicle Model";
			this.ctxModel.Click += new System.EventHandler(this.ctxMenuSearchItem_Click);
			// 
			// ctxPickupDate
			// 
			this.ctxPickupDate.Name = "ctxPickupDate";
			this.ctxPickupDate.Size = new System.Drawing.Size(264, 42);
			this.ctxPickupDate.Text = "Pickup Date";
			this.ctxPickupDate.Click += new System.EventHandler(this.ctxMenuSearchItem_Click);
			// 
			// pageSlider1
			// 
			this.pageSlider1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
			this.pageSlider1.AnimationTime = 250;
			this.pageSlider1.BackColor = System.Drawing.Color.White;
			this.pageSlider1.Controls.Add(this.pageVehicle);
			this.pageSlider1.Controls.Add(this.pageAuction);
			this.pageSlider1.Controls.Add(this.pageCustomer);
			this.pageSlider1.Controls.Add(this.pageLienHolder);
			this.pageSlider1.Controls.Add(this.pageLetter);
			this.pageSlider1.ForeColor = System.Drawing.Color.Black;
			this.pageSlider1.Location = new System.Drawing.Point(403, 92);
			this.pageSlider1.Name = "pageSlider1";
			this.pageSlider1.SelectedPage = this.pageVehicle;
			this.pageSlider1.Size = new System.Drawing.Size(892, 431);
			this.pageSlider1.TabIndex = 102;
			this.pageSlider1.Text = "pageSlider1";
			// 
			// pageVehicle
			// 
			this.pageVehicle.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
			this.pageVehicle.BackColor = System.Drawing.Color.White;
			this.pageVehicle.Controls.Add(this.txtTowedFrom);
			this.pageVehicle.Controls.Add(this.lblTowedFrom);
			this.pageVehicle.Controls.Add(this.lblPageOneTitle);
			this.pageVehicle.Controls.Add(this.txtModel);
			this.pageVehicle.Controls.Add(this.lblModel);
			this.pageVehicle.Controls.Add(this.txtMake);
			this.pageVehicle.Controls.Add(this.lblMake);
			this.pageVehicle.Controls.Add(this.txtYear);
			this.pageVehicle.Controls.Add(this.lblYear);
			this.pageVehicle.Controls.Add(this.txtVIN);
			this.pageVehicle.Controls.Add(this.lblVIN);
			this.pageVehicle.ForeColor = System.Drawing.Color.Black;
			this.pageVehicle.Location = new System.Drawing.Point(4, 8);
			this.pageVehicle.Name = "pageVehicle";
			this.pageVehicle.Size = new System.Drawing.Size(786, 419);
			this.pageVehicle.TabIndex = 101;
			// 
			// txtTowedFrom
			// 
			this.txtTowedFrom.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtTowedFrom.BackColor = System.Drawing.Color.White;
			this.txtTowedFrom.Border.Class = "TextBoxBorder";
			this.txtTowedFrom.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtTowedFrom.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtTowedFrom.ForeColor = System.Drawing.Color.Black;
			this.txtTowedFrom.Location = new System.Drawing.Point(293, 363);
			this.txtTowedFrom.Name = "txtTowedFrom";
			this.txtTowedFrom.Size = new System.Drawing.Size(490, 50);
			this.txtTowedFrom.TabIndex = 5;
			this.txtTowedFrom.Enter += new System.EventHandler(this.pageOneTextBox_Enter);
			this.txtTowedFrom.Leave += new System.EventHandler(this.Textbox_Leave);
			// 
			// lblTowedFrom
			// 
			this.lblTowedFrom.AutoSize = true;
			this.lblTowedFrom.BackColor = System.Drawing.Color.Transparent;
			this.lblTowedFrom.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblTowedFrom.ForeColor = System.Drawing.Color.Black;
			this.lblTowedFrom.Location = new System.Drawing.Point(22, 365);
			this.lblTowedFrom.Name = "lblTowedFrom";
			this.lblTowedFrom.Size = new System.Drawing.Size(218, 45);
			this.lblTowedFrom.TabIndex = 65;
			this.lblTowedFrom.Text = "Authorized By";
			// 
			// txtModel
			// 
			this.txtModel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtModel.BackColor = System.Drawing.Color.White;
			this.txtModel.Border.Class = "TextBoxBorder";
			this.txtModel.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtModel.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtModel.ForeColor = System.Drawing.Color.Black;
			this.txtModel.Location = new System.Drawing.Point(293, 293);
			this.txtModel.Name = "txtModel";
			this.txtModel.Size = new System.Drawing.Size(490, 50);
			this.txtModel.TabIndex = 4;
			this.txtModel.Enter += new System.EventHandler(this.pageOneTextBox_Enter);
			this.txtModel.Leave += new System.EventHandler(this.Textbox_Leave);
			// 
			// lblModel
			// 
			this.lblModel.AutoSize = true;
			this.lblModel.BackColor = System.Drawing.Color.Transparent;
			this.lblModel.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblModel.ForeColor = System.Drawing.Color.Black;
			this.lblModel.Location = new System.Drawing.Point(22, 295);
			this.lblModel.Name = "lblModel";
			this.lblModel.Size = new System.Drawing.Size(112, 45);
			this.lblModel.TabIndex = 59;
			this.lblModel.Text = "Model";
			// 
			// txtMake
			// 
			this.txtMake.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtMake.BackColor = System.Drawing.Color.White;
			this.txtMake.Border.Class = "TextBoxBorder";
			this.txtMake.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtMake.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtMake.ForeColor = System.Drawing.Color.Black;
			this.txtMake.Location = new System.Drawing.Point(293, 223);
			this.txtMake.Name = "txtMake";
			this.txtMake.Size = new System.Drawing.Size(490, 50);
			this.txtMake.TabIndex = 3;
			this.txtMake.Enter += new System.EventHandler(this.pageOneTextBox_Enter);
			this.txtMake.Leave += new System.EventHandler(this.Textbox_Leave);
			// 
			// lblMake
			// 
			this.lblMake.AutoSize = true;
			this.lblMake.BackColor = System.Drawing.Color.Transparent;
			this.lblMake.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblMake.ForeColor = System.Drawing.Color.Black;
			this.lblMake.Location = new System.Drawing.Point(22, 225);
			this.lblMake.Name = "lblMake";
			this.lblMake.Size = new System.Drawing.Size(98, 45);
			this.lblMake.TabIndex = 57;
			this.lblMake.Text = "Make";
			// 
			// txtYear
			// 
			this.txtYear.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtYear.BackColor = System.Drawing.Color.White;
			this.txtYear.Border.Class = "TextBoxBorder";
			this.txtYear.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtYear.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtYear.ForeColor = System.Drawing.Color.Black;
			this.txtYear.Location = new System.Drawing.Point(293, 153);
			this.txtYear.MaxLength = 4;
			this.txtYear.Name = "txtYear";
			this.txtYear.Size = new System.Drawing.Size(490, 50);
			this.txtYear.TabIndex = 2;
			this.txtYear.Enter += new System.EventHandler(this.pageOneTextBox_Enter);
			this.txtYear.Leave += new System.EventHandler(this.Textbox_Leave);
			// 
			// lblYear
			// 
			this.lblYear.AutoSize = true;
			this.lblYear.BackColor = System.Drawing.Color.Transparent;
			this.lblYear.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblYear.ForeColor = System.Drawing.Color.Black;
			this.lblYear.Location = new System.Drawing.Point(22, 155);
			this.lblYear.Name = "lblYear";
			this.lblYear.Size = new System.Drawing.Size(82, 45);
			this.lblYear.TabIndex = 55;
			this.lblYear.Text = "Year";
			// 
			// txtVIN
			// 
			this.txtVIN.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtVIN.BackColor = System.Drawing.Color.White;
			this.txtVIN.Border.Class = "TextBoxBorder";
			this.txtVIN.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtVIN.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper;
			this.txtVIN.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtVIN.ForeColor = System.Drawing.Color.Black;
			this.txtVIN.Location = new System.Drawing.Point(293, 83);
			this.txtVIN.MaxLength = 17;
			this.txtVIN.Name = "txtVIN";
			this.txtVIN.Size = new System.Drawing.Size(490, 50);
			this.txtVIN.TabIndex = 1;
			this.txtVIN.Enter += new System.EventHandler(this.pageOneTextBox_Enter);
			// 
			// lblVIN
			// 
			this.lblVIN.AutoSize = true;
			this.lblVIN.BackColor = System.Drawing.Color.Transparent;
			this.lblVIN.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblVIN.ForeColor = System.Drawing.Color.Black;
			this.lblVIN.Location = new System.Drawing.Point(22, 85);
			this.lblVIN.Name = "lblVIN";
			this.lblVIN.Size = new System.Drawing.Size(199, 45);
			this.lblVIN.TabIndex = 53;
			this.lblVIN.Text = "VIN Number";
			// 
			// pageAuction
			// 
			this.pageAuction.BackColor = System.Drawing.Color.White;
			this.pageAuction.Controls.Add(this.txtRecoveryFee);
			this.pageAuction.Controls.Add(this.lblRecoveryFee);
			this.pageAuction.Controls.Add(this.txtStorageFee);
			this.pageAuction.Controls.Add(this.txtAdminFee);
			this.pageAuction.Controls.Add(this.txtTowCharge);
			this.pageAuction.Controls.Add(this.lblAdminFee);
			this.pageAuction.Controls.Add(this.lblStorageFee);
			this.pageAuction.Controls.Add(this.lblTowCharge);
			this.pageAuction.Controls.Add(this.txtAuctionDate);
			this.pageAuction.Controls.Add(this.lblAuctionDate);
			this.pageAuction.Controls.Add(this.txtAuctionTime);
			this.pageAuction.Controls.Add(this.lblAuctionTime);
			this.pageAuction.Controls.Add(this.txtAuctionLocation);
			this.pageAuction.Controls.Add(this.lblAuctionLocation);
			this.pageAuction.Controls.Add(this.lblPageFiveTitle);
			this.pageAuction.ForeColor = System.Drawing.Color.Black;
			this.pageAuction.Location = new System.Drawing.Point(838, 8);
			this.pageAuction.Name = "pageAuction";
			this.pageAuction.Size = new System.Drawing.Size(786, 419);
			this.pageAuction.TabIndex = 102;
			// 
			// txtRecoveryFee
			// 
			this.txtRecoveryFee.BackColor = System.Drawing.Color.White;
			this.txtRecoveryFee.BackgroundStyle.Class = "DateTimeInputBackground";
			this.txtRecoveryFee.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtRecoveryFee.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2;
			this.txtRecoveryFee.Font = new System.Drawing.Font("Segoe UI", 24f);
			this.txtRecoveryFee.ForeColor = System.Drawing.Color.Black;
			this.txtRecoveryFee.Increment = 1;
			this.txtRecoveryFee.InputMouseWheelEnabled = false;
			this.txtRecoveryFee.Location = new System.Drawing.Point(644, 156);
			this.txtRecoveryFee.MinValue = 0;
			this.txtRecoveryFee.Name = "txtRecoveryFee";
			this.txtRecoveryFee.ShowUpDown = true;
			this.txtRecoveryFee.Size = new System.Drawing.Size(139, 50);
			this.txtRecoveryFee.TabIndex = 9;
			this.txtRecoveryFee.Enter += new System.EventHandler(this.pageTwoTextBox_Enter);
			// 
			// lblRecoveryFee
			// 
			this.lblRecoveryFee.AutoSize = true;
			this.lblRecoveryFee.BackColor = System.Drawing.Color.Transparent;
			this.lblRecoveryFee.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblRecoveryFee.ForeColor = System.Drawing.Color.Black;
			this.lblRecoveryFee.Location = new System.Drawing.Point(422, 158);
			this.lblRecoveryFee.Name = "lblRecoveryFee";
			this.lblRecoveryFee.Size = new System.Drawing.Size(207, 45);
			this.lblRecoveryFee.TabIndex = 75;
			this.lblRecoveryFee.Text = "Recovery Fee";
			// 
			// txtStorageFee
			// 
			this.txtStorageFee.BackColor = System.Drawing.Color.White;
			this.txtStorageFee.BackgroundStyle.Class = "DateTimeInputBackground";
			this.txtStorageFee.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtStorageFee.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2;
			this.txtStorageFee.Enabled = false;
			this.txtStorageFee.Font = new System.Drawing.Font("Segoe UI", 24f);
			this.txtStorageFee.ForeColor = System.Drawing.Color.Black;
			this.txtStorageFee.Increment = 1;
			this.txtStorageFee.InputMouseWheelEnabled = false;
			this.txtStorageFee.Location = new System.Drawing.Point(644, 83);
			this.txtStorageFee.MinValue = 0;
			this.txtStorageFee.Name = "txtStorageFee";
			this.txtStorageFee.ShowUpDown = true;
			this.txtStorageFee.Size = new System.Drawing.Size(139, 50);
			this.txtStorageFee.TabIndex = 7;
			this.txtStorageFee.Enter += new System.EventHandler(this.pageTwoTextBox_Enter);
			// 
			// txtAdminFee
			// 
			this.txtAdminFee.BackColor = System.Drawing.Color.White;
			this.txtAdminFee.BackgroundStyle.Class = "DateTimeInputBackground";
			this.txtAdminFee.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtAdminFee.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2;
			this.txtAdminFee.Font = new System.Drawing.Font("Segoe UI", 24f);
			this.txtAdminFee.ForeColor = System.Drawing.Color.Black;
			this.txtAdminFee.Increment = 1;
			this.txtAdminFee.InputMouseWheelEnabled = false;
			this.txtAdminFee.Location = new System.Drawing.Point(285, 156);
			this.txtAdminFee.MinValue = 0;
			this.txtAdminFee.Name = "txtAdminFee";
			this.txtAdminFee.ShowUpDown = true;
			this.txtAdminFee.Size = new System.Drawing.Size(131, 50);
			this.txtAdminFee.TabIndex = 8;
			this.txtAdminFee.Enter += new System.EventHandler(this.pageTwoTextBox_Enter);
			// 
			// txtTowCharge
			// 
			this.txtTowCharge.BackColor = System.Drawing.Color.White;
			this.txtTowCharge.BackgroundStyle.Class = "DateTimeInputBackground";
			this.txtTowCharge.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtTowCharge.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2;
			this.txtTowCharge.Font = new System.Drawing.Font("Segoe UI", 24f);
			this.txtTowCharge.ForeColor = System.Drawing.Color.Black;
			this.txtTowCharge.Increment = 1;
			this.txtTowCharge.InputMouseWheelEnabled = false;
			this.txtTowCharge.Location = new System.Drawing.Point(285, 83);
			this.txtTowCharge.MinValue = 0;
			this.txtTowCharge.Name = "txtTowCharge";
			this.txtTowCharge.ShowUpDown = true;
			this.txtTowCharge.Size = new System.Drawing.Size(131, 50);
			this.txtTowCharge.TabIndex = 6;
			this.txtTowCharge.Enter += new System.EventHandler(this.pageTwoTextBox_Enter);
			// 
			// lblAdminFee
			// 
			this.lblAdminFee.AutoSize = true;
			this.lblAdminFee.BackColor = System.Drawing.Color.Transparent;
			this.lblAdminFee.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblAdminFee.ForeColor = System.Drawing.Color.Black;
			
			this.lblAdminFee.Location = new System.Drawing.Point(14, 156);
			this.lblAdminFee.Name = "lblAdminFee";
			this.lblAdminFee.Size = new System.Drawing.Size(173, 45);
			this.lblAdminFee.TabIndex = 73;
			this.lblAdminFee.Text = "Admin Fee";
			// 
			// lblStorageFee
			// 
			this.lblStorageFee.AutoSize = true;
			this.lblStorageFee.BackColor = System.Drawing.Color.Transparent;
			this.lblStorageFee.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblStorageFee.ForeColor = System.Drawing.Color.Black;
			this.lblStorageFee.Location = new System.Drawing.Point(422, 85);
			this.lblStorageFee.Name = "lblStorageFee";
			this.lblStorageFee.Size = new System.Drawing.Size(189, 45);
			this.lblStorageFee.TabIndex = 72;
			this.lblStorageFee.Text = "Storage Fee";
			// 
			// lblTowCharge
			// 
			this.lblTowCharge.AutoSize = true;
			this.lblTowCharge.BackColor = System.Drawing.Color.Transparent;
			this.lblTowCharge.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblTowCharge.ForeColor = System.Drawing.Color.Black;
			this.lblTowCharge.Location = new System.Drawing.Point(14, 85);
			this.lblTowCharge.Name = "lblTowCharge";
			this.lblTowCharge.Size = new System.Drawing.Size(189, 45);
			this.lblTowCharge.TabIndex = 71;
			this.lblTowCharge.Text = "Tow Charge";
			// 
			// txtAuctionDate
			// 
			this.txtAuctionDate.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtAuctionDate.BackColor = System.Drawing.Color.White;
			this.txtAuctionDate.BackgroundStyle.Class = "DateTimeInputBackground";
			this.txtAuctionDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtAuctionDate.ButtonCustom.Image = LorviLio.Properties.Resources.Arrowhead_Down_01;
			this.txtAuctionDate.ButtonCustom.Visible = true;
			this.txtAuctionDate.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown;
			this.txtAuctionDate.ButtonDropDown.Visible = true;
			this.txtAuctionDate.DateTimeSelectorVisibility = DevComponents.Editors.DateTimeAdv.eDateTimeSelectorVisibility.DateSelector;
			this.txtAuctionDate.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtAuctionDate.ForeColor = System.Drawing.Color.Black;
			this.txtAuctionDate.InputMouseWheelEnabled = false;
			this.txtAuctionDate.IsPopupCalendarOpen = false;
			this.txtAuctionDate.Location = new System.Drawing.Point(285, 287);
			this.txtAuctionDate.MonthCalendar.AnnuallyMarkedDates = new System.DateTime[0];
			this.txtAuctionDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtAuctionDate.MonthCalendar.CalendarDimensions = new System.Drawing.Size(1, 1);
			this.txtAuctionDate.MonthCalendar.ClearButtonVisible = true;
			this.txtAuctionDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2;
			this.txtAuctionDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90;
			this.txtAuctionDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground;
			this.txtAuctionDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid;
			this.txtAuctionDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder;
			this.txtAuctionDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1;
			this.txtAuctionDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtAuctionDate.MonthCalendar.DisplayMonth = new System.DateTime(2013, 6, 1, 0, 0, 0, 0);
			this.txtAuctionDate.MonthCalendar.MarkedDates = new System.DateTime[0];
			this.txtAuctionDate.MonthCalendar.MonthlyMarkedDates = new System.DateTime[0];
			this.txtAuctionDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
			this.txtAuctionDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90;
			this.txtAuctionDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
			this.txtAuctionDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtAuctionDate.MonthCalendar.TodayButtonVisible = true;
			this.txtAuctionDate.MonthCalendar.WeeklyMarkedDays = new System.DayOfWeek[0];
			this.txtAuctionDate.Name = "txtAuctionDate";
			this.txtAuctionDate.Size = new System.Drawing.Size(498, 50);
			this.txtAuctionDate.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro;
			this.txtAuctionDate.TabIndex = 11;
			this.txtAuctionDate.ButtonCustomClick += new System.EventHandler(this.dateDropDown_Click);
			this.txtAuctionDate.Enter += new System.EventHandler(this.pageTwoTextBox_Enter);
			// 
			// lblAuctionDate
			// 
			this.lblAuctionDate.AutoSize = true;
			this.lblAuctionDate.BackColor = System.Drawing.Color.Transparent;
			this.lblAuctionDate.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblAuctionDate.ForeColor = System.Drawing.Color.Black;
			this.lblAuctionDate.Location = new System.Drawing.Point(14, 289);
			this.lblAuctionDate.Name = "lblAuctionDate";
			this.lblAuctionDate.Size = new System.Drawing.Size(205, 45);
			this.lblAuctionDate.TabIndex = 70;
			this.lblAuctionDate.Text = "Auction Date";
			// 
			// txtAuctionTime
			// 
			this.txtAuctionTime.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtAuctionTime.BackColor = System.Drawing.Color.White;
			this.txtAuctionTime.BackgroundStyle.Class = "DateTimeInputBackground";
			this.txtAuctionTime.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtAuctionTime.ButtonCustom.Image = LorviLio.Properties.Resources.Arrowhead_Down_01;
			this.txtAuctionTime.ButtonCustom.Visible = true;
			this.txtAuctionTime.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown;
			this.txtAuctionTime.ButtonDropDown.Visible = true;
			this.txtAuctionTime.DateTimeSelectorVisibility = DevComponents.Editors.DateTimeAdv.eDateTimeSelectorVisibility.TimeSelector;
			this.txtAuctionTime.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtAuctionTime.ForeColor = System.Drawing.Color.Black;
			this.txtAuctionTime.Format = DevComponents.Editors.eDateTimePickerFormat.Time;
			this.txtAuctionTime.InputMouseWheelEnabled = false;
			this.txtAuctionTime.IsPopupCalendarOpen = false;
			this.txtAuctionTime.Location = new System.Drawing.Point(285, 357);
			this.txtAuctionTime.MonthCalendar.AnnuallyMarkedDates = new System.DateTime[0];
			this.txtAuctionTime.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtAuctionTime.MonthCalendar.CalendarDimensions = new System.Drawing.Size(1, 1);
			this.txtAuctionTime.MonthCalendar.ClearButtonVisible = true;
			this.txtAuctionTime.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2;
			this.txtAuctionTime.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90;
			this.txtAuctionTime.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground;
			this.txtAuctionTime.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid;
			this.txtAuctionTime.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder;
			this.txtAuctionTime.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1;
			this.txtAuctionTime.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtAuctionTime.MonthCalendar.DisplayMonth = new System.DateTime(2013, 6, 1, 0, 0, 0, 0);
			this.txtAuctionTime.MonthCalendar.MarkedDates = new System.DateTime[0];
			this.txtAuctionTime.MonthCalendar.MonthlyMarkedDates = new System.DateTime[0];
			this.txtAuctionTime.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
			this.txtAuctionTime.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90;
			this.txtAuctionTime.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
			this.txtAuctionTime.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtAuctionTime.MonthCalendar.TodayButtonVisible = true;
			this.txtAuctionTime.MonthCalendar.Visible = false;
			this.txtAuctionTime.MonthCalendar.WeeklyMarkedDays = new System.DayOfWeek[0];
			this.txtAuctionTime.Name = "txtAuctionTime";
			this.txtAuctionTime.Size = new System.Drawing.Size(498, 50);
			this.txtAuctionTime.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro;
			this.txtAuctionTime.TabIndex = 12;
			this.txtAuctionTime.ButtonCustomClick += new System.EventHandler(this.dateDropDown_Click);
			this.txtAuctionTime.Enter += new System.EventHandler(this.pageTwoTextBox_Enter);
			// 
			// lblAuctionTime
			// 
			this.lblAuctionTime.AutoSize = true;
			this.lblAuctionTime.BackColor = System.Drawing.Color.Transparent;
			this.lblAuctionTime.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblAuctionTime.ForeColor = System.Drawing.Color.Black;
			this.lblAuctionTime.Location = new System.Drawing.Point(14, 359);
			this.lblAuctionTime.Name = "lblAuctionTime";
			this.lblAuctionTime.Size = new System.Drawing.Size(209, 45);
			this.lblAuctionTime.TabIndex = 68;
			this.lblAuctionTime.Text = "Auction Time";
			// 
			// txtAuctionLocation
			// 
			this.txtAuctionLocation.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtAuctionLocation.BackColor = System.Drawing.Color.White;
			this.txtAuctionLocation.Border.Class = "TextBoxBorder";
			this.txtAuctionLocation.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtAuctionLocation.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtAuctionLocation.ForeColor = System.Drawing.Color.Black;
			this.txtAuctionLocation.Location = new System.Drawing.Point(285, 220);
			this.txtAuctionLocation.MaxLength = 250;
			this.txtAuctionLocation.Name = "txtAuctionLocation";
			this.txtAuctionLocation.Size = new System.Drawing.Size(498, 50);
			this.txtAuctionLocation.TabIndex = 10;
			this.txtAuctionLocation.Enter += new System.EventHandler(this.pageTwoTextBox_Enter);
			this.txtAuctionLocation.Leave += new System.EventHandler(this.Textbox_Leave);
			// 
			// lblAuctionLocation
			// 
			this.lblAuctionLocation.AutoSize = true;
			this.lblAuctionLocation.BackColor = System.Drawing.Color.Transparent;
			this.lblAuctionLocation.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblAuctionLocation.ForeColor = System.Drawing.Color.Black;
			this.lblAuctionLocation.Location = new System.Drawing.Point(14, 222);
			this.lblAuctionLocation.Name = "lblAuctionLocation";
			this.lblAuctionLocation.Size = new System.Drawing.Size(260, 45);
			this.lblAuctionLocation.TabIndex = 67;
			this.lblAuctionLocation.Text = "Auction Location";
			// 
			// pageCustomer
			// 
			this.pageCustomer.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
			this.pageCustomer.BackColor = System.Drawing.Color.White;
			this.pageCustomer.Controls.Add(this.txtZip);
			this.pageCustomer.Controls.Add(this.txtState);
			this.pageCustomer.Controls.Add(this.txtCity);
			this.pageCustomer.Controls.Add(this.lblPageTwoTitle);
			this.pageCustomer.Controls.Add(this.lblCityStateZip);
			this.pageCustomer.Controls.Add(this.txtAddress2);
			this.pageCustomer.Controls.Add(this.lblAddress2);
			this.pageCustomer.Controls.Add(this.txtAddress1);
			this.pageCustomer.Controls.Add(this.lblAddress1);
			this.pageCustomer.Controls.Add(this.txtLast);
			this.pageCustomer.Controls.Add(this.lblLast);
			this.pageCustomer.Controls.Add(this.txtFirst);
			this.pageCustomer.Controls.Add(this.lblFirst);
			this.pageCustomer.ForeColor = System.Drawing.Color.Black;
			this.pageCustomer.Location = new System.Drawing.Point(1672, 8);
			this.pageCustomer.Name = "pageCustomer";
			this.pageCustomer.Size = new System.Drawing.Size(786, 419);
			this.pageCustomer.TabIndex = 103;
			// 
			// txtZip
			// 
			this.txtZip.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.txtZip.BackColor = System.Drawing.Color.White;
			this.txtZip.Border.Class = "TextBoxBorder";
			this.txtZip.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtZip.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtZip.ForeColor = System.Drawing.Color.Black;
			this.txtZip.Location = new System.Drawing.Point(597, 360);
			this.txtZip.Name = "txtZip";
			this.txtZip.Size = new System.Drawing.Size(186, 50);
			this.txtZip.TabIndex = 19;
			this.txtZip.Enter += new System.EventHandler(this.pageThreeTextBox_Enter);
			this.txtZip.Leave += new System.EventHandler(this.Textbox_Leave);
			// 
			// txtState
			// 
			this.txtState.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.txtState.BackColor = System.Drawing.Color.White;
			this.txtState.Border.Class = "TextBoxBorder";
			this.txtState.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper;
			this.txtState.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtState.ForeColor = System.Drawing.Color.Black;
			this.txtState.Location = new System.Drawing.Point(535, 360);
			this.txtState.MaxLength = 2;
			this.txtState.Name = "txtState";
			this.txtState.Size = new System.Drawing.Size(56, 50);
			this.txtState.TabIndex = 18;
			this.txtState.Enter += new System.EventHandler(this.pageThreeTextBox_Enter);
			this.txtState.Leave += new System.EventHandler(this.Textbox_Leave);
			// 
			// txtCity
			// 
			this.txtCity.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtCity.BackColor = System.Drawing.Color.White;
			this.txtCity.Border.Class = "TextBoxBorder";
			this.txtCity.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtCity.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtCity.ForeColor = System.Drawing.Color.Black;
			this.txtCity.Location = new System.Drawing.Point(293, 360);
			this.txtCity.MinimumSize = new System.Drawing.Size(236, 0);
			this.txtCity.Name = "txtCity";
			this.txtCity.Size = new System.Drawing.Size(236, 50);
			this.txtCity.TabIndex = 17;
			this.txtCity.Enter += new System.EventHandler(this.pageThreeTextBox_Enter);
			this.txtCity.Leave += new System.EventHandler(this.Textbox_Leave);
			// 
			// lblCityStateZip
			// 
			this.lblCityStateZip.AutoSize = true;
			this.lblCityStateZip.BackColor = System.Drawing.Color.Transparent;
			this.lblCityStateZip.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblCityStateZip.ForeColor = System.Drawing.Color.Black;
			this.lblCityStateZip.Location = new System.Drawing.Point(22, 365);
			this.lblCityStateZip.Name = "lblCityStateZip";
			this.lblCityStateZip.Size = new System.Drawing.Size(223, 45);
			this.lblCityStateZip.TabIndex = 62;
			this.lblCityStateZip.Text = "City, State, Zip";
			// 
			// txtAddress2
			// 
			this.txtAddress2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtAddress2.BackColor = System.Drawing.Color.White;
			this.txtAddress2.Border.Class = "TextBoxBorder";
			this.txtAddress2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtAddress2.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtAddress2.ForeColor = System.Drawing.Color.Black;
			this.txtAddress2.Location = new System.Drawing.Point(293, 290);
			this.txtAddress2.Name = "txtAddress2";
			this.txtAddress2.Size = new System.Drawing.Size(490, 50);
			this.txtAddress2.TabIndex = 16;
			this.txtAddress2.Enter += new System.EventHandler(this.pageThreeTextBox_Enter);
			this.txtAddress2.Leave += new System.EventHandler(this.Textbox_Leave);
			// 
			// lblAddress2
			// 
			this.lblAddress2.AutoSize = true;
			this.lblAddress2.BackColor = System.Drawing.Color.Transparent;
			this.lblAddress2.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblAddress2.ForeColor = System.Drawing.Color.Black;
			this.lblAddress2.Location = new System.Drawing.Point(22, 298);
			this.lblAddress2.Name = "lblAddress2";
			this.lblAddress2.Size = new System.Drawing.Size(161, 45);
			this.lblAddress2.TabIndex = 59;
			this.lblAddress2.Text = "Address 2";
			// 
			// txtAddress1
			// 
			this.txtAddress1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtAddress1.BackColor = System.Drawing.Color.White;
			this.txtAddress1.Border.Class = "TextBoxBorder";
			this.txtAddress1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtAddress1.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtAddress1.ForeColor = System.Drawing.Color.Black;
			this.txtAddress1.Location = new System.Drawing.Point(293, 220);
			this.txtAddress1.Name = "txtAddress1";
			this.txtAddress1.Size = new System.Drawing.Size(490, 50);
			this.txtAddress1.TabIndex = 15;
			this.txtAddress1.Enter += new System.EventHandler(this.pageThreeTextBox_Enter);
			this.txtAddress1.Leave += new System.EventHandler(this.Textbox_Leave);
			// 
			// lblAddress1
			// 
			this.lblAddress1.AutoSize = true;
			this.lblAddress1.BackColor = System.Drawing.Color.Transparent;
			this.lblAddress1.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblAddress1.ForeColor = System.Drawing.Color.Black;
			this.lblAddress1.Location = new System.Drawing.Point(22, 228);
			this.lblAddress1.Name = "lblAddress1";
			this.lblAddress1.Size = new System.Drawing.Size(161, 45);
			this.lblAddress1.TabIndex = 57;
			this.lblAddress1.Text = "Address 1";
			// 
			// txtLast
			// 
			this.txtLast.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtLast.BackColor = System.Drawing.Color.White;
			this.txtLast.Border.Class = "TextBoxBorder";
			this.txtLast.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtLast.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtLast.ForeColor = System.Drawing.Color.Black;
			this.txtLast.Location = new System.Drawing.Point(293, 150);
			this.txtLast.Name = "txtLast";
			this.txtLast.Size = new System.Drawing.Size(490, 50);
			this.txtLast.TabIndex = 14;
			this.txtLast.Enter += new System.EventHandler(this.pageThreeTextBox_Enter);
			this.txtLast.Leave += new System.EventHandler(this.Textbox_Leave);
			// 
			// lblLast
			// 
			this.lblLast.AutoSize = true;
			this.lblLast.BackColor = System.Drawing.Color.Transparent;
			this.lblLast.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblLast.ForeColor = System.Drawing.Color.Black;
			this.lblLast.Location = new System.Drawing.Point(22, 155);
			this.lblLast.Name = "lblLast";
			this.lblLast.Size = new System.Drawing.Size(170, 45);
			this.lblLast.TabIndex = 55;
			this.lblLast.Text = "Last Name";
			// 
			// txtFirst
			// 
			this.txtFirst.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtFirst.BackColor = System.Drawing.Color.White;
			this.txtFirst.Border.Class = "TextBoxBorder";
			this.txtFirst.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtFirst.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtFirst.ForeColor = System.Drawing.Color.Black;
			this.txtFirst.Location = new System.Drawing.Point(293, 80);
			this.txtFirst.MaxLength = 17;
			this.txtFirst.Name = "txtFirst";
			this.txtFirst.Size = new System.Drawing.Size(490, 50);
			this.txtFirst.TabIndex = 13;
			this.txtFirst.Enter += new System.EventHandler(this.pageThreeTextBox_Enter);
			this.txtFirst.Leave += new System.EventHandler(this.Textbox_Leave);
			// 
			// lblFirst
			// 
			this.lblFirst.AutoSize = true;
			this.lblFirst.BackColor = System.Drawing.Color.Transparent;
			this.lblFirst.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblFirst.ForeColor = System.Drawing.Color.Black;
			this.lblFirst.Location = new System.Drawing.Point(22, 85);
			this.lblFirst.Name = "lblFirst";
			this.lblFirst.Size = new System.Drawing.Size(174, 45);
			this.lblFirst.TabIndex = 53;
			this.lblFirst.Text = "First Name";
			// 
			// pageLienHolder
			// 
			this.pageLienHolder.BackColor = System.Drawing.Color.White;
			this.pageLienHolder.Controls.Add(this.txtLienZip);
			this.pageLienHolder.Controls.Add(this.txtLienState);
			this.pageLienHolder.Controls.Add(this.txtLienCity);
			this.pageLienHolder.Controls.Add(this.txtLienAddress2);
			this.pageLienHolder.Controls.Add(this.txtLienAddress1);
			this.pageLienHolder.Controls.Add(this.txtLienLast);
			this.pageLienHolder.Controls.Add(this.txtLienFirst);
			this.pageLienHolder.Controls.Add(this.lblPageThreeTitle);
			this.pageLienHolder.Controls.Add(this.lblLienCityStateZip);
			this.pageLienHolder.Controls.Add(this.lblLienAddress2);
			this.pageLienHolder.Controls.Add(this.lblLienAddress1);
			this.pageLienHolder.Controls.Add(this.lblLienLast);
			this.pageLienHolder.Controls.Add(this.lblLienFirst);
			this.pageLienHolder.ForeColor = System.Drawing.Color.Black;
			this.pageLienHolder.Location = new System.Drawing.Point(2506, 8);
			this.pageLienHolder.Name = "pageLienHolder";
			this.pageLienHolder.Size = new System.Drawing.Size(786, 419);
			this.pageLienHolder.TabIndex = 104;
			// 
			// txtLienZip
			// 
			this.txtLienZip.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.txtLienZip.BackColor = System.Drawing.Color.White;
			this.txtLienZip.Border.Class = "TextBoxBorder";
			this.txtLienZip.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtLienZip.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtLienZip.ForeColor = System.Drawing.Color.Black;
			this.txtLienZip.Location = new System.Drawing.Point(597, 357);
			this.txtLienZip.Name = "txtLienZip";
			this.txtLienZip.Size = new System.Drawing.Size(186, 50);
			this.txtLienZip.TabIndex = 26;
			this.txtLienZip.Enter += new System.EventHandler(this.pageFourTextBox_Enter);
			this.txtLienZip.Leave += new System.EventHandler(this.Textbox_Leave);
			// 
			// txtLienState
			// 
			this.txtLienState.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.txtLienState.BackColor = System.Drawing.Color.White;
			this.txtLienState.Border.Class = "TextBoxBorder";
			this.txtLienState.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtLienState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper;
			this.txtLienState.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtLienState.ForeColor = System.Drawing.Color.Black;
			this.txtLienState.Location = new System.Drawing.Point(535, 357);
			this.txtLienState.MaxLength = 2;
			this.txtLienState.Name = "txtLienState";
			this.txtLienState.Size = new System.Drawing.Size(56, 50);
			this.txtLienState.TabIndex = 25;
			this.txtLienState.Enter += new System.EventHandler(this.pageFourTextBox_Enter);
			this.txtLienState.Leave += new System.EventHandler(this.Textbox_Leave);
			// 
			// txtLienCity
			// 
			this.txtLienCity.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtLienCity.BackColor = System.Drawing.Color.White;
			this.txtLienCity.Border.Class = "TextBoxBorder";
			this.txtLienCity.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtLienCity.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtLienCity.ForeColor = System.Drawing.Color.Black;
			this.txtLienCity.Location = new System.Drawing.Point(293, 357);
			this.txtLienCity.MinimumSize = new System.Drawing.Size(236, 0);
			this.txtLienCity.Name = "txtLienCity";
			this.txtLienCity.Size = new System.Drawing.Size(236, 50);
			this.txtLienCity.TabIndex = 24;
			this.txtLienCity.Enter += new System.EventHandler(this.pageFourTextBox_Enter);
			this.txtLienCity.Leave += new System.EventHandler(this.Textbox_Leave);
			// 
			// txtLienAddress2
			// 
			this.txtLienAddress2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtLienAddress2.BackColor = System.Drawing.Color.White;
			this.txtLienAddress2.Border.Class = "TextBoxBorder";
			this.txtLienAddress2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtLienAddress2.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtLienAddress2.ForeColor = System.Drawing.Color.Black;
			this.txtLienAddress2.Location = new System.Drawing.Point(293, 293);
			this.txtLienAddress2.Name = "txtLienAddress2";
			this.txtLienAddress2.Size = new System.Drawing.Size(490, 50);
			this.txtLienAddress2.TabIndex = 23;
			this.txtLienAddress2.Enter += new System.EventHandler(this.pageFourTextBox_Enter);
			this.txtLienAddress2.Leave += new System.EventHandler(this.Textbox_Leave);
			// 
			// txtLienAddress1
			// 
			this.txtLienAddress1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtLienAddress1.BackColor = System.Drawing.Color.White;
			this.txtLienAddress1.Border.Class = "TextBoxBorder";
			this.txtLienAddress1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtLienAddress1.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtLienAddress1.ForeColor = System.Drawing.Color.Black;
			this.txtLienAddress1.Location = new System.Drawing.Point(293, 223);
			this.txtLienAddress1.Name = "txtLienAddress1";
			this.txtLienAddress1.Size = new System.Drawing.Size(490, 50);
			this.txtLienAddress1.TabIndex = 22;
			this.txtLienAddress1.Enter += new System.EventHandler(this.pageFourTextBox_Enter);
			this.txtLienAddress1.Leave += new System.EventHandler(this.Textbox_Leave);
			// 
			// txtLienLast
			// 
			this.txtLienLast.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtLienLast.BackColor = System.Drawing.Color.White;
			this.txtLienLast.Border.Class = "TextBoxBorder";
			this.txtLienLast.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtLienLast.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtLienLast.ForeColor = System.Drawing.Color.Black;
			this.txtLienLast.Location = new System.Drawing.Point(293, 154);
			this.txtLienLast.Name = "txtLienLast";
			this.txtLienLast.Size = new System.Drawing.Size(490, 50);
			this.txtLienLast.TabIndex = 21;
			this.txtLienLast.Enter += new System.EventHandler(this.pageFourTextBox_Enter);
			this.txtLienLast.Leave += new System.EventHandler(this.Textbox_Leave);
			// 
			// txtLienFirst
			// 
			this.txtLienFirst.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtLienFirst.BackColor = System.Drawing.Color.White;
			this.txtLienFirst.Border.Class = "TextBoxBorder";
			this.txtLienFirst.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtLienFirst.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtLienFirst.ForeColor = System.Drawing.Color.Black;
			this.txtLienFirst.Location = new System.Drawing.Point(293, 80);
			this.txtLienFirst.MaxLength = 17;
			this.txtLienFirst.Name = "txtLienFirst";
			this.txtLienFirst.Size = new System.Drawing.Size(490, 50);
			this.txtLienFirst.TabIndex = 20;
			this.txtLienFirst.Enter += new System.EventHandler(this.pageFourTextBox_Enter);
			this.txtLienFirst.Leave += new System.EventHandler(this.Textbox_Leave);
			// 
			// lblLienCityStateZip
			// 
			this.lblLienCityStateZip.AutoSize = true;
			this.lblLienCityStateZip.BackColor = System.Drawing.Color.Transparent;
			this.lblLienCityStateZip.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblLienCityStateZip.ForeColor = System.Drawing.Color.Black;
			this.lblLienCityStateZip.Location = new System.Drawing.Point(22, 365);
			this.lblLienCityStateZip.Name = "lblLienCityStateZip";
			this.lblLienCityStateZip.Size = new System.Drawing.Size(223, 45);
			this.lblLienCityStateZip.TabIndex = 88;
			this.lblLienCityStateZip.Text = "City, State, Zip";
			// 
			// lblLienAddress2
			// 
			this.lblLienAddress2.AutoSize = true;
			this.lblLienAddress2.BackColor = System.Drawing.Color.Transparent;
			this.lblLienAddress2.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblLienAddress2.ForeColor = System.Drawing.Color.Black;
			this.lblLienAddress2.Location = new System.Drawing.Point(22, 298);
			this.lblLienAddress2.Name = "lblLienAddress2";
			this.lblLienAddress2.Size = new System.Drawing.Size(161, 45);
			this.lblLienAddress2.TabIndex = 87;
			this.lblLienAddress2.Text = "Address 2";
			// 
			// lblLienAddress1
			// 
			this.lblLienAddress1.AutoSize = true;
			this.lblLienAddress1.BackColor = System.Drawing.Color.Transparent;
			this.lblLienAddress1.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblLienAddress1.ForeColor = System.Drawing.Color.Black;
			this.lblLienAddress1.Location = new System.Drawing.Point(22, 228);
			this.lblLienAddress1.Name = "lblLienAddress1";
			this.lblLienAddress1.Size = new System.Drawing.Size(161, 45);
			this.lblLienAddress1.TabIndex = 86;
			this.lblLienAddress1.Text = "Address 1";
			// 
			// lblLienLast
			// 
			this.lblLienLast.AutoSize = true;
			this.lblLienLast.BackColor = System.Drawing.Color.Transparent;
			this.lblLienLast.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblLienLast.ForeColor = System.Drawing.Color.Black;
			this.lblLienLast.Location = new System.Drawing.Point(22, 159);
			this.lblLienLast.Name = "lblLienLast";
			this.lblLienLast.Size = new System.Drawing.Size(170, 45);
			this.lblLienLast.TabIndex = 85;
			this.lblLienLast.Text = "Last Name";
			// 
			// lblLienFirst
			// 
			this.lblLienFirst.AutoSize = true;
			this.lblLienFirst.BackColor = System.Drawing.Color.Transparent;
			this.lblLienFirst.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblLienFirst.ForeColor = System.Drawing.Color.Black;
			this.lblLienFirst.Location = new System.Drawing.Point(22, 85);
			this.lblLienFirst.Name = "lblLienFirst";
			this.lblLienFirst.Size = new System.Drawing.Size(174, 45);
			this.lblLienFirst.TabIndex = 84;
			this.lblLienFirst.Text = "First Name";
			// 
			// pageLetter
			// 
			this.pageLetter.BackColor = System.Drawing.Color.White;
			this.pageLetter.Controls.Add(this.lblPickupDate);
			this.pageLetter.Controls.Add(this.txtPickupDate);
			this.pageLetter.Controls.Add(this.txtLetterConfirmationNo);
			this.pageLetter.Controls.Add(this.lblConfirmationNumber);
			this.pageLetter.Controls.Add(this.lblLetterDateMailed);
			this.pageLetter.Controls.Add(this.txtLetterDateSent);
			this.pageLetter.Controls.Add(this.optLetterMailedNo);
			this.pageLetter.Controls.Add(this.optLetterMailedYes);
			this.pageLetter.Controls.Add(this.lblLetterMailed);
			this.pageLetter.Controls.Add(this.lblPageFourTitle);
			this.pageLetter.Controls.Add(this.lblLetterDateToMail);
			this.pageLetter.Controls.Add(this.txtLetterDateToMail);
			this.pageLetter.ForeColor = System.Drawing.Color.Black;
			this.pageLetter.Location = new System.Drawing.Point(3340, 8);
			this.pageLetter.Name = "pageLetter";
			this.pageLetter.Size = new System.Drawing.Size(786, 419);
			this.pageLetter.TabIndex = 105;
			// 
			// lblPickupDate
			// 
			this.lblPickupDate.AutoSize = true;
			this.lblPickupDate.BackColor = System.Drawing.Color.Transparent;
			this.lblPickupDate.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblPickupDate.ForeColor = System.Drawing.Color.Black;
			this.lblPickupDate.Location = new System.Drawing.Point(22, 82);
			this.lblPickupDate.Name = "lblPickupDate";
			this.lblPickupDate.Size = new System.Drawing.Size(189, 45);
			this.lblPickupDate.TabIndex = 99;
			this.lblPickupDate.Text = "Pickup Date";
			// 
			// txtPickupDate
			// 
			this.txtPickupDate.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtPickupDate.BackColor = System.Drawing.Color.White;
			this.txtPickupDate.BackgroundStyle.Class = "DateTimeInputBackground";
			this.txtPickupDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtPickupDate.ButtonCustom.Image = LorviLio.Properties.Resources.Arrowhead_Down_01;
			this.txtPickupDate.ButtonCustom.Visible = true;
			this.txtPickupDate.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown;
			this.txtPickupDate.ButtonDropDown.Visible = true;
			this.txtPickupDate.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtPickupDate.ForeColor = System.Drawing.Color.Black;
			this.txtPickupDate.InputMouseWheelEnabled = false;
			this.txtPickupDate.IsPopupCalendarOpen = false;
			this.txtPickupDate.Location = new System.Drawing.Point(293, 80);
			this.txtPickupDate.MonthCalendar.AnnuallyMarkedDates = new System.DateTime[0];
			this.txtPickupDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtPickupDate.MonthCalendar.CalendarDimensions = new System.Drawing.Size(1, 1);
			this.txtPickupDate.MonthCalendar.ClearButtonVisible = true;
			this.txtPickupDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2;
			this.txtPickupDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90;
			this.txtPickupDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground;
			this.txtPickupDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid;
			this.txtPickupDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder;
			this.txtPickupDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1;
			this.txtPickupDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtPickupDate.MonthCalendar.DisplayMonth = new System.DateTime(2013, 6, 1, 0, 0, 0, 0);
			this.txtPickupDate.MonthCalendar.MarkedDates = new System.DateTime[0];
			this.txtPickupDate.MonthCalendar.MonthlyMarkedDates = new System.DateTime[0];
			this.txtPickupDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
			this.txtPickupDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90;
			this.txtPickupDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
			this.txtPickupDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtPickupDate.MonthCalendar.TodayButtonVisible = true;
			this.txtPickupDate.MonthCalendar.WeeklyMarkedDays = new System.DayOfWeek[0];
			this.txtPickupDate.Name = "txtPickupDate";
			this.txtPickupDate.Size = new System.Drawing.Size(490, 50);
			this.txtPickupDate.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro;
			this.txtPickupDate.TabIndex = 27;
			this.txtPickupDate.ValueChanged += new System.EventHandler(this.txtPickupDate_ValueChanged);
			this.txtPickupDate.ButtonCustomClick += new System.EventHandler(this.dateDropDown_Click);
			this.txtPickupDate.Enter += new System.EventHandler(this.pageFiveTextBox_Enter);
			// 
			// txtLetterConfirmationNo
			// 
			this.txtLetterConfirmationNo.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtLetterConfirmationNo.BackColor = System.Drawing.Color.White;
			this.txtLetterConfirmationNo.Border.Class = "TextBoxBorder";
			this.txtLetterConfirmationNo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtLetterConfirmationNo.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtLetterConfirmationNo.ForeColor = System.Drawing.Color.Black;
			this.txtLetterConfirmationNo.Location = new System.Drawing.Point(293, 355);
			this.txtLetterConfirmationNo.MaxLength = 17;
			this.txtLetterConfirmationNo.Name = "txtLetterConfirmationNo";
			this.txtLetterConfirmationNo.ReadOnly = true;
			this.txtLetterConfirmationNo.Size = new System.Drawing.Size(490, 50);
			this.txtLetterConfirmationNo.TabIndex = 32;
			this.txtLetterConfirmationNo.Enter += new System.EventHandler(this.pageFiveTextBox_Enter);
			// 
			// lblConfirmationNumber
			// 
			this.lblConfirmationNumber.AutoSize = true;
			this.lblConfirmationNumber.BackColor = System.Drawing.Color.Transparent;
			this.lblConfirmationNumber.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblConfirmationNumber.ForeColor = System.Drawing.Color.Black;
			this.lblConfirmationNumber.Location = new System.Drawing.Point(22, 360);
			this.lblConfirmationNumber.Name = "lblConfirmationNumber";
			this.lblConfirmationNumber.Size = new System.Drawing.Size(258, 45);
			this.lblConfirmationNumber.TabIndex = 97;
			this.lblConfirmationNumber.Text = "Confirmation No";
			// 
			// lblLetterDateMailed
			// 
			this.lblLetterDateMailed.AutoSize = true;
			this.lblLetterDateMailed.BackColor = System.Drawing.Color.Transparent;
			this.lblLetterDateMailed.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblLetterDateMailed.ForeColor = System.Drawing.Color.Black;
			this.lblLetterDateMailed.Location = new System.Drawing.Point(22, 290);
			this.lblLetterDateMailed.Name = "lblLetterDateMailed";
			this.lblLetterDateMailed.Size = new System.Drawing.Size(158, 45);
			this.lblLetterDateMailed.TabIndex = 95;
			this.lblLetterDateMailed.Text = "Date Sent";
			// 
			// txtLetterDateSent
			// 
			this.txtLetterDateSent.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtLetterDateSent.BackColor = System.Drawing.Color.White;
			this.txtLetterDateSent.BackgroundStyle.Class = "DateTimeInputBackground";
			this.txtLetterDateSent.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtLetterDateSent.ButtonCustom.Image = LorviLio.Properties.Resources.Arrowhead_Down_01;
			this.txtLetterDateSent.ButtonCustom.Visible = true;
			this.txtLetterDateSent.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown;
			this.txtLetterDateSent.ButtonDropDown.Visible = true;
			this.txtLetterDateSent.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtLetterDateSent.ForeColor = System.Drawing.Color.Black;
			this.txtLetterDateSent.InputMouseWheelEnabled = false;
			this.txtLetterDateSent.IsPopupCalendarOpen = false;
			this.txtLetterDateSent.Location = new System.Drawing.Point(293, 285);
			this.txtLetterDateSent.MonthCalendar.AnnuallyMarkedDates = new System.DateTime[0];
			this.txtLetterDateSent.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtLetterDateSent.MonthCalendar.CalendarDimensions = new System.Drawing.Size(1, 1);
			this.txtLetterDateSent.MonthCalendar.ClearButtonVisible = true;
			this.txtLetterDateSent.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2;
			this.txtLetterDateSent.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90;
			this.txtLetterDateSent.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground;
			this.txtLetterDateSent.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid;
			this.txtLetterDateSent.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder;
			this.txtLetterDateSent.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1;
			this.txtLetterDateSent.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtLetterDateSent.MonthCalendar.DisplayMonth = new System.DateTime(2013, 6, 1, 0, 0, 0, 0);
			this.txtLetterDateSent.MonthCalendar.MarkedDates = new System.DateTime[0];
			this.txtLetterDateSent.MonthCalendar.MonthlyMarkedDates = new System.DateTime[0];
			this.txtLetterDateSent.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
			this.txtLetterDateSent.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90;
			this.txtLetterDateSent.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
			this.txtLetterDateSent.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtLetterDateSent.MonthCalendar.TodayButtonVisible = true;
			this.txtLetterDateSent.MonthCalendar.WeeklyMarkedDays = new System.DayOfWeek[0];
			this.txtLetterDateSent.Name = "txtLetterDateSent";
			this.txtLetterDateSent.Size = new System.Drawing.Size(490, 50);
			this.txtLetterDateSent.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro;
			this.txtLetterDateSent.TabIndex = 31;
			this.txtLetterDateSent.ButtonCustomClick += new System.EventHandler(this.dateDropDown_Click);
			this.txtLetterDateSent.Enter += new System.EventHandler(this.pageFiveTextBox_Enter);
			// 
			// optLetterMailedNo
			// 
			this.optLetterMailedNo.AutoSize = true;
			this.optLetterMailedNo.BackColor = System.Drawing.Color.White;
			this.optLetterMailedNo.Checked = true;
			this.optLetterMailedNo.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.optLetterMailedNo.ForeColor = System.Drawing.Color.Black;
			this.optLetterMailedNo.Location = new System.Drawing.Point(433, 221);
			this.optLetterMailedNo.Name = "optLetterMailedNo";
			this.optLetterMailedNo.Size = new System.Drawing.Size(81, 49);
			this.optLetterMailedNo.TabIndex = 30;
			this.optLetterMailedNo.TabStop = true;
			this.optLetterMailedNo.Text = "No";
			this.optLetterMailedNo.UseVisualStyleBackColor = false;
			this.optLetterMailedNo.Enter += new System.EventHandler(this.pageFiveTextBox_Enter);
			// 
			// optLetterMailedYes
			// 
			this.optLetterMailedYes.AutoSize = true;
			this.optLetterMailedYes.BackColor = System.Drawing.Color.White;
			this.optLetterMailedYes.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.optLetterMailedYes.ForeColor = System.Drawing.Color.Black;
			this.optLetterMailedYes.Location = new System.Drawing.Point(293, 221);
			this.optLetterMailedYes.Name = "optLetterMailedYes";
			this.optLetterMailedYes.Size = new System.Drawing.Size(87, 49);
			this.optLetterMailedYes.TabIndex = 28;
			this.optLetterMailedYes.Text = "Yes";
			this.optLetterMailedYes.UseVisualStyleBackColor = false;
			this.optLetterMailedYes.Enter += new System.EventHandler(this.pageFiveTextBox_Enter);
			// 
			// lblLetterMailed
			// 
			this.lblLetterMailed.AutoSize = true;
			this.lblLetterMailed.BackColor = System.Drawing.Color.Transparent;
			this.lblLetterMailed.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblLetterMailed.ForeColor = System.Drawing.Color.Black;
			this.lblLetterMailed.Location = new System.Drawing.Point(22, 222);
			this.lblLetterMailed.Name = "lblLetterMailed";
			this.lblLetterMailed.Size = new System.Drawing.Size(131, 45);
			this.lblLetterMailed.TabIndex = 91;
			this.lblLetterMailed.Text = "Mailed?";
			// 
			// lblLetterDateToMail
			// 
			this.lblLetterDateToMail.AutoSize = true;
			this.lblLetterDateToMail.BackColor = System.Drawing.Color.Transparent;
			this.lblLetterDateToMail.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.lblLetterDateToMail.ForeColor = System.Drawing.Color.Black;
			this.lblLetterDateToMail.Location = new System.Drawing.Point(22, 155);
			this.lblLetterDateToMail.Name = "lblLetterDateToMail";
			this.lblLetterDateToMail.Size = new System.Drawing.Size(201, 45);
			this.lblLetterDateToMail.TabIndex = 64;
			this.lblLetterDateToMail.Text = "Date To Mail";
			// 
			// txtLetterDateToMail
			// 
			this.txtLetterDateToMail.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
			this.txtLetterDateToMail.BackColor = System.Drawing.Color.White;
			this.txtLetterDateToMail.BackgroundStyle.Class = "DateTimeInputBackground";
			this.txtLetterDateToMail.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtLetterDateToMail.ButtonCustom.Image = LorviLio.Properties.Resources.Arrowhead_Down_01;
			this.txtLetterDateToMail.ButtonCustom.Visible = true;
			this.txtLetterDateToMail.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown;
			this.txtLetterDateToMail.ButtonDropDown.Visible = true;
			this.txtLetterDateToMail.Font = new System.Drawing.Font("Segoe UI", 24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.txtLetterDateToMail.ForeColor = System.Drawing.Color.Black;
			this.txtLetterDateToMail.InputMouseWheelEnabled = false;
			this.txtLetterDateToMail.IsPopupCalendarOpen = false;
			this.txtLetterDateToMail.Location = new System.Drawing.Point(293, 150);
			this.txtLetterDateToMail.MonthCalendar.AnnuallyMarkedDates = new System.DateTime[0];
			this.txtLetterDateToMail.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtLetterDateToMail.MonthCalendar.CalendarDimensions = new System.Drawing.Size(1, 1);
			this.txtLetterDateToMail.MonthCalendar.ClearButtonVisible = true;
			this.txtLetterDateToMail.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2;
			this.txtLetterDateToMail.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90;
			this.txtLetterDateToMail.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground;
			this.txtLetterDateToMail.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid;
			this.txtLetterDateToMail.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder;
			this.txtLetterDateToMail.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1;
			this.txtLetterDateToMail.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtLetterDateToMail.MonthCalendar.DisplayMonth = new System.DateTime(2013, 6, 1, 0, 0, 0, 0);
			this.txtLetterDateToMail.MonthCalendar.MarkedDates = new System.DateTime[0];
			this.txtLetterDateToMail.MonthCalendar.MonthlyMarkedDates = new System.DateTime[0];
			this.txtLetterDateToMail.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
			this.txtLetterDateToMail.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90;
			this.txtLetterDateToMail.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
			this.txtLetterDateToMail.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
			this.txtLetterDateToMail.MonthCalendar.TodayButtonVisible = true;
			this.txtLetterDateToMail.MonthCalendar.WeeklyMarkedDays = new System.DayOfWeek[0];
			this.txtLetterDateToMail.Name = "txtLetterDateToMail";
			this.txtLetterDateToMail.Size = new System.Drawing.Size(490, 50);
			this.txtLetterDateToMail.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro;
			this.txtLetterDateToMail.TabIndex = 28;
			this.txtLetterDateToMail.ButtonCustomClick += new System.EventHandler(this.dateDropDown_Click);
			this.txtLetterDateToMail.Enter += new System.EventHandler(this.pageFiveTextBox_Enter);
			// 
			// txtFocusBox
			// 
			this.txtFocusBox.BackColor = System.Drawing.Color.White;
			this.txtFocusBox.ForeColor = System.Drawing.Color.Black;
			this.txtFocusBox.Location = new System.Drawing.Point(-100, -100);
			this.txtFocusBox.Name = "txtFocusBox";
			this.txtFocusBox.Size = new System.Drawing.Size(69, 22);
			this.txtFocusBox.TabIndex = 64;
			// 
			// frmMain
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.BackColor = System.Drawing.Color.White;
			this.ClientSize = new System.Drawing.Size(1296, 699);
			this.Controls.Add(this.btnRescind);
			this.Controls.Add(this.btnSend);
			this.Controls.Add(this.txtFocusBox);
			this.Controls.Add(this.btnPrint);
			this.Controls.Add(this.pageSlider1);
			this.Controls.Add(this.pnlBottom);
			this.Controls.Add(this.lblListTitle);
			this.Controls.Add(this.pnlTop);
			this.Controls.Add(this.lvVehicles);
			this.Controls.Add(this.shapeContainer2);
			this.DoubleBuffered = true;
			this.Font = new System.Drawing.Font("Segoe UI", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "frmMain";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "LorviLio";
			this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
			this.Load += new System.EventHandler(this.frmMain_Load);
			this.Shown += new System.EventHandler(this.frmMain_Shown);
			this.pnlTop.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.btnHelp)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.btnSettings)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.btnClose)).EndInit();
			this.pnlBottom.ResumeLayout(false);
			this.pnlBottom.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.btnClear)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.btnSave)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.btnInquire)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.btnDelete)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.btnRescind)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.btnSend)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.btnPrint)).EndInit();
			this.ctxMenuSearch.ResumeLayout(false);
			this.pageSlider1.ResumeLayout(false);
			this.pageVehicle.ResumeLayout(false);
			this.pageVehicle.PerformLayout();
			this.pageAuction.ResumeLayout(false);
			this.pageAuction.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.txtRecoveryFee)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtStorageFee)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtAdminFee)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtTowCharge)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtAuctionDate)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtAuctionTime)).EndInit();
			this.pageCustomer.ResumeLayout(false);
			this.pageCustomer.PerformLayout();
			this.pageLienHolder.ResumeLayout(false);
			this.pageLienHolder.PerformLayout();
			this.pageLetter.ResumeLayout(false);
			this.pageLetter.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.txtPickupDate)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtLetterDateSent)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtLetterDateToMail)).EndInit();
			this.ResumeLayout(false);
			this.PerformLayout();

	    }
    }
}
