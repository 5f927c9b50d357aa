// Looks a vehicle up by VIN (or its last characters) and prints its owners and lien holders.
using System;
using AlvaRen.Lookups.Vehicle;

static class Program
{
    static void Main(string[] args)
    {
        // With no argument a fixed sample VIN is used, and the userName, password and url for the
        // call come from the VehicleBaseClass members that Lookup reads.
        var results = new VINLookup { vinNumber = args.Length > 0 ? args[0] : "1FTRX18W1XKA12345" }.Lookup();
        // A null vehicle means there is no single match: zero records prints errorText, and
        // otherwise the count and each partial match are listed.
        if (results.vehicle == null)
        {
            Console.WriteLine(results.recordCount == 0 ? results.errorText : results.recordCount + " vehicles match:");
            foreach (var partial in results.partialVehicle)
                Console.WriteLine("  " + partial.IdentificationNumber + "  " + partial.YearMake + " " + partial.MakeCodeDescription);
            return;
        }
        Console.WriteLine(results.vehicle.YearMake + " " + results.vehicle.MakeCodeDescription + "  VIN " + results.vehicle.IdentificationNumber);
        foreach (var owner in results.vehicle.owners)
            Console.WriteLine("Owner:       " + Name(owner) + ", " + owner.MailingStreetAddress + ", " + owner.MailingCity + " " + owner.MailingStateCode + " " + owner.MailingZipCode);
        foreach (var lien in results.vehicle.liens)
            Console.WriteLine("Lien holder: " + Name(lien.LienCustomer) + ", " + lien.LienCustomer.MailingStreetAddress + ", " + lien.LienCustomer.MailingCity + " " + lien.LienCustomer.MailingStateCode + " " + lien.LienCustomer.MailingZipCode);
    }

    static string Name(AlvaRen.Objects.CustomerObject customer)
    {
        // CustomerType "B" prints the company name, and any other type, including empty, prints
        // the first and last name joined by a space.
        return customer.CustomerType == "B" ? customer.CompanyName : (customer.FirstName + " " + customer.LastName);
    }
}
