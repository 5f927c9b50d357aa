// Stand-in for the CylaNix web service that LorviLio's SOAP client calls (the real one can't be
// had here). A small SOAP 1.1 server on 127.0.0.1: `mono CylaNixService.exe PORT [DATA_FOLDER]`.
// Accounts come from data/accounts.txt, earlier letter requests from data/letters.txt; credits, letter requests and rescinds are kept in memory
// while it runs. VIN lookups are handed to AlvaRen's VINLookup, which asks the DMV stand-in.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Xml;
using System.Xml.Linq;
using System.Xml.Serialization;

namespace CylaNixService
{
    public class Account
    {
        public string Number, Password;
        public long Inquiries;
        public int Letters;
        public bool Service, Suspended;
    }

    public class LetterRequest
    {
        public string Account;
        public DateTime MailDate;
        public int Credits;
        public DateTime? Rescinded;
    }

    public static class Program
    {
        const string Ns = "http://CylaNixLookup.org/";
        static readonly XNamespace ns = Ns;
        static Dictionary<string, Account> accounts;
        static readonly Dictionary<string, LetterRequest> letters = new Dictionary<string, LetterRequest>();
        static int confirmations;

        public static void Main(string[] args)
        {
            string data = args.Length > 1 ? args[1] : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data");
            accounts = File.ReadAllLines(Path.Combine(data, "accounts.txt"))
                .Where(l => l.Trim() != "" && !l.StartsWith("#"))
                .Select(l => l.Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries))
                .ToDictionary(f => f[0], f => new Account { Number = f[0], Password = f[1], Inquiries = long.Parse(f[2]), Letters = int.Parse(f[3]), Service = f[4] == "on", Suspended = f[5] == "suspended" });
            foreach (var f in File.ReadAllLines(Path.Combine(data, "letters.txt")).Where(l => l.Trim() != "" && !l.StartsWith("#")).Select(l => l.Split(' ')))
                letters[f[0]] = new LetterRequest { Account = f[1], MailDate = DateTime.Parse(f[2], CultureInfo.InvariantCulture), Credits = int.Parse(f[3]) };
            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + args[0] + "/");
            listener.Start();
            Console.WriteLine("CylaNix stand-in listening on http://127.0.0.1:" + args[0] + "/");
            while (true)
            {
                var context = listener.GetContext();
                string reply;
                try
                {
                    reply = Answer(XDocument.Load(context.Request.InputStream));
                }
                catch (Exception ex)
                {
                    context.Response.StatusCode = 500;
                    reply = "<soap:Fault><faultcode>soap:Server</faultcode><faultstring>" + SecurityElement(ex.Message) + "</faultstring><detail /></soap:Fault>";
                }
                var bytes = Encoding.UTF8.GetBytes("<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"http://schemas.xmlsoap.org/soap/envelope/\"><soap:Body>" + reply + "</soap:Body></soap:Envelope>");
                context.Response.ContentType = "text/xml; charset=utf-8";
                context.Response.OutputStream.Write(bytes, 0, bytes.Length);
                context.Response.Close();
            }
        }

        static string SecurityElement(string text) { return System.Security.SecurityElement.Escape(text); }

        static string Text(XElement e, string name) { return (string)e.Element(ns + name) ?? ""; }

        static Account Find(XElement call)
        {
            var account = call.Element(ns + "account");
            Account found;
            if (account != null && accounts.TryGetValue(Text(account, "accountNo"), out found) && found.Password == Text(account, "password"))
                return found;
            return null;
        }

        static string Response(string operation, string result)
        {
            return "<" + operation + "Response xmlns=\"" + Ns + "\"><" + operation + "Result>" + result + "</" + operation + "Result></" + operation + "Response>";
        }

