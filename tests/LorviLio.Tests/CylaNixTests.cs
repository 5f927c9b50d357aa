/*
 * These tests call the CylaNix SOAP client with fixed accounts. Account 1001 has service and
 * credits, 1002 has no inquiry credits, 1003 has no letter service, 1004 is suspended, and 9999 is
 * unknown. The count and lookup calls report account failures by throwing SoapException, whose
 * message names the problem. Letter requests and rescinds report them as a resultCode instead.
 * Credit counts are read before and after each call, so the tests check what each call spends or
 * refunds.
 */
using System;
using System.Linq;
using System.Reflection;
using System.Web.Services.Protocols;
using LorviLio;
using LorviLio.CylaNixLookup;
using Xunit;

// Through LorviLio's SOAP client against the CylaNix stand-in (and the DMV stand-in behind it),
// both started by test.sh at the settings' addresses. Accounts are the stand-in's data/accounts.txt.
public class CylaNixTests
{
    /// <summary>
    /// Account 1001 is shared by the tests that spend and refund its credits. Each test reads the
    /// counts itself first, so it checks only the change its own calls make.
    /// </summary>
    private static readonly accountInfo Yard = new accountInfo { accountNo = "1001", password = "secret" };
    private readonly CylaNixLookup service = new CylaNixLookup();

    /// <summary>
    /// Builds a letter for the listed vehicle with the given numbers of owners and lien holders,
    /// each numbered from 1. The test below shows each recipient costing one letter credit: 1 owner
    /// plus 1 lien holder costs 2.
    /// </summary>
    private static CertifiedLetter Letter(DateTime mailDate, int owners, int lienHolders)
    {
        return new CertifiedLetter
        {
            companyName = "Bay Towing", vin = "1FTRX18W1XKA12345", year = "99", make = "Ford", model = "Ranger", mailDate = mailDate,
            owners = Enumerable.Range(1, owners).Select(i => new owner { Number = i, firstName = "Owner " + i }).ToArray(),
            lienHolders = Enumerable.Range(1, lienHolders).Select(i => new lienHolder { Number = i, firstName = "Bank " + i }).ToArray()
        };
    }

    [Fact]
    public void CountsAreTheAccountsCredits()
    {
        var noService = new accountInfo { accountNo = "1003", password = "secret" };
        // Account 1003 still reports 5 of each count, even though its letter requests get
        // noService. So the count calls answer without checking the service state.
        Assert.Equal(5L, service.GetRemainingInquiries(noService));
        Assert.Equal(5, service.GetRemainingLetterRequests(noService));

        var wrong = new accountInfo { accountNo = "1001", password = "wrong" };
        // A wrong password makes both count calls throw, and the SOAP fault message contains
        // "invalidAccount".
        Assert.Contains("invalidAccount", Assert.Throws<SoapException>(() => service.GetRemainingInquiries(wrong)).Message);
        Assert.Contains("invalidAccount", Assert.Throws<SoapException>(() => service.GetRemainingLetterRequests(wrong)).Message);
    }

    [Fact]
    public void LookupVehicleFindsOneSeveralOrNoVehicleForACredit()
    {
        // The count is read first so the test can check that a single-match lookup costs exactly
        // one inquiry.
        long before = service.GetRemainingInquiries(Yard);
        // The search terms are an array; the VIN lookup here passes one term.
        var one = service.LookupVehicle(Yard, VehicleLookupType.VinLookup, new[] { "1FTRX18W1XKA12345" });
        Assert.Equal(before - 1, service.GetRemainingInquiries(Yard));
        Assert.Equal(1, one.recordCount);
        Assert.Equal(new[] { "JOHN", "MARY" }, one.vehicle.owners.Select(o => o.FirstName));
        Assert.Equal("400 BAY DR", one.vehicle.owners[1].MailingStreetAddress);
        Assert.Equal("FIRST COAST BANK", one.vehicle.liens[0].LienCustomer.CompanyName);

        // "00001" ends two VINs, so the result has recordCount 2, a null vehicle and the matches
        // in partialVehicle.
        var several = service.LookupVehicle(Yard, VehicleLookupType.VinLookup, new[] { "00001" });
        Assert.Equal(2, several.recordCount);
        Assert.Null(several.vehicle);
        Assert.Equal("2HGES16575H500001", several.partialVehicle[0].IdentificationNumber);

        var none = service.LookupVehicle(Yard, VehicleLookupType.VinLookup, new[] { "NOSUCHVIN" });
        Assert.Equal(0, none.recordCount);

        var broke = new accountInfo { accountNo = "1002", password = "secret" };
        // With no credits left, LookupVehicle throws a fault that mentions "credits". An unknown
        // account also throws, instead of returning an empty result.
        Assert.Contains("credits", Assert.Throws<SoapException>(() => service.LookupVehicle(broke, VehicleLookupType.VinLookup, new[] { "12345" })).Message);
        Assert.Throws<SoapException>(() => service.LookupVehicle(new accountInfo { accountNo = "9999", password = "x" }, VehicleLookupType.VinLookup, new[] { "12345" }));
    }

