/*
 * Shows matched vehicles as a single-select list and closes with OK only when a row is selected,
 * whether by OK, Enter or double-click; Cancel or Escape closes it with Cancel.
 */
using System;
using System.Windows.Forms;

namespace LorviLio
{
	/// <summary>
	/// Lists the vehicles an inquiry matched; OK with a row selected, or Cancel, closes it.
	/// </summary>
	public class frmSelect : Form
	{
		public System.Windows.Forms.ListView lvVehicles;
		private System.Windows.Forms.Button btnOK;
		private System.Windows.Forms.Button btnCancel;

		public frmSelect()
		{
			InitializeComponent();
		}

		private void InitializeComponent()
		{
			this.lvVehicles = new System.Windows.Forms.ListView();
			this.btnOK = new System.Windows.Forms.Button();
			this.btnCancel = new System.Windows.Forms.Button();
			this.SuspendLayout();
			//
			// lvVehicles
			//
			this.lvVehicles.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
			this.lvVehicles.Columns.Add("Year/Make", 120);
			this.lvVehicles.Columns.Add("Make", 180);
			this.lvVehicles.Columns.Add("Body", 80);
			this.lvVehicles.Columns.Add("Plate", 100);
			this.lvVehicles.FullRowSelect = true;
			this.lvVehicles.HideSelection = false;
			this.lvVehicles.Location = new System.Drawing.Point(12, 12);
			this.lvVehicles.MultiSelect = false;
			this.lvVehicles.Name = "lvVehicles";
			this.lvVehicles.Size = new System.Drawing.Size(500, 220);
			this.lvVehicles.View = View.Details;
			this.lvVehicles.DoubleClick += new System.EventHandler(this.btnOK_Click);
			//
			// btnOK
			//
			this.btnOK.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			this.btnOK.Location = new System.Drawing.Point(356, 242);
			this.btnOK.Name = "btnOK";
			this.btnOK.Size = new System.Drawing.Size(75, 27);
			this.btnOK.Text = "OK";
			this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
			//
			// btnCancel
			//
			this.btnCancel.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			this.btnCancel.DialogResult = DialogResult.Cancel;
			this.btnCancel.Location = new System.Drawing.Point(437, 242);
			this.btnCancel.Name = "btnCancel";
			this.btnCancel.Size = new System.Drawing.Size(75, 27);
			this.btnCancel.Text = "Cancel";
			//
			// frmSelect
			//
			this.AcceptButton = this.btnOK;
			this.CancelButton = this.btnCancel;
			this.ClientSize = new System.Drawing.Size(524, 281);
			this.Controls.Add(this.lvVehicles);
			this.Controls.Add(this.btnOK);
			this.Controls.Add(this.btnCancel);
			this.MinimizeBox = false;
			this.Name = "frmSelect";
			this.StartPosition = FormStartPosition.CenterParent;
			this.Text = "Select Vehicle";
			this.ResumeLayout(false);
		}

		private void btnOK_Click(object sender, EventArgs e)
		{
			// Enter reaches this handler through AcceptButton, so an empty selection shows a
			// prompt and keeps the form open.
			if (lvVehicles.SelectedItems.Count == 0)
			{
				MessageBox.Show("Select the vehicle you wish to look up.", "Select Vehicle", MessageBoxButtons.OK, MessageBoxIcon.Information);
				return;
			}
			this.DialogResult = DialogResult.OK;
		}
	}
}
