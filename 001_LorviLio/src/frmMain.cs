/*
 * Main window: a list of vehicles on the left and their details spread over slider pages for
 * vehicle, auction, owner, lienholder and letter. On load it reuses or creates the shared
 * Main.dataObject, takes the first store location into Main.storeLocation, fills the list with
 * vehicles not yet mailed and resets every field. Selecting a row clears the form and then fills
 * it from the Vehicle stored in the row's Tag, including its first owner, first lienholder and
 * first letter. clearAll, calculateStorageFee and updateCountLabels all read Main.storeLocation,
 * so it must be set before any of them runs.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using DevComponents.DotNetBar;
using DevComponents.DotNetBar.Metro;
using LorviLio.CylaNixLookup;
using PeldaLin;

namespace LorviLio
{
	public partial class frmMain : MetroForm  
	{
        #region Controls
        private System.Windows.Forms.ListView lvVehicles;
        private System.Windows.Forms.ColumnHeader col1;
        private DevComponents.DotNetBar.StyleManager styleManager1;
        private DevComponents.DotNetBar.StyleManagerAmbient styleManagerAmbient1;
        private System.Windows.Forms.Label lblTitle;
        private System.Windows.Forms.PictureBox btnPrint;
        private System.Windows.Forms.PictureBox btnSend;
        private System.Windows.Forms.Panel pnlTop;
        private System.Windows.Forms.PictureBox btnClose;
        private System.Windows.Forms.Label lblListTitle;
        private System.Windows.Forms.Panel pnlBottom;
        private System.Windows.Forms.PictureBox btnInquire;
        private System.Windows.Forms.PictureBox btnDelete;
        private DevComponents.DotNetBar.SuperTooltip superTooltip1;
        private System.Windows.Forms.PictureBox btnSettings;
        private Microsoft.VisualBasic.PowerPacks.ShapeContainer shapeContainer1;
        private Microsoft.VisualBasic.PowerPacks.LineShape lineShape1;
        private Microsoft.VisualBasic.PowerPacks.ShapeContainer shapeContainer3;
        private Microsoft.VisualBasic.PowerPacks.LineShape lineShape3;
        private Microsoft.VisualBasic.PowerPacks.LineShape lineShape2;
        private Microsoft.VisualBasic.PowerPacks.ShapeContainer shapeContainer2;
        private DevComponents.DotNetBar.Controls.TextBoxX txtSearch;
        private System.Windows.Forms.ContextMenuStrip ctxMenuSearch;
        private System.Windows.Forms.ToolStripMenuItem ctxVIN;
        private System.Windows.Forms.ToolStripMenuItem ctxMake;
        private System.Windows.Forms.ToolStripMenuItem ctxModel;
        private System.Windows.Forms.ToolStripMenuItem ctxPickupDate;
        private DevComponents.DotNetBar.Controls.PageSlider pageSlider1;
        private DevComponents.DotNetBar.Controls.PageSliderPage pageVehicle;
        private System.Windows.Forms.Label lblPageOneTitle;
        private DevComponents.DotNetBar.Controls.TextBoxX txtModel;
        private System.Windows.Forms.Label lblModel;
        private DevComponents.DotNetBar.Controls.TextBoxX txtMake;
        private System.Windows.Forms.Label lblMake;
        private DevComponents.DotNetBar.Controls.TextBoxX txtYear;
        private System.Windows.Forms.Label lblYear;
        private DevComponents.DotNetBar.Controls.TextBoxX txtVIN;
        private System.Windows.Forms.Label lblVIN;
        private DevComponents.DotNetBar.Controls.PageSliderPage pageCustomer;
        private DevComponents.DotNetBar.Controls.TextBoxX txtZip;
        private DevComponents.DotNetBar.Controls.TextBoxX txtState;
        private DevComponents.DotNetBar.Controls.TextBoxX txtCity;
        private System.Windows.Forms.Label lblPageTwoTitle;
        private System.Windows.Forms.Label lblCityStateZip;
        private DevComponents.DotNetBar.Controls.TextBoxX txtAddress2;
        private System.Windows.Forms.Label lblAddress2;
        private DevComponents.DotNetBar.Controls.TextBoxX txtAddress1;
        private System.Windows.Forms.Label lblAddress1;
        private DevComponents.DotNetBar.Controls.TextBoxX txtLast;
        private System.Windows.Forms.Label lblLast;
        private DevComponents.DotNetBar.Controls.TextBoxX txtFirst;
        private System.Windows.Forms.Label lblFirst;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label15;
        private System.Windows.Forms.Label label16;
        private System.Windows.Forms.Label label17;
        private System.Windows.Forms.Label label18;
        private System.Windows.Forms.Label label19;
        private DevComponents.DotNetBar.Controls.PageSliderPage pageLienHolder;
        private System.Windows.Forms.Label lblPageThreeTitle;
        private System.Windows.Forms.Label lblLienCityStateZip;
        private System.Windows.Forms.Label lblLienAddress2;
        private System.Windows.Forms.Label lblLienAddress1;
        private System.Windows.Forms.Label lblLienLast;
        private System.Windows.Forms.Label lblLienFirst;
        private DevComponents.DotNetBar.Controls.TextBoxX txtLienZip;
        private DevComponents.DotNetBar.Controls.TextBoxX txtLienState;
        private DevComponents.DotNetBar.Controls.TextBoxX txtLienCity;
        private DevComponents.DotNetBar.Controls.TextBoxX txtLienAddress2;
        private DevComponents.DotNetBar.Controls.TextBoxX txtLienAddress1;
        private DevComponents.DotNetBar.Controls.TextBoxX txtLienLast;
        private DevComponents.DotNetBar.Controls.TextBoxX txtLienFirst;
        private DevComponents.DotNetBar.Controls.PageSliderPage pageLetter;
        private System.Windows.Forms.Label lblPageFourTitle;
        private System.Windows.Forms.Label lblLetterDateToMail;
        private DevComponents.Editors.DateTimeAdv.DateTimeInput txtLetterDateToMail;
        private System.Windows.Forms.RadioButton optLetterMailedNo;
        private System.Windows.Forms.RadioButton optLetterMailedYes;
        private System.Windows.Forms.Label lblLetterMailed;
        private System.Windows.Forms.Label lblLetterDateMailed;
        private DevComponents.Editors.DateTimeAdv.DateTimeInput txtLetterDateSent;
        private System.Windows.Forms.PictureBox btnSave;
        private DevComponents.DotNetBar.Controls.TextBoxX txtLetterConfirmationNo;
        private System.Windows.Forms.Label lblConfirmationNumber;
        private System.Windows.Forms.Label lblPickupDate;
        private DevComponents.Editors.DateTimeAdv.DateTimeInput txtPickupDate;
        private System.Windows.Forms.TextBox txtFocusBox;
        private System.Windows.Forms.LinkLabel lblLettersRemaining;
        private System.Windows.Forms.LinkLabel lblInquiresRemaining;
        private System.Windows.Forms.PictureBox btnClear;
        private DevComponents.DotNetBar.Controls.TextBoxX txtTowedFrom;
        private System.Windows.Forms.Label lblTowedFrom;
        private DevComponents.DotNetBar.Controls.PageSliderPage pageAuction;
        private System.Windows.Forms.Label lblPageFiveTitle;
        private DevComponents.Editors.DateTimeAdv.DateTimeInput txtAuctionTime;
        private System.Windows.Forms.Label lblAuctionTime;
        private DevComponents.DotNetBar.Controls.TextBoxX txtAuctionLocation;
        private System.Windows.Forms.Label lblAuctionLocation;
        private DevComponents.Editors.DateTimeAdv.DateTimeInput txtAuctionDate;
        private System.Windows.Forms.Label lblAuctionDate;
        private System.Windows.Forms.Label lblAdminFee;
        private System.Windows.Forms.Label lblStorageFee;
        private System.Windows.Forms.Label lblTowCharge;
        private DevComponents.Editors.DoubleInput txtStorageFee;
        private DevComponents.Editors.DoubleInput txtAdminFee;
        private DevComponents.Editors.DoubleInput txtTowCharge;
        private DevComponents.Editors.DoubleInput txtRecoveryFee;
        private System.Windows.Forms.Label lblRecoveryFee;
        private System.Windows.Forms.PictureBox btnHelp;
        private System.Windows.Forms.PictureBox btnRescind;
        private System.ComponentModel.IContainer components = null;
        #endregion

        #region Member Variables
        /// <summary>
        /// Only ever reset to null here, in clearAll.
        /// </summary>
        CylaNixLookup.Results LookupResults = null;
		/// <summary>
		/// The vehicle currently shown; null means nothing is selected, which is how
		/// btnDelete_Click and calculateStorageFee tell the two states apart.
		/// </summary>
		Vehicle               vehicle       = null;
		/// <summary>
		/// Starts as an empty array, but clearAll sets it to null, so code reading it has to handle
		/// both; countCreditsRequired does.
		/// </summary>
		Owner[]               owner         = new Owner[]{};
		LienHolder[]          lienholder    = new LienHolder[]{};
		Letter                letter        = null;
		/// <summary>
		/// Reset to false in clearAll; nothing else in this class sets it.
		/// </summary>
		bool                  bLookedUp     = false;
		
		#endregion

		#region Constructors
		public frmMain()
		{
			InitializeComponent();
		}
		#endregion

        #region EventHandlers

        /// <summary>
        /// The order matters: the data helper must exist before StoreLocation is built, and
        /// Main.storeLocation must be set before refreshVehicles (through updateCountLabels) and
        /// clearAll read its fields.
        /// </summary>
        private void frmMain_Load(object sender, EventArgs e)
        {
            try
            {
                // A helper created earlier is kept as it is; only a missing one is built here with
                // the login from the settings.
                if (Main.dataObject == null)
                {
                    PeldaLinHelper helper = new PeldaLinHelper();
                    helper.LoginInfo = Main.GetDataLogin();
                    Main.dataObject = helper;
                }

                StoreLocation store = new StoreLocation(Main.dataObject);
                StoreLocation[] locations = new StoreLocation[]{};

                locations = store.getLocations();

                // Throwing here jumps to the catch, which shows the message and skips the rest of
                // the load.
                if (locations.Length == 0)
                {
                    throw new ApplicationException("Locations Table is not defined");
                }

                // for now we'll just grab the first one defined.
                Main.storeLocation = locations[0]; 

                refreshVehicles();
                lblInquiresRemaining.TabStop = false;
                lblLettersRemaining.TabStop = false;
                
                // Wheel movement anywhere on the form is routed to the page slider, not just over
                // the slider itself.
                this.MouseWheel += new MouseEventHandler(pageSlider1_MouseWheel);

                clearAll();
                // Keeps the single column 20 pixels narrower than the list so the vehicle text
                // fills the row.
                col1.Width = lvVehicles.Width - 20;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.ToString());
            }
        }

        private void pageSlider1_MouseWheel(object sender, MouseEventArgs e)
        {
            try
            {
                // One wheel notch is a Delta of 120, so a notch down (-120) raises the page index
                // by 1 and a notch up lowers it by 1. Integer division turns a partial Delta such
                // as 60 into 0, so the page does not move.
                pageSlider1.SelectedPageIndex -= e.Delta / 120;
            }
            catch
            {
                // don't crash if scrolled out of range
            }
        }

        /// <summary>
        /// One handler is shared by several picture buttons and tells them apart by control Name.
        /// Any other name is left unchanged.
        /// </summary>
        private void btnSend_MouseHover(object sender, EventArgs e)
        {
            System.Windows.Forms.PictureBox theButton = sender as PictureBox;
            switch (theButton.Name)
            {
                case "btnSend":
                    theButton.Image = global::LorviLio.Properties.Resources.Mail_Send_hover;
                    break;
                case "btnRescind":
                    theButton.Image = global::LorviLio.Properties.Resources.Mail_Rescind_hover;
                    break;
                case "btnPrint":
                    theButton.Image = global::LorviLio.Properties.Resources.Printer_hover;
                    break;
            }
        }

        /// <summary>
        /// Puts back the normal image for the same three buttons that the hover handler changes.
        /// </summary>
        private void btnSend_MouseLeave(object sender, EventArgs e)
        {
            PictureBox theButton = sender as PictureBox;
            switch (theButton.Name)
            {
                case "btnSend":
                    theButton.Image = global::LorviLio.Properties.Resources.Mail_Send;
                    break;
                case "btnRescind":
                    theButton.Image = global::LorviLio.Properties.Resources.Mail_Rescind;
                    break;
                case "btnPrint":
                    theButton.Image = global::LorviLio.Properties.Resources.Printer;
                    break;
            }
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            Application.Exit();
        }

        /// <summary>
        /// Opens the search-type menu just below the search box, with its right edge lined up with
        /// the box's right edge. For example, Left 100, Width 200 and a menu width of 150 give x =
        /// 150.
        /// </summary>
        private void btnSearchDropDown_Click(object sender, EventArgs e)
        {
            Point p = new Point(txtSearch.Left + (txtSearch.Width - ctxMenuSearch.Width), txtSearch.Top + txtSearch.Height);
            ctxMenuSearch.Show(pnlTop, p);
        }
        
        /// <summary>
        /// Exactly one Vehicle field is filled from the search text, picked by whichever menu item
        /// is checked. VIN, make and model get a leading "%" added to the text, while the
        /// pickup-date search passes the text unchanged. If nothing is checked, the search falls
        /// back to VIN. The results replace the list contents.
        /// </summary>
        private void btnSearch_Click(object sender, EventArgs e)
        {
            Vehicle v = new Vehicle(Main.dataObject);
            Vehicle[] vehicles = new Vehicle[] { };

            if (this.ctxVIN.Checked)
            {
                v.VIN = "%" + this.txtSearch.Text;
            }
            else if (this.ctxMake.Checked)
            {
                v.Make = "%" + this.txtSearch.Text;
            }
            else if (this.ctxModel.Checked)
            {
                v.Model = "%" + this.txtSearch.Text;
            }
            else if (this.ctxPickupDate.Checked)
            {
                v.searchDatePickedUp = this.txtSearch.Text;
            }
            else
            {
                v.VIN = "%" + this.txtSearch.Text;
            }
            vehicles = v.Find();
            refreshVehicles(vehicles);
        }

        /// <summary>
        /// Makes the menu items act like radio buttons: all are unchecked, then only the clicked
        /// one is checked.
        /// </summary>
        private void ctxMenuSearchItem_Click(object sender, EventArgs e)
        {
            ctxVIN.Checked = false;
            ctxMake.Checked = false;
            ctxModel.Checked = false;
            ctxPickupDate.Checked = false;
            (sender as ToolStripMenuItem).Checked = true;
        }

        /// <summary>
        /// clearAll has to run first, because setVehicle only fills the owner and lienholder pages
        /// when the vehicle has entries for them. Without the clear, the previous vehicle's names
        /// would stay on screen.
        /// </summary>
        private void lvVehicles_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                // clear out current entries
                clearAll();

                if (lvVehicles.SelectedItems.Count > 0)
                {
                    // The Tag was set to the Vehicle object when the row was built in
                    // refreshVehicles(Vehicle[]).
                    setVehicle((Vehicle)lvVehicles.SelectedItems[0].Tag);
                }
                else
                {
                    txtFocusBox.Focus();
                }
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show(ex.ToString());
            }
        }

		/// <summary>
		/// Focusing a field slides its page into view, so tabbing through the fields moves through
		/// the pages. Note the mapping: the "Two" handler shows the auction page and "Three" shows
		/// the customer page.
		/// </summary>
		private void pageOneTextBox_Enter(object sender, EventArgs e)
		{
			pageSlider1.SelectedPage = pageVehicle;
		}

		private void pageTwoTextBox_Enter(object sender, EventArgs e)
		{
			pageSlider1.SelectedPage = pageAuction;
		}

		private void pageThreeTextBox_Enter(object sender, EventArgs e)
		{
			pageSlider1.SelectedPage = pageCustomer;
		}

		private void pageFourTextBox_Enter(object sender, EventArgs e)
		{
			pageSlider1.SelectedPage = pageLienHolder;
		}

		private void pageFiveTextBox_Enter(object sender, EventArgs e)
		{
			pageSlider1.SelectedPage = pageLetter;
		}

        /// <summary>
        /// The main window is hidden while the modal settings dialog is open and shown again once
        /// the dialog closes.
        /// </summary>
        private void btnSettings_Click(object sender, EventArgs e)
        {
            frmSettings s = new frmSettings();

            this.Hide();
            s.ShowDialog(this);
            this.Show();
        }

		/// <summary>
		/// Does nothing unless a vehicle is loaded. After a confirmed delete it clears the form and
		/// reloads the not-yet-mailed list.
		/// </summary>
		private void btnDelete_Click(object sender, EventArgs e)
		{
			if (this.vehicle != null ) {
				DialogResult res = MessageBox.Show("Are you sure you wish to delete this " +
					    vehicle.Year + " " + vehicle.Make + "?",
						"Confirm Delete",
					    MessageBoxButtons.YesNo,
						MessageBoxIcon.Question);
				if (res == DialogResult.Yes) {
					this.vehicle.Delete();

					// Clear and refresh!
					clearAll();
					refreshVehicles();
				}
			}
		}

        /// <summary>
        /// Enter in the search box runs the search. Setting Handled stops the text box from
        /// processing the carriage return itself.
        /// </summary>
        private void txtSearch_Keypress(object sender, KeyPressEventArgs e)
        {
            if (e.KeyChar == '\r')
            {
                this.btnSearch_Click(sender, e);
                e.Handled = true;
            }
        }

        private void lvVehicles_MouseUp(object sender, MouseEventArgs e)
        {
            txtFocusBox.Focus();
        }

        #endregion

        #region Private Functions

        /// <summary>
        /// Resets both the cached records and every field to the state for no vehicle selected.
        /// Pickup date is set to today before the mail date is worked out from it, and
        /// calculateStorageFee runs last with that date. For example, a StoragePerDay of 5.0 gives
        /// a fee of 5.0 for one day. Main.storeLocation must already be set.
        /// </summary>
        private void clearAll()
        {

            this.LookupResults = null;
            this.bLookedUp = false;
            this.vehicle = null;
            this.owner = null;
            this.lienholder = null;
            this.letter = null;

            txtVIN.ResetText();
            txtYear.ResetText();
            txtMake.ResetText();
            txtModel.ResetText();
            txtPickupDate.Value = System.DateTime.Today;
            txtTowedFrom.ResetText();
            txtAuctionLocation.ResetText();
            txtAuctionDate.ResetValue();
            txtAuctionTime.ResetValue();
            txtTowCharge.ResetText();
            txtStorageFee.ResetText();
            txtAdminFee.ResetText();
            txtRecoveryFee.ResetText();

            txtFirst.ResetText();
            txtLast.ResetText();
            txtAddress1.ResetText();
            txtAddress2.ResetText();
            txtCity.ResetText();
            txtState.ResetText();
            txtZip.ResetText();

            txtLienFirst.ResetText();
            txtLienLast.ResetText();
            txtLienAddress1.ResetText();
            txtLienAddress2.ResetText();
            txtLienCity.ResetText();
            txtLienState.ResetText();
            txtLienZip.ResetText();

            // The mail date is derived from the pickup date just set above plus the store's
            // DaysToMail, through Main.getNextAvailableDate.
            txtLetterDateToMail.Value = Main.getNextAvailableDate(txtPickupDate.Value,Main.storeLocation.DaysToMail);
            txtLetterDateSent.ResetValue();
            optLetterMailedNo.Checked = true;
            optLetterMailedYes.Checked = false;
            txtLetterConfirmationNo.ResetText();

            // Restores the Send and Inquire buttons that setLetter and setVehicle may have
            // disabled. Delete stays off until a vehicle is selected.
            txtLetterDateSent.Enabled = true;
            btnSend.Enabled = true;
            btnSend.Image = global::LorviLio.Properties.Resources.Mail_Send;
            btnInquire.Enabled = true;
            btnInquire.Image = global::LorviLio.Properties.Resources.Data_Find;
            btnDelete.Enabled = false;
            btnDelete.Image = global::LorviLio.Properties.Resources.Delete_disabled;
            calculateStorageFee();

        }

        /// <summary>
        /// Shows the vehicles that have not been mailed. Any error, including one rethrown by the
        /// overload below, is shown in a message box.
        /// </summary>
        private void refreshVehicles()
        {
            try
            {
                Vehicle vehicle = new Vehicle(Main.dataObject);

                Vehicle[] vehicles = vehicle.getAllVehiclesNotMailed();
                refreshVehicles(vehicles);
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.ToString());
            }
        }

        /// <summary>
        /// Rebuilds the list from the given array, with "Year Make Model" as the text and the
        /// Vehicle in Tag. Errors are rethrown to the caller.
        /// </summary>
        private void refreshVehicles(Vehicle[] vehicles)
        {
            try
            {
                lvVehicles.Items.Clear();
                // GetUpperBound(0) is Length - 1, so an empty array gives -1 and the loop adds
                // nothing.
                for (int i = 0; i <= vehicles.GetUpperBound(0); i++)
                {
                    string s = vehicles[i].Year + " " + vehicles[i].Make + " " + vehicles[i].Model;
                    ListViewItem item = new ListViewItem();
                    // A row turns lime only when the vehicle's first letter has Mailed status.
                    // Vehicles with no letters keep the default color.
                    if (vehicles[i].letters.Length > 0)
                    {
                        if (vehicles[i].letters[0].mailed == Letter.MailedStatus.Mailed)
                        {
                            item.BackColor = System.Drawing.Color.FromName("Lime");
                        }
                    }
                    item.Tag = vehicles[i];
                    item.Text = s;
                    lvVehicles.Items.Add(item);
                }
                if (lvVehicles.SelectedItems.Count > 0) lvVehicles.SelectedItems[0].Selected = false;
                // Runs after every list reload, so each search or refresh also queries the
                // remaining counts.
                updateCountLabels();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Asks CylaNixLookup for the remaining inquiries and letters using the store's account
        /// number and password. Either label turns red at 5 or fewer, for example 5 is red and 6 is
        /// black. Any failure, including a null store location, sets both labels to N/A.
        /// </summary>
        private void updateCountLabels()
        {
            try
            {
                CylaNixLookup.CylaNixLookup lookup = new CylaNixLookup.CylaNixLookup();
                long InquiresLeft = lookup.GetRemainingInquiries(new accountInfo() { accountNo = Main.storeLocation.AccountNo, password = Main.storeLocation.CylaNixPassword });
                int LettersLeft   = lookup.GetRemainingLetterRequests(new accountInfo() {accountNo = Main.storeLocation.AccountNo, password = Main.storeLocation.CylaNixPassword} );

                lblInquiresRemaining.Text = "Inquiries Left: " + InquiresLeft;
                lblLettersRemaining.Text = "Letters Left: " + LettersLeft;

                if (InquiresLeft <= 5)
                    lblInquiresRemaining.LinkColor = System.Drawing.Color.FromArgb(255, 0, 0);
                else
                    lblInquiresRemaining.LinkColor = System.Drawing.Color.FromArgb(0,0,0);

                if (LettersLeft <= 5)
                    lblLettersRemaining.LinkColor = System.Drawing.Color.FromArgb(255, 0, 0);
                else
                    lblLettersRemaining.LinkColor = System.Drawing.Color.FromArgb(0, 0, 0);
}
            catch (Exception)
            {
                lblInquiresRemaining.Text = "Inquiries Left: N/A";
                lblLettersRemaining.Text  = "LettersLeft : N/A";
            }
        }

        /// <summary>
        /// Fee = days stored × StoragePerDay, counting both the pickup day and today. For example,
        /// a pickup three days ago gives (3 + 1) × 10.0 = 40.0. Deleted vehicles are skipped so
        /// their stored fee is kept.
        /// </summary>
        private void calculateStorageFee()
        {
            try
            {
                if ((vehicle != null) && (vehicle.Deleted == Vehicle.DeletedCodes.Deleted))
                    return;

                double dailyRate = Main.storeLocation.StoragePerDay;
                int noDays = 0;

                if (txtPickupDate.Value > DateTime.MinValue)
                {
                    // Rebuilding the date from year, month and day drops the time of day, so only
                    // calendar days are counted.
                    noDays = (DateTime.Now.Date - new DateTime(txtPickupDate.Value.Year, txtPickupDate.Value.Month, txtPickupDate.Value.Day)).Days + 1;
                    txtStorageFee.Value = noDays * dailyRate;
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.ToString());
            }
        }

        #endregion

        #region Properties
        /// <summary>
        /// Loads the vehicle by id and hands it to the Vehicle overload. Lookup errors are shown in
        /// a message box.
        /// </summary>
        public void setVehicle(String id)
        {
            try
            {
                Vehicle v = new Vehicle(Main.dataObject);
                v = v.getVehicle(id);
                setVehicle(v);
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.ToString());
            }
        }

        /// <summary>
        /// Fills every page from the vehicle. The storage fee shown is the stored value, not one
        /// recalculated. Owner and lienholder pages are filled only when entries exist, and only
        /// from the first one. A vehicle without letters gets a mail date computed from its pickup
        /// date. Inquire is disabled once the vehicle has been looked up, and Delete is enabled.
        /// </summary>
        public void setVehicle(Vehicle v)
        {
            try
            {
                this.vehicle = v;

                txtVIN.Text = v.VIN;
                txtYear.Text = v.Year;
                txtMake.Text = v.Make;
                txtModel.Text = v.Model;
                txtPickupDate.Value = v.datePickedUp;
                txtTowedFrom.Text = v.TowedFrom;
                txtAuctionLocation.Text = v.AuctionLocation;
                txtAuctionDate.Value = v.AuctionDate;
                txtAuctionTime.Value = v.AuctionTime;
                txtTowCharge.Value = vehicle.TowCharge;
                txtStorageFee.Value = vehicle.StorageFee;
                txtAdminFee.Value = vehicle.AdminFee;
                txtRecoveryFee.Value = vehicle.RecoveryFee;

                if (v.owners.Length > 0)
                    setOwner(v.owners);
                if (v.lienholders.Length > 0)
                    setLienHolder(v.lienholders);
                if (v.letters.Length > 0)
                {
                    // The first letter is reloaded by id through setLetter(String), not taken
                    // directly from the array.
                    setLetter(v.letters[0].id);
                }
                else
                {
                    txtLetterDateToMail.Value = Main.getNextAvailableDate(v.datePickedUp,Main.storeLocation.DaysToMail);
                }
                if (this.vehicle.LookedUp)
                {
                    btnInquire.Enabled = false;
                    btnInquire.Image = global::LorviLio.Properties.Resources.Data_Find_Disabled;
                }
                else
                {
                    btnInquire.Enabled = true;
                    btnInquire.Image = global::LorviLio.Properties.Resources.Data_Find;
                }

                btnDelete.Enabled = true;
                btnDelete.Image = global::LorviLio.Properties.Resources.Delete;

                txtFocusBox.Focus();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.ToString());
            }

        }

        /// <summary>
        /// Keeps the whole array for countCreditsRequired but shows only the first owner. An empty
        /// array throws on o[0], which is caught and shown.
        /// </summary>
        public void setOwner(Owner[] o)
        {
            try
            {
                this.owner = o;
                txtFirst.Text = o[0].FirstName;
                txtLast.Text = o[0].LastName;
                txtAddress1.Text = o[0].Address1;
                txtAddress2.Text = o[0].Address2;
                txtCity.Text = o[0].City;
                txtState.Text = o[0].State;
                txtZip.Text = o[0].Zip;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.ToString());
            }
        }

        /// <summary>
        /// Same pattern as setOwner: the whole array is kept, only the first lienholder is shown.
        /// </summary>
        public void setLienHolder(LienHolder[] l)
        {
            try
            {
                this.lienholder = l;
                txtLienFirst.Text = l[0].FirstName;
                txtLienLast.Text = l[0].LastName;
                txtLienAddress1.Text = l[0].Address1;
                txtLienAddress2.Text = l[0].Address2;
                txtLienCity.Text = l[0].City;
                txtLienState.Text = l[0].State;
                txtLienZip.Text = l[0].Zip;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.ToString());
            }
        }

        /// <summary>
        /// Loads the letter by id and passes it to the Letter overload.
        /// </summary>
        public void setLetter(String id)
        {
            try
            {
                Letter l = new Letter(Main.dataObject);

                l = l.getLetter(id);

                setLetter(l);
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.ToString());
            }
        }

        /// <summary>
        /// Shows the letter's dates, mailed status and confirmation number. A letter sent with the
        /// DSSALSend type locks Send and the sent date and shows Rescind. Any other type unlocks
        /// them and hides Rescind.
        /// </summary>
        public void setLetter(Letter l)
        {
            try
            {
                this.letter = l;
                txtLetterDateToMail.Value = l.dateToMail;
                txtLetterDateSent.Value = l.dateMailed;
                if (l.mailed == Letter.MailedStatus.Mailed)
                {
                    optLetterMailedYes.Checked = true;
                }
                else
                {
                    optLetterMailedNo.Checked = true;
                }
                txtLetterConfirmationNo.Text = l.confirmationNo;
                if (l.mailSendType == Letter.MailSendTypes.DSSALSend)
                {
                    txtLetterDateSent.Enabled = false;
                    btnSend.Enabled = false;
                    btnSend.Image = global::LorviLio.Properties.Resources.Mail_Send_disabled;
                    btnRescind.Visible = true;
                }
                else
                {
                    txtLetterDateSent.Enabled = true;
                    btnSend.Enabled = true;
                    btnSend.Image = global::LorviLio.Properties.Resources.Mail_Send;
                    btnRescind.Visible = false;
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.ToString());
            }
        }
        #endregion

        /// <summary>
        /// Returns the number of owners plus the number of lienholders, with null counted as zero.
        /// For example, 2 owners and 1 lienholder give 3.
        /// </summary>
        private int countCreditsRequired()
        {
            int cnt = 0;

            if (owner != null)
            {
                for (int i = 0; i <= owner.GetUpperBound(0); ++i)
                {
                    cnt++;
                }
            }
            if (lienholder != null)
            {
                for (int i = 0; i <= lienholder.GetUpperBound(0); ++i)
                {
                    cnt++;
                }
            }

            return cnt;
        }

    }
}