    [Fact]
    public void LetterRequestsAndRescindsFollowTheServiceRules()
    {
        // The mail date is seven business days out, past the minimum date the service accepts.
        // getNextAvailableDate skips weekends, as MainRuleTests shows.
        DateTime mailDate = Main.getNextAvailableDate(DateTime.Today, 7);
        int before = service.GetRemainingLetterRequests(Yard);

        // One owner and one lien holder make two letters. The service echoes the mail date,
        // returns a confirmation code and takes 2 credits.
        var sent = service.RequestCertifiedLetter(Yard, Letter(mailDate, 1, 1));
        Assert.Equal(resultCodes.success, sent.resultCode);
        Assert.Equal(mailDate, sent.dateToMail);
        Assert.False(string.IsNullOrEmpty(sent.confirmationCode));
        Assert.Equal(before - 2, service.GetRemainingLetterRequests(Yard));

        var today = service.RequestCertifiedLetter(Yard, Letter(DateTime.Today, 1, 0));
        // A mail date of today is refused with invalidDate, and minimumDate is the next business
        // day. For example, on a Friday that is the following Monday.
        Assert.Equal(resultCodes.invalidDate, today.resultCode);
        Assert.Equal(Main.getNextAvailableDate(DateTime.Today, 1), today.minimumDate);
        // After the first request, before - 2 credits remain. A letter to before owners plus 1
        // lien holder needs before + 1 credits, so it fails with noCredits.
        Assert.Equal(resultCodes.noCredits, service.RequestCertifiedLetter(Yard, Letter(mailDate, before, 1)).resultCode);
        // These account problems come back as result codes in this order: wrong password, no
        // service, suspended.
        Assert.Equal(resultCodes.invalidAccount, service.RequestCertifiedLetter(new accountInfo { accountNo = "1001", password = "wrong" }, Letter(mailDate, 1, 0)).resultCode);
        Assert.Equal(resultCodes.noService, service.RequestCertifiedLetter(new accountInfo { accountNo = "1003", password = "secret" }, Letter(mailDate, 1, 0)).resultCode);
        Assert.Equal(resultCodes.suspended, service.RequestCertifiedLetter(new accountInfo { accountNo = "1004", password = "secret" }, Letter(mailDate, 1, 0)).resultCode);

        Assert.Equal(resultCodes.success, service.RescindCertifiedLetter(Yard, Letter(mailDate, 1, 1), sent.confirmationCode).resultCode);
        // Rescinding refunds both credits, and the count returns exactly to before. This shows
        // that the refused requests above spent nothing.
        Assert.Equal(before, service.GetRemainingLetterRequests(Yard));
        // A second rescind with the same code gives alreadyRescinded, and the rescind date is
        // today.
        var again = service.RescindCertifiedLetter(Yard, Letter(mailDate, 1, 1), sent.confirmationCode);
        Assert.Equal(resultCodes.alreadyRescinded, again.resultCode);
        Assert.Equal(DateTime.Today, again.rescindedDate.Date);
        // The fixed code CL900001 is answered with invalidDate, while a code the service does not
        // know gives error.
        Assert.Equal(resultCodes.invalidDate, service.RescindCertifiedLetter(Yard, Letter(mailDate, 1, 1), "CL900001").resultCode);
        Assert.Equal(resultCodes.error, service.RescindCertifiedLetter(Yard, Letter(mailDate, 1, 1), "NOSUCH").resultCode);
    }
}

