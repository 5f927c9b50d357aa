using System;
using System.Windows.Forms;
using LorviLio.CylaNixLookup;
using PeldaLin;
using PeldaLin.Providers;
using PeldaLin.Types;
using TCPrint;
using TCSecurity;

namespace LorviLio
{
	public partial class Main
	{
		public static  IData      dataObject     = null;
		public static  StoreLocation storeLocation = null;
		public static  frmMain    mainForm       = null;
		public static  string     AppVersion     = String.Empty;

		public static DBLoginInfo GetDataLogin()
		{
			DBLoginInfo login = new DBLoginInfo();

			login.ServerIP     = "dbserver.example";
			login.Port         = "3050";
			login.User         = "<DB_USER>";
			login.Password     = "<DB_PASSWORD>";
			login.DatabaseName = "C:\\DATA\\TOWING.FDB";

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
					if (arg.ToUpper().IndexOf("-C") >= 0)
					{
						LorviLio.Main.dataObject = new PeldaLin.PeldaLinHelper();
						frmCommandLine frm = new frmCommandLine();
						frm.ShowDialog();
					}
				}
			}
			else
			{
				LorviLio.Main.mainForm = new frmMain();

				Application.Run(LorviLio.Main.mainForm);
			}
		}
	}
}
