using System;
using System.Globalization;
using System.IO;
using PeldaLin;
using TCPrint;

namespace LorviLio
{
	public partial class Main
	{
		public enum DataType
		{
			oString,
			oNumber,
			oDateTime
		}

		/// <summary>
		/// The text with each quote doubled, for use inside quotes in SQL; null gives "".
		/// </summary>
		public static string rq(string text)
		{
			if (text == null)
				return "";
			return text.Replace("'", "''");
		}

		/// <summary>
		/// One search condition ending in " AND ", or "" when there is nothing to search on: a null
		/// or empty value, or 0 for a number (an unset enum). Strings are matched with LIKE, so the
		/// caller adds any % it wants; a date matches every time on that calendar day.
		/// </summary>
		public static string BuildSQLStatement(PeldaLinHelper.eDataBaseType DatabaseType, string FieldName, object Value, DataType Type)
		{
			if (Value == null || Convert.ToString(Value) == "")
				return "";

			switch (Type)
			{
				case DataType.oNumber:
					if (Convert.ToDouble(Value) == 0)
						return "";
					return FieldName + " = " + Convert.ToString(Value, CultureInfo.InvariantCulture) + " AND ";

				case DataType.oDateTime:
					string day = Convert.ToDateTime(Value).ToString("yyyy-MM-dd", CultureInfo.InvariantCulture);
					switch (DatabaseType)
					{
						case PeldaLinHelper.eDataBaseType.MYSQL:
						case PeldaLinHelper.eDataBaseType.SQLITE:
							return "DATE(" + FieldName + ") = '" + day + "' AND ";
						case PeldaLinHelper.eDataBaseType.MSACCESS:
						case PeldaLinHelper.eDataBaseType.ACCESS2K7:
							return "DateValue(" + FieldName + ") = #" + day + "# AND ";
						default:
							return "DATEDIFF(day, " + FieldName + ", '" + day + "') = 0 AND ";
					}

				default:
					return FieldName + " LIKE '" + rq(Convert.ToString(Value)) + "' AND ";
			}
		}

		/// <summary>
		/// The date as yyyy-MM-dd HH:mm:ss, without quotes.
		/// </summary>
		public static string GetValidDateFromDate(DateTime date)
		{
			return date.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture);
		}

		public static int CBoolToInt(bool value)
		{
			return value ? 1 : 0;
		}

		/// <summary>
		/// True for a non-zero number; false for 0 or DBNull.
		/// </summary>
		public static bool CIntToBool(object value)
		{
			if (value == null || value == DBNull.Value)
				return false;
			return Convert.ToDouble(value) != 0;
		}

		/// <summary>
		/// Each word capitalised and the rest in lower case; null gives "".
		/// </summary>
		public static string TitleCaseString(string text)
		{
			if (text == null)
				return "";
			return CultureInfo.CurrentCulture.TextInfo.ToTitleCase(text.ToLower());
		}

		/// <summary>
		/// The date that many days later, moved forward past a Saturday or Sunday.
		/// </summary>
		public static DateTime getNextAvailableDate(DateTime date, int days)
		{
			DateTime next = date.AddDays(days);
			while (next.DayOfWeek == DayOfWeek.Saturday || next.DayOfWeek == DayOfWeek.Sunday)
				next = next.AddDays(1);
			return next;
		}

		/// <summary>
		/// Prints the certified letter once for each owner and each lien holder of the vehicle, on
		/// the default printer (TCPrint asks for one when there is none). True when printed.
		/// </summary>
		public static bool printCertifiedLetter(Vehicle vehicle)
		{
			TCPrintHelper print = new TCPrintHelper();
			print.ReportPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Reports", "CertifiedLetter.rpt");
			print.Printer = new TCPrintHelper.PrinterInfo() { PrinterName = new System.Drawing.Printing.PrinterSettings().PrinterName };

			Owner[] owners = vehicle.owners ?? new Owner[0];
			LienHolder[] lienHolders = vehicle.lienholders ?? new LienHolder[0];
			foreach (Owner o in owners)
				printLetterTo(print, vehicle, o.FirstName, o.LastName, o.Address1, o.Address2, o.City, o.State, o.Zip);
			foreach (LienHolder l in lienHolders)
				printLetterTo(print, vehicle, l.FirstName, l.LastName, l.Address1, l.Address2, l.City, l.State, l.Zip);
			return owners.Length + lienHolders.Length > 0;
		}

		private static readonly string[] letterParameters = { "CompanyName", "CompanyAddress", "CompanyCity", "CompanyState", "CompanyZip", "CompanyPhone",
			"RecipientName", "RecipientAddress1", "RecipientAddress2", "RecipientCity", "RecipientState", "RecipientZip",
			"VIN", "Year", "Make", "Model", "PickupDate", "TowedFrom", "AuctionLocation", "AuctionDate", "AuctionTime",
			"TowCharge", "StorageFee", "StoragePerDay", "AdminFee", "RecoveryFee" };

		private static void printLetterTo(TCPrintHelper print, Vehicle vehicle, string first, string last, string address1, string address2, string city, string state, string zip)
		{
			StoreLocation store = storeLocation;
			string[] values = { store.CompanyName, store.Address, store.City, store.State, store.Zip, store.Phone,
				(first + " " + last).Trim(), address1, address2, city, state, zip,
				vehicle.VIN, vehicle.Year, vehicle.Make, vehicle.Model, vehicle.datePickedUp.ToShortDateString(), vehicle.TowedFrom,
				vehicle.AuctionLocation, vehicle.AuctionDate.ToShortDateString(), vehicle.AuctionTime.ToShortTimeString(),
				vehicle.TowCharge.ToString("F2"), vehicle.StorageFee.ToString("F2"), store.StoragePerDay.ToString("F2"),
				vehicle.AdminFee.ToString("F2"), vehicle.RecoveryFee.ToString("F2") };
			print.PrintReport(false, letterParameters, values);
		}
	}
}