/// <summary>
/// Shares the LorviLioDatabase fixture with RecordTests. Its tests therefore run one at a time
/// against the same database and the same Main.storeLocation.
/// </summary>
[Collection("LorviLio database")]
public class LookupSaveTests
{
    private readonly LorviLioDatabase database;

    public LookupSaveTests(LorviLioDatabase database)
    {
        this.database = database;
    }

    private static CustomerObject Person(string first, string street, string city)
    {
        return new CustomerObject { CustomerType = "I", FirstName = first, LastName = "SMITH", MailingStreetAddress = street, MailingApartmentNumber = "", MailingCity = city, MailingStateCode = "fl", MailingZipCode = "33602" };
    }

    [Fact]
    public void SavingALookedUpVehicleAddsItsOtherOwnersAndLienHoldersOncePerAddress()
    {
        // clearAll is called through reflection before any field is typed, to put the form in its
        // empty state.
        var form = new frmMain();
        var fields = typeof(frmMain);
        fields.GetMethod("clearAll", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form, null);
        // field reads a private instance field by name. type sets the Text of a private TextBox,
        // as a user typing would.
        Func<string, object> field = name => fields.GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form);
        Action<string, string> type = (name, text) => ((System.Windows.Forms.TextBox)field(name)).Text = text;
        // The form holds the vehicle, the first owner Ann at 5 LAKE RD and the first lien holder
        // Gulf Credit Union at 9 HARBOR WAY.
        type("txtVIN", "3VWFE21C04M400001"); type("txtYear", "04"); type("txtMake", "Volkswagen");
        type("txtFirst", "Ann"); type("txtLast", "Smith"); type("txtAddress1", "5 LAKE RD"); type("txtCity", "LAKELAND"); type("txtState", "FL"); type("txtZip", "33602");
        type("txtLienFirst", "Gulf Credit Union"); type("txtLienAddress1", "9 HARBOR WAY"); type("txtLienCity", "SARASOTA"); type("txtLienState", "FL"); type("txtLienZip", "34236");

        // The looked-up results list four owners at two addresses and two lien holders at two
        // addresses. They are placed in the private LookupResults field that saveChanges reads.
        var bank = new LienObject { LienCustomer = new CustomerObject { CustomerType = "B", CompanyName = "HARBOR AUTO FINANCE", MailingStreetAddress = "300 MAIN ST", MailingApartmentNumber = "", MailingCity = "NAPLES", MailingStateCode = "FL", MailingZipCode = "34102" } };
        var results = new Results { recordCount = 1, vehicle = new VehicleObject {
            owners = new[] { Person("ANN", "5 LAKE RD", "LAKELAND"), Person("BOB", "5 LAKE RD", "LAKELAND"), Person("CARL", "7 PINE ST", "LAKELAND"), Person("DANA", "7 PINE ST", "LAKELAND") },
            liens = new[] { new LienObject { LienCustomer = Person("GULF", "9 HARBOR WAY", "SARASOTA") }, bank } } };
        fields.GetField("LookupResults", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(form, results);

        // saveChanges returns true when the save went through.
        Assert.True((bool)fields.GetMethod("saveChanges", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form, null));

        var vehicle = (Vehicle)field("vehicle");
        // The vehicle is read back from the database by the id saveChanges gave it, so the asserts
        // check stored rows, not the form's objects.
        var saved = new Vehicle(database.Data).getVehicle(vehicle.id);
        // BOB shares Ann's address and DANA shares Carl's, so only Carl is added, with Number 3.
        // The lookup's GULF shares the form's lien address, so only Harbor Auto Finance is added,
        // as number 2. Names and streets are title-cased, and the lookup's "fl" is stored as "FL".
        Assert.Equal(new[] { "1 Ann", "3 Carl" }, saved.owners.Select(o => o.Number + " " + o.FirstName));
        Assert.Equal("7 Pine St", saved.owners[1].Address1);
        Assert.Equal("FL", saved.owners[1].State);
        Assert.Equal(new[] { "1 Gulf Credit Union", "2 Harbor Auto Finance" }, saved.lienholders.Select(l => l.Number + " " + l.FirstName));
        form.Dispose();
    }
}
