/*
 * Each test sets the public search fields on a lookup object, calls Lookup() and checks the
 * results object it returns. One match fills the single vehicle, driver or permit record. Several
 * matches leave that record null and fill the partial list. No match gives recordCount 0 and an
 * error text. The nested Probe subclass reaches the lookup's inherited address and credential
 * members, so the password and the demo switch can be tested. Every expected value depends on the
 * fixed records the service holds.
 */
using System;
using System.Linq;
using System.Net;
using AlvaRen.Lookups.Vehicle;
using Xunit;
using DriverLookups = AlvaRen.Lookups.Driver;

// Runs against the DMV stand-in that test.sh starts at the settings' address.
public class VehicleLookupTests
{
    [Fact]
    public void LicensePlateLookupFindsThePlateWithoutSpaces()
    {
        // The query carries a space but the returned registration holds "ABC123", so the search
        // must match the plate with the space left out.
        var results = new LicensePlateLookup { licensePlateNumber = "ABC 123" }.Lookup();
        Assert.Equal("1FTRX18W1XKA12345", results.vehicle.IdentificationNumber);
        Assert.Equal("ABC123", results.registration.LicensePlateNumber);
    }

    [Fact]
    public void DecalLookupFindsTheDecal()
    {
        Assert.Equal("100002", new DecalLookup { decalNumber = "7654321", decalYear = "2025" }.Lookup().vehicle.VehicleNumber);
    }

    [Fact]
    public void VINLookupFindsOneVehicleByItsLastCharacters()
    {
        // "KA12345" is the tail of 1FTRX18W1XKA12345 and matches only that vehicle, so recordCount
        // is 1 and vehicle is filled. Dates come back as yyyy-MM-dd strings, and 0.5 is the charge
        // reported for the lookup.
        var results = new VINLookup { vinNumber = "KA12345" }.Lookup();
        Assert.Equal(1, results.recordCount);
        Assert.Equal("FORD", results.vehicle.MakeCode);
        Assert.Equal("2015-06-01", results.vehicle.IssueDate);
        Assert.Equal("2015-06-01", results.vehicle.OdometerDate);
        Assert.Equal(0.5, results.transactionAmount);
    }

    [Fact]
    public void TitleLookupFindsTheTitle()
    {
        Assert.Equal("2005", new TitleLookup { titleNumber = "11223344", titleType = "P" }.Lookup().vehicle.YearMake);
    }

    [Fact]
    public void VesselLookupFindsTheVessel()
    {
        Assert.Equal("BOSTON WHALER", new VesselLookup { registrationNumber = "FL1234AB" }.Lookup().vehicle.MakeCodeDescription);
    }

    [Fact]
    public void DocumentedVesselLookupFindsTheVessel()
    {
        Assert.Equal("FL1234AB", new DocumentedVesselLookup { registrationNumber = "1234567" }.Lookup().vehicle.VesselRegistrationNumber);
    }

    [Fact]
    public void DriverLicenseLookupFindsTheOwnersVehicle()
    {
        // This is the vehicle namespace's DriverLicenseLookup, which returns the vehicle owned by
        // the license holder. The driver namespace's lookup of the same name is reached through
        // the DriverLookups alias.
        var results = new DriverLicenseLookup { driverLicenseNumber = "S530-1234-5678-0" }.Lookup();
        Assert.Equal("1FTRX18W1XKA12345", results.vehicle.IdentificationNumber);
    }

    [Fact]
    public void OwnersLienHoldersAndStopsLandOnTheRightPerson()
    {
        // Stops are checked at every level: owner 0 has one CS stop, owner 1 has none, the lien
        // customer has one LN stop and the vehicle has one TW stop. A stop attached to the wrong
        // owner, lien customer or vehicle would break one of these asserts.
        var results = new VINLookup { vinNumber = "1FTRX18W1XKA12345" }.Lookup();
        var vehicle = results.vehicle;

        Assert.Equal(new[] { "C2001", "C2002" }, vehicle.owners.Select(o => o.CustomerNumber));
        Assert.Equal(new[] { "JOHN", "MARY" }, vehicle.owners.Select(o => o.FirstName));
        Assert.Equal("APT 2", vehicle.owners[1].MailingApartmentNumber);
        Assert.Equal("CS", Assert.Single(vehicle.owners[0].stops).StopIssueType);
        Assert.Empty(vehicle.owners[1].stops);

        var lien = Assert.Single(vehicle.liens);
        Assert.Equal("L3001", lien.LienNumber);
        Assert.Equal("FIRST COAST BANK", lien.LienCustomer.CompanyName);
        Assert.Equal("B", lien.LienCustomer.CustomerType);
        Assert.Equal("LN", Assert.Single(lien.LienCustomer.stops).StopIssueType);

        Assert.Equal("TW", Assert.Single(vehicle.stops).StopIssueType);

        // Each registration owner reads its own row and takes its own customer.
        var registrationOwners = results.registration.registrationOwners;
        // Each registration owner must carry exactly one customer, and it must be the matching
        // person: C2001 is JOHN and C2002 is MARY.
        Assert.Equal(new[] { "C2001", "C2002" }, registrationOwners.Select(o => o.CustomerNumber));
        Assert.Equal(new[] { "JOHN", "MARY" }, registrationOwners.Select(o => Assert.Single(o.RegistrationCustomers).FirstName));
    }

