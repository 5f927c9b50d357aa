/*
 * Starts the program and holds the static state shared by its forms. Program.Main enables visual
 * styles and checks the arguments. Any argument containing "-C" gets a new PeldaLinHelper and a
 * modal frmCommandLine. Only when no argument matches does it run frmMain as the message loop.
 * GetDataLogin builds a MySQL login from the application settings.
 */
using System;
using System.Windows.Forms;
using LorviLio.CylaNixLookup;
using PeldaLin;
using TCPrint;

namespace LorviLio
{
	public partial class Main
	{
		public static  PeldaLinHelper dataObject  = null;
		public static  StoreLocation storeLocation = null;
		public static  frmMain    mainForm       = null;
		public static  string     AppVersion     = String.Empty;

		/// <summary>
		/// Builds a fresh login from the settings on every call. int.Parse throws FormatException
		/// if DatabasePort is not an integer.
		/// </summary>
		public static PeldaLinHelper.eLoginInfo GetDataLogin()
		{
			PeldaLinHelper.eLoginInfo login = new PeldaLinHelper.eLoginInfo();

			login.DatabaseType = PeldaLinHelper.eDataBaseType.MYSQL;
			login.Server       = Properties.Settings.Default.DatabaseServer;
			login.ServerPort   = int.Parse(Properties.Settings.Default.DatabasePort);
			login.UserName     = Properties.Settings.Default.DatabaseUser;
			login.Password     = Properties.Settings.Default.DatabasePassword;
			login.Database     = Properties.Settings.Default.DatabaseName;

			return login;
		}
	}

	static class Program
	{
		[STAThread]
		static void Main(String[] args)
		{
			Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);

			if (args != null && args.Length > 0)
			{
				foreach (string arg in args)
				{
					// The match is a case-insensitive substring, so "-c" or "x-C" both count, and
					// the dialog opens once for each matching argument.
					if (arg.ToUpper().IndexOf("-C") >= 0)
					{
						LorviLio.Main.dataObject = new PeldaLin.PeldaLinHelper();
						frmCommandLine frm = new frmCommandLine();
						frm.ShowDialog();
					}
				}
			}
			// Uses the same test as the loop, so a run with a "-C" argument never opens the main
			// window here.
			if (args == null || !Array.Exists(args, arg => arg.ToUpper().IndexOf("-C") >= 0))
			{
				LorviLio.Main.mainForm = new frmMain();

				Application.Run(LorviLio.Main.mainForm);
			}
		}
	}
}
