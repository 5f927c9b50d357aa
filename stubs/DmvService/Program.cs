// Stand-in for the DMV record service that AlvaRen asks (the real one can't be had here).
// A small HTTP server on 127.0.0.1: `mono DmvService.exe PORT [DATA_FOLDER]`.
// Paths /live/{vehicle,driver,permit} take the live account, /demo/... only the demo account
// (data/accounts.txt); both search the records in data/vehicles.xml, drivers.xml and permits.xml
// by the searchKey AlvaRen sends and answer with the XML its CreateDataObject methods read:
// one match gives the full record, several the partial list, none RecordCount 0 with an Error.
// Replies are written without white space between tags, since AlvaRen renumbers CustomerStops
// and Stop tags by exact text. A customer carries at most one stop: AlvaRen counts a customer's
// stops by its CustomerStops group.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Xml.Linq;

namespace DmvService
{
    public static class Program
    {
        static string dataFolder;
        static int transactions;

        public static void Main(string[] args)
        {
            int port = int.Parse(args[0]);
            dataFolder = args.Length > 1 ? args[1] : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data");
            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            Console.WriteLine("DMV stand-in listening on http://127.0.0.1:" + port + "/");
            while (true)
            {
                var context = listener.GetContext();
                try { Answer(context); }
                catch (Exception ex) { Console.Error.WriteLine(ex); context.Response.StatusCode = 500; }
                context.Response.Close();
            }
        }

        static void Answer(HttpListenerContext context)
        {
            var request = context.Request;
            var path = request.Url.AbsolutePath.Trim('/').Split('/');
            if (path.Length != 2 || !Authorized(path[0], request.Headers["Authorization"]))
            {
                context.Response.StatusCode = 401;
                context.Response.AddHeader("WWW-Authenticate", "Basic realm=\"DMV\"");
                return;
            }
            var query = request.QueryString;
            XElement reply;
            switch (path[1])
            {
                case "vehicle": reply = VehicleReply(query); break;
                case "driver": reply = DriverReply(query); break;
                case "permit": reply = PermitReply(query); break;
                default: context.Response.StatusCode = 404; return;
            }
            var bytes = Encoding.UTF8.GetBytes(reply.ToString(SaveOptions.DisableFormatting));
            context.Response.ContentType = "application/xml";
            context.Response.OutputStream.Write(bytes, 0, bytes.Length);
        }

        /// <summary>Basic credentials of the account that this path ("live" or "demo") takes.</summary>
        static bool Authorized(string lane, string header)
        {
            if (header == null || !header.StartsWith("Basic ")) return false;
            string given = Encoding.UTF8.GetString(Convert.FromBase64String(header.Substring(6)));
            return File.ReadAllLines(Path.Combine(dataFolder, "accounts.txt"))
                .Select(l => l.Split(' '))
                .Any(a => a.Length == 3 && a[0] == lane && a[1] + ":" + a[2] == given);
        }

        static IEnumerable<XElement> Records(string file, string name)
        {
            return XElement.Load(Path.Combine(dataFolder, file)).Elements(name);
        }

        static string Text(XElement e, string path)
        {
            foreach (var name in path.Split('/'))
                e = e?.Element(name);
            return e == null ? "" : e.Value;
        }

        static bool Same(string a, string b) { return string.Equals(a.Trim(), b.Trim(), StringComparison.OrdinalIgnoreCase); }

        /// <summary>An empty search value matches anything (optional fields such as a title type).</summary>
        static bool Optional(string given, string value) { return string.IsNullOrEmpty(given) || Same(given, value); }

        static XElement Response(string name, int count)
        {
            var reply = new XElement(name,
                new XElement("Status", count == 0 ? "NOT FOUND" : "SUCCESS"),
                new XElement("RecordCount", count),
                new XElement("Transaction",
                    new XElement("TransactionId", "T" + (++transactions).ToString("D6")),
                    new XElement("TransactionAmount", "0.50")));
            if (count == 0)
                reply.Add(new XElement("Error", new XElement("ErrorCode", "404"), new XElement("ErrorText", "No record was found for this search")));
            return reply;
        }

        /// <summary>A customer's fields with its stops in one CustomerStops group.</summary>
        static XElement Customer(XElement customer, bool withStops)
        {
            var copy = new XElement("Customer", customer.Elements().Where(e => e.Name != "Stop"));
            var stops = withStops ? customer.Elements("Stop").ToList() : new List<XElement>();
            copy.Add(new XElement("CustomerStops", stops));
            return copy;
        }

