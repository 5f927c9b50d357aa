/*
 * Fields are filled from Main.storeLocation, or from a blank StoreLocation built on
 * Main.dataObject when that is null, and Save copies every field back onto the same kind of
 * object. Whether Save adds or updates depends on the object's id being empty, not on whether
 * Main.storeLocation was null. Only a successful save sets DialogResult to OK and replaces
 * Main.storeLocation.
 */
using System;
using System.Windows.Forms;

namespace LorviLio
{
	/// <summary>
	/// Edits the store location. Save updates it, or adds it when none exists yet, and makes it
	/// Main.storeLocation; Cancel changes nothing.
	/// </summary>
	public class frmSettings : Form
	{
		private System.Windows.Forms.TextBox txtCompanyName;
		private System.Windows.Forms.TextBox txtAddress;
		private System.Windows.Forms.TextBox txtCity;
		private System.Windows.Forms.TextBox txtState;
		private System.Windows.Forms.TextBox txtZip;
		private System.Windows.Forms.TextBox txtPhone;
		private System.Windows.Forms.TextBox txtFax;
		private System.Windows.Forms.TextBox txtAccountNo;
		private System.Windows.Forms.TextBox txtCylaNixPassword;
		private System.Windows.Forms.NumericUpDown txtDaysToMail;
		private System.Windows.Forms.NumericUpDown txtStoragePerDay;
		private System.Windows.Forms.Button btnSave;
		private System.Windows.Forms.Button btnCancel;

		public frmSettings()
		{
			InitializeComponent();
			StoreLocation location = Main.storeLocation ?? new StoreLocation(Main.dataObject);
			txtCompanyName.Text = location.CompanyName;
			txtAddress.Text = location.Address;
			txtCity.Text = location.City;
			txtState.Text = location.State;
			txtZip.Text = location.Zip;
			txtPhone.Text = location.Phone;
			txtFax.Text = location.Fax;
			txtAccountNo.Text = location.AccountNo;
			txtCylaNixPassword.Text = location.CylaNixPassword;
			// NumericUpDown throws ArgumentOutOfRangeException when a stored value is below 0 or
			// above its Maximum (365 days, 10000 per day), so such a value stops the form from
			// opening.
			txtDaysToMail.Value = location.DaysToMail;
			txtStoragePerDay.Value = (decimal)location.StoragePerDay;
		}

		private void InitializeComponent()
		{
			this.txtCompanyName = new System.Windows.Forms.TextBox();
			this.txtAddress = new System.Windows.Forms.TextBox();
			this.txtCity = new System.Windows.Forms.TextBox();
			this.txtState = new System.Windows.Forms.TextBox();
			this.txtZip = new System.Windows.Forms.TextBox();
			this.txtPhone = new System.Windows.Forms.TextBox();
			this.txtFax = new System.Windows.Forms.TextBox();
			this.txtAccountNo = new System.Windows.Forms.TextBox();
			this.txtCylaNixPassword = new System.Windows.Forms.TextBox();
			this.txtDaysToMail = new System.Windows.Forms.NumericUpDown();
			this.txtStoragePerDay = new System.Windows.Forms.NumericUpDown();
			this.btnSave = new System.Windows.Forms.Button();
			this.btnCancel = new System.Windows.Forms.Button();
			this.SuspendLayout();

			this.txtCylaNixPassword.UseSystemPasswordChar = true;
			this.txtDaysToMail.Maximum = 365;
			this.txtStoragePerDay.DecimalPlaces = 2;
			this.txtStoragePerDay.Maximum = 10000;

			string[] labels = { "Company", "Address", "City", "State", "Zip", "Phone", "Fax", "Account Number", "CylaNix Password", "Days to Mail", "Storage per Day" };
			Control[] inputs = { txtCompanyName, txtAddress, txtCity, txtState, txtZip, txtPhone, txtFax, txtAccountNo, txtCylaNixPassword, txtDaysToMail, txtStoragePerDay };
			for (int i = 0; i < inputs.Length; i++)
			{
				Label label = new Label();
				label.Text = labels[i];
				label.Location = new System.Drawing.Point(12, 15 + i * 30);
				label.Size = new System.Drawing.Size(130, 20);
				inputs[i].Location = new System.Drawing.Point(150, 12 + i * 30);
				inputs[i].Size = new System.Drawing.Size(260, 23);
				inputs[i].TabIndex = i;
				this.Controls.Add(label);
				this.Controls.Add(inputs[i]);
			}

			this.btnSave.Location = new System.Drawing.Point(254, 346);
			this.btnSave.Name = "btnSave";
			this.btnSave.Size = new System.Drawing.Size(75, 27);
			this.btnSave.TabIndex = inputs.Length;
			this.btnSave.Text = "Save";
			this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
			this.btnCancel.DialogResult = DialogResult.Cancel;
			this.btnCancel.Location = new System.Drawing.Point(335, 346);
			this.btnCancel.Name = "btnCancel";
			this.btnCancel.Size = new System.Drawing.Size(75, 27);
			this.btnCancel.TabIndex = inputs.Length + 1;
			this.btnCancel.Text = "Cancel";

			this.AcceptButton = this.btnSave;
			this.CancelButton = this.btnCancel;
			this.ClientSize = new System.Drawing.Size(424, 385);
			this.Controls.Add(this.btnSave);
			this.Controls.Add(this.btnCancel);
			this.FormBorderStyle = FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "frmSettings";
			this.StartPosition = FormStartPosition.CenterParent;
			this.Text = "Settings";
			this.ResumeLayout(false);
		}

		private void btnSave_Click(object sender, EventArgs e)
		{
			try
			{
				// When Main.storeLocation exists, the edits are written onto that shared object
				// itself, so they are already on it before Update runs, even if Update then
				// throws.
				StoreLocation location = Main.storeLocation ?? new StoreLocation(Main.dataObject);
				location.CompanyName = txtCompanyName.Text;
				location.Address = txtAddress.Text;
				location.City = txtCity.Text;
				location.State = txtState.Text;
				location.Zip = txtZip.Text;
				location.Phone = txtPhone.Text;
				location.Fax = txtFax.Text;
				location.AccountNo = txtAccountNo.Text;
				location.CylaNixPassword = txtCylaNixPassword.Text;
				location.DaysToMail = (int)txtDaysToMail.Value;
				location.StoragePerDay = (double)txtStoragePerDay.Value;

				// An empty id marks a record not yet stored, and Active is set only on this first
				// insert.
				if (location.id == "")
				{
					location.Active = true;
					location.AddNew();
				}
				else
				{
					location.Update();
				}
				Main.storeLocation = location;
				this.DialogResult = DialogResult.OK;
			}
			catch (Exception ex)
			{
				// Any failure shows the full exception text and leaves the dialog open with
				// DialogResult unchanged.
				MessageBox.Show(ex.ToString());
			}
		}
	}
}