    [Fact]
    public void SeveralMatchesGiveThePartialListAndNoneGivesTheError()
    {
        // "00001" ends two VINs, so vehicle stays null and partialVehicle lists both in the
        // service's order, each with its make description.
        var several = new VINLookup { vinNumber = "00001" }.Lookup();
        Assert.Null(several.vehicle);
        Assert.Equal(new[] { "2HGES16575H500001", "3VWFE21C04M400001" }, several.partialVehicle.Select(p => p.IdentificationNumber));
        Assert.Equal("HONDA", several.partialVehicle[0].MakeCodeDescription);

        // A miss gives an empty partialVehicle rather than null, along with the error text.
        var none = new VINLookup { vinNumber = "NOSUCHVIN" }.Lookup();
        Assert.Equal(0, none.recordCount);
        Assert.Null(none.vehicle);
        Assert.Empty(none.partialVehicle);
        Assert.Equal("No record was found for this search", none.errorText);
    }

    /// <summary>
    /// Exposes the inherited url, userName and password members, so tests can read the address and
    /// user and replace the password.
    /// </summary>
    class Probe : VINLookup
    {
        public string Url => url;
        public string User => userName;
        public void UsePassword(string value) { password = value; }
    }

    [Fact]
    public void WrongCredentialsThrow()
    {
        // A wrong password surfaces as a WebException whose response has status 401. The cast
        // assumes that response is an HttpWebResponse.
        var probe = new Probe { vinNumber = "12345" };
        probe.UsePassword("wrong");
        var ex = Assert.Throws<WebException>(() => probe.Lookup());
        Assert.Equal(HttpStatusCode.Unauthorized, ((HttpWebResponse)ex.Response).StatusCode);
    }

    [Fact]
    public void DemoModeSwitchesAddressAndCredentialsTogether()
    {
        var probe = new Probe { vinNumber = "12345" };
        // Keeps the live values so the test can prove that turning demoMode off restores both the
        // address and the user.
        string liveUrl = probe.Url, liveUser = probe.User;

        // The stand-in takes only the demo account on the demo paths, so a lookup there
        // succeeds only when address and credentials switched together.
        probe.demoMode = true;
        Assert.Contains("/demo/", probe.Url);
        Assert.NotEqual(liveUser, probe.User);
        Assert.Equal("FORD", probe.Lookup().vehicle.MakeCode);

        probe.demoMode = false;
        Assert.Equal(liveUrl, probe.Url);
        Assert.Equal(liveUser, probe.User);
        Assert.Equal("FORD", probe.Lookup().vehicle.MakeCode);
    }
}

public class DriverAndPermitLookupTests
{
    [Fact]
    public void DriverLicenseLookupFindsTheDriver()
    {
        // The driver namespace's lookup takes a license number in a different grouping from the
        // vehicle lookup's "S530-1234-5678-0". Restrictions come back in the service's order.
        var results = new DriverLookups.DriverLicenseLookup { driverLicenseNumber = "S530-123-456-780" }.Lookup();
        var driver = results.driver;
        Assert.Equal("VALID", driver.EligibilityStatus);
        Assert.Equal("SMITH", driver.customer.LastName);
        Assert.Equal("CS", Assert.Single(driver.customer.stops).StopIssueType);
        Assert.Equal(new[] { "CORRECTIVE LENSES", "DAYLIGHT DRIVING ONLY" }, driver.restrictions.Select(r => r.RestrictCodeDescription));
        Assert.Equal(0.5, results.transactionAmount);
    }

    [Fact]
    public void NameDateSexLookupFindsOneOrSeveralDrivers()
    {
        // The same lookup object is reused, and each Lookup() reads the fields as they stand at
        // that moment. First name, last name, birth date and sex match two drivers, told apart by
        // county. Adding middle name "L" narrows this to one driver. Switching sex to Male matches
        // no driver at all.
        var lookup = new DriverLookups.NameDateSexLookup { firstName = "MARIA", lastName = "RODRIGUEZ", dateOfBirth = "1980-02-14", sex = DriverLookups.NameDateSexLookup.Sexes.Female };
        var several = lookup.Lookup();
        Assert.Null(several.driver);
        Assert.Equal(new[] { "DADE", "BROWARD" }, several.partialDriver.Select(d => d.ResidenceCounty));

        lookup.middleName = "L";
        Assert.Equal("R200444555666", lookup.Lookup().driver.DriverLicenseNumber);

        lookup.sex = DriverLookups.NameDateSexLookup.Sexes.Male;
        Assert.Equal(0, lookup.Lookup().recordCount);
    }

    [Fact]
    public void PermitLookupFindsThePermit()
    {
        // Permit results follow the same pattern as the other lookups: one permit with its
        // customer, and a 0.5 charge.
        var results = new AlvaRen.Lookups.Permit.PermitLookup { permitNumber = "P-1234567" }.Lookup();
        Assert.Equal("DP", results.permit.ParkingPermitType);
        Assert.Equal("GREEN", results.permit.customer.LastName);
        Assert.Equal(0.5, results.transactionAmount);
    }
}