        static string Date(DateTime d) { return d.ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture); }

        /// <summary>A certifiedLetterRequestResult; fields passed as name/value pairs.</summary>
        static string LetterResult(string operation, string code, params object[] fields)
        {
            var text = new StringBuilder("<resultCode>" + code + "</resultCode>");
            for (int i = 0; i < fields.Length; i += 2)
                text.Append("<" + fields[i] + ">" + (fields[i + 1] is DateTime ? Date((DateTime)fields[i + 1]) : SecurityElement(fields[i + 1].ToString())) + "</" + fields[i] + ">");
            return Response(operation, text.ToString());
        }

        /// <summary>The first weekday after today: the earliest mail date accepted.</summary>
        static DateTime MinimumDate()
        {
            DateTime day = DateTime.Today.AddDays(1);
            while (day.DayOfWeek == DayOfWeek.Saturday || day.DayOfWeek == DayOfWeek.Sunday)
                day = day.AddDays(1);
            return day;
        }

        static string Answer(XDocument request)
        {
            var call = request.Descendants(XName.Get("Body", "http://schemas.xmlsoap.org/soap/envelope/")).Elements().First();
            string operation = call.Name.LocalName;
            var account = Find(call);
            switch (operation)
            {
                case "GetRemainingInquiries":
                    if (account == null) throw new Exception("invalidAccount");
                    return Response(operation, account.Inquiries.ToString());
                case "GetRemainingLetterRequests":
                    if (account == null) throw new Exception("invalidAccount");
                    return Response(operation, account.Letters.ToString());
                case "LookupVehicle":
                    return LookupVehicle(account, call);
                case "RequestCertifiedLetter":
                    return RequestCertifiedLetter(account, call);
                case "RescindCertifiedLetter":
                    return RescindCertifiedLetter(account, call);
                default:
                    throw new Exception("Unknown operation " + operation);
            }
        }

        static string LookupVehicle(Account account, XElement call)
        {
            if (account == null) throw new Exception("invalidAccount");
            if (account.Inquiries <= 0) throw new Exception("The account has no inquiry credits left");
            account.Inquiries--;
            var lookup = new AlvaRen.Lookups.Vehicle.VINLookup { vinNumber = call.Element(ns + "parameters").Elements().Select(e => e.Value).FirstOrDefault() ?? "" };
            var results = lookup.Lookup();
            var serializer = new XmlSerializer(typeof(AlvaRen.Lookups.Vehicle.Results), null, new Type[0], new XmlRootAttribute("LookupVehicleResult") { Namespace = Ns }, Ns);
            var text = new StringWriter();
            using (var writer = XmlWriter.Create(text, new XmlWriterSettings { OmitXmlDeclaration = true }))
                serializer.Serialize(writer, results);
            return "<LookupVehicleResponse xmlns=\"" + Ns + "\">" + text + "</LookupVehicleResponse>";
        }

        static string RequestCertifiedLetter(Account account, XElement call)
        {
            const string op = "RequestCertifiedLetter";
            if (account == null) return LetterResult(op, "invalidAccount");
            if (account.Suspended) return LetterResult(op, "suspended");
            if (!account.Service) return LetterResult(op, "noService");
            var letter = call.Element(ns + "letter");
            DateTime mailDate = DateTime.Parse(Text(letter, "mailDate"), CultureInfo.InvariantCulture).Date;
            if (mailDate <= DateTime.Today || mailDate.DayOfWeek == DayOfWeek.Saturday || mailDate.DayOfWeek == DayOfWeek.Sunday)
                return LetterResult(op, "invalidDate", "minimumDate", MinimumDate());
            int credits = letter.Elements(ns + "owners").Elements().Count() + letter.Elements(ns + "lienHolders").Elements().Count();
            if (account.Letters < credits) return LetterResult(op, "noCredits");
            account.Letters -= credits;
            string confirmation = "CL" + (++confirmations).ToString("D6");
            letters[confirmation] = new LetterRequest { Account = account.Number, MailDate = mailDate, Credits = credits };
            return LetterResult(op, "success", "dateToMail", mailDate, "confirmationCode", confirmation, "dateReceived", DateTime.Now);
        }

        static string RescindCertifiedLetter(Account account, XElement call)
        {
            const string op = "RescindCertifiedLetter";
            if (account == null) return LetterResult(op, "invalidAccount");
            if (account.Suspended) return LetterResult(op, "suspended");
            if (!account.Service) return LetterResult(op, "noService");
            string number = Text(call, "confirmationNo");
            LetterRequest letter;
            if (!letters.TryGetValue(number, out letter) || letter.Account != account.Number)
                return LetterResult(op, "error", "errorString", "No letter request " + number + " was found for this account");
            if (letter.Rescinded.HasValue)
                return LetterResult(op, "alreadyRescinded", "confirmationCode", number, "rescindedDate", letter.Rescinded.Value, "rescindedBy", account.Number);
            if (letter.MailDate <= DateTime.Today)
                return LetterResult(op, "invalidDate", "confirmationCode", number, "dateToMail", letter.MailDate);
            letter.Rescinded = DateTime.Now;
            account.Letters += letter.Credits;
            return LetterResult(op, "success", "confirmationCode", number, "dateToMail", letter.MailDate, "dateReceived", letter.Rescinded.Value);
        }
    }
}