        static XElement VehicleReply(System.Collections.Specialized.NameValueCollection q)
        {
            var all = Records("vehicles.xml", "Record");
            Func<XElement, bool> match;
            switch (q["searchKey"])
            {
                case "LPN": match = r => Same(q["plate"] ?? "", Text(r, "Registration/LicensePlateNumber")); break;
                case "DEN": match = r => Same(q["decalNumber"] ?? "", Text(r, "Registration/DecalNumber")) && Optional(q["decalYear"], Text(r, "Registration/DecalYear")); break;
                case "VIN": match = r => (q["vin"] ?? "") != "" && Text(r, "Vehicle/IdentificationNumber").EndsWith(q["vin"].Trim(), StringComparison.OrdinalIgnoreCase); break;
                case "TIN": match = r => Same(q["title"] ?? "", Text(r, "Vehicle/TitleNumber")) && Optional(q["titleType"], Text(r, "Vehicle/TitleType")); break;
                case "VRN": match = r => Same(q["vesselRegNo"] ?? "", Text(r, "Vehicle/VesselRegistrationNumber")); break;
                case "DVN": match = r => Same(q["docVesselNo"] ?? "", Text(r, "Vehicle/DocumentedVesselNumber")); break;
                case "DLO": match = r => r.Elements("VehicleOwner").Any(o => Same(q["dlNumber"] ?? "", Text(o, "Customer/DriverLicenseNumber"))); break;
                default: match = r => false; break;
            }
            var found = all.Where(match).ToList();
            var reply = Response("VehicleRecordResponse", found.Count);
            if (found.Count > 1)
            {
                foreach (var r in found)
                    reply.Add(new XElement("PartialVehicleRecord",
                        new XElement("IdentificationNumber", Text(r, "Vehicle/IdentificationNumber")),
                        new XElement("BodyCode", Text(r, "Vehicle/BodyCode")),
                        new XElement("YearMake", Text(r, "Vehicle/YearMake")),
                        new XElement("MakeCode", Text(r, "Vehicle/MakeCode")),
                        new XElement("MakeCodeDescription", Text(r, "Vehicle/MakeCodeDescription")),
                        new XElement("TitleNumber", Text(r, "Vehicle/TitleNumber")),
                        new XElement("LicensePlateNumber", Text(r, "Registration/LicensePlateNumber"))));
            }
            else if (found.Count == 1)
            {
                // Order matters to AlvaRen: Customer rows go owners, lien holders, registration
                // owners; Stop tags go owners', lien holders', the vehicle's, registration owners'.
                // The vehicle's owners are its registration's owners, each in its own group.
                var r = found[0];
                var owners = r.Elements("VehicleOwner").ToList();
                var liens = r.Elements("VehicleLien").ToList();
                var vehicleStops = r.Elements("Stop").ToList();
                string vehicleNumber = Text(r, "Vehicle/VehicleNumber");
                reply.Add(new XElement("Vehicle", r.Element("Vehicle").Elements(),
                    new XElement("OwnerCount", owners.Count), new XElement("LienCount", liens.Count)));
                foreach (var o in owners)
                    reply.Add(new XElement("VehicleOwner", new XElement("VehicleNumber", vehicleNumber), o.Elements().Where(e => e.Name != "Customer")));
                foreach (var l in liens)
                    reply.Add(new XElement("VehicleLien", l.Elements().Where(e => e.Name != "Customer")));
                reply.Add(r.Elements("VehicleBrand"));
                foreach (var o in owners)
                    reply.Add(Customer(o.Element("Customer"), true));
                foreach (var l in liens)
                    reply.Add(Customer(l.Element("Customer"), true));
                foreach (var s in vehicleStops)
                    reply.Add(new XElement("VehicleStops", s));
                var registration = r.Element("Registration");
                if (registration != null && owners.Count > 0)
                {
                    reply.Add(new XElement("Registration", registration.Elements(),
                        new XElement("OwnerCount", owners.Count), new XElement("StopCount", 0)));
                    foreach (var o in owners)
                        reply.Add(new XElement("RegistrationOwners", new XElement("RegistrationOwner",
                            new XElement("CustomerNumber", Text(o, "CustomerNumber")),
                            new XElement("RegistrationNumber", Text(registration, "RegistrationNumber")),
                            new XElement("JointOwnershipNumber", Text(o, "JointOwnershipNumber")))));
                    foreach (var o in owners)
                        reply.Add(Customer(o.Element("Customer"), false));
                }
            }
            return reply;
        }

        static XElement DriverReply(System.Collections.Specialized.NameValueCollection q)
        {
            Func<XElement, bool> match;
            switch (q["searchKey"])
            {
                case "DLN": match = d => Same(q["dlNumber"] ?? "", Text(d, "License/DriverLicenseNumber")); break;
                case "NDS":
                    match = d => Same(q["firstName"] ?? "", Text(d, "Customer/FirstName")) && Same(q["lastName"] ?? "", Text(d, "Customer/LastName"))
                        && Optional(q["middleName"], Text(d, "Customer/MiddleName")) && Same(q["dateOfBirth"] ?? "", Text(d, "Customer/DateOfBirth"))
                        && Same(q["sexCd"] ?? "", Text(d, "Customer/SexCode"));
                    break;
                default: match = d => false; break;
            }
            var found = Records("drivers.xml", "Driver").Where(match).ToList();
            var reply = Response("DriverRecordResponse", found.Count);
            if (found.Count > 1)
            {
                foreach (var d in found)
                    reply.Add(new XElement("PartialDriverRecord",
                        new XElement("DriverLicenseNumber", Text(d, "License/DriverLicenseNumber")),
                        new[] { "ResidenceCounty", "FirstName", "MiddleName", "LastName", "NameSuffix", "Race" }
                            .Select(f => new XElement(f, Text(d, "Customer/" + f)))));
            }
            else if (found.Count == 1)
            {
                var d = found[0];
                reply.Add(d.Element("License"));
                reply.Add(new XElement("VehicleOwner", new XElement("CustomerNumber", Text(d, "Customer/CustomerNumber"))));
                reply.Add(Customer(d.Element("Customer"), true));
                if (d.Elements("Restriction").Any())
                    reply.Add(new XElement("Restrictions", d.Elements("Restriction")));
            }
            return reply;
        }

        static XElement PermitReply(System.Collections.Specialized.NameValueCollection q)
        {
            var found = Records("permits.xml", "Permit")
                .Where(p => q["searchKey"] == "PPN" && Same((q["parkingPermitNumber"] ?? "").Replace("-", ""), Text(p, "ParkingPermit/ParkingPermitNumber")))
                .ToList();
            var reply = Response("ParkingPermitRecordResponse", found.Count);
            foreach (var p in found)
            {
                reply.Add(p.Element("ParkingPermit"));
                reply.Add(new XElement("Customer", p.Element("Customer").Elements()));
            }
            return reply;
        }
    }
}
