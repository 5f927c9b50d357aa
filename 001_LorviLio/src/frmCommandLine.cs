/*
 * Runs a database update as soon as the window is first shown. It reports the result in a label
 * and on the console, then closes itself two seconds later. The Shown handler does all the work;
 * the timer only closes the form.
 */
using System;
using System.IO;
using System.Windows.Forms;

namespace LorviLio
{
	/// <summary>
	/// Started with -C: applies the database scripts waiting in Database.CommonDataPath, shows
	/// what happened, and closes.
	/// </summary>
	public class frmCommandLine : Form
	{
		private System.Windows.Forms.Label lblStatus;
		private System.Windows.Forms.Timer tmrClose;

		public frmCommandLine()
		{
			this.lblStatus = new System.Windows.Forms.Label();
			this.tmrClose = new System.Windows.Forms.Timer();
			this.lblStatus.Dock = DockStyle.Fill;
			this.lblStatus.Padding = new Padding(12);
			this.tmrClose.Interval = 2000;
			this.tmrClose.Tick += delegate { this.Close(); };
			this.ClientSize = new System.Drawing.Size(480, 160);
			this.Controls.Add(this.lblStatus);
			this.FormBorderStyle = FormBorderStyle.FixedDialog;
			this.StartPosition = FormStartPosition.CenterScreen;
			this.Text = "LorviLio - Database Update";
			this.Shown += new EventHandler(this.frmCommandLine_Shown);
		}

		private void frmCommandLine_Shown(object sender, EventArgs e)
		{
			string status;
			try
			{
				// The list is taken before VerifyDatabase runs, so the message names the .sql
				// files that were waiting at the start. A missing folder counts as none.
				string[] waiting = Directory.Exists(Classes.Database.CommonDataPath) ? Directory.GetFiles(Classes.Database.CommonDataPath, "*.sql") : new string[0];
				Main.dataObject.LoginInfo = Main.GetDataLogin();
				new Classes.Database().VerifyDatabase(Main.dataObject);
				status = waiting.Length == 0
					? "No database scripts were waiting in " + Classes.Database.CommonDataPath + "."
					: "Applied " + string.Join(", ", Array.ConvertAll(waiting, f => Path.GetFileName(f))) + ".";
			}
			catch (Exception ex)
			{
				// Any failure, including while reading the folder, is shown by its message, and
				// the form still closes.
				status = "The database could not be updated: " + ex.Message;
			}
			lblStatus.Text = status;
			Console.WriteLine(status);
			tmrClose.Start();
		}
	}
}
