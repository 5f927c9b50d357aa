/*
 * Saves the vehicle record form and sends a certified-letter request through the CylaNixLookup
 * service. saveChanges first validates the form. It then writes the vehicle, the first owner and
 * the first lienholder, and then the letter record. Next it adds the further owners and liens from
 * LookupResults, skipping any whose address is already in the addresses saved in this call.
 * btnSend_Click saves first, confirms the credit cost, and copies the form and the owner and
 * lienholder arrays into a request. It then stores the service's answer on the shared letter
 * field. The vehicle, owner, lienholder, letter and LookupResults fields are shared state that
 * these methods read and replace.
 */
using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using System.Diagnostics;
using DevComponents.DotNetBar;
using DevComponents.DotNetBar.Controls;
using DevComponents.DotNetBar.Metro;

namespace LorviLio
{
	public partial class frmMain : MetroForm
	{
		/// <summary>
		/// Runs in a fixed order: it checks the mail date, saves, calls setVehicle with the saved
		/// id, asks the user to confirm the credit cost, builds the request, calls the service, and
		/// acts on the result code. Because the date text is checked before saveChanges, a
		/// successful save always leaves the letter field set, which the success branches depend
		/// on.
		/// </summary>
		private void btnSend_Click(System.Object sender, System.EventArgs e)
		{
			try {
				DialogResult confirm = DialogResult.No;
				// An empty Text means no date was picked, so nothing is saved or sent and the user
				// is told why.
				if (txtLetterDateToMail.Text == "") {
					MessageBox.Show("You must specify a date you wish the letter(s) to be mailed", "Invalid Date", MessageBoxButtons.OK, MessageBoxIcon.Stop);
					return;
				}
				
				// Saving first gives vehicle a stored id for setVehicle. saveChanges has already
				// shown its own message when it returns false, so this return is silent.
				bool saved = saveChanges();
				if (!saved)
					return;
				setVehicle(vehicle.id);
				
				this.Cursor = Cursors.AppStarting;
                // The count is only shown to the user, e.g. 3 gives "This process is going to cost
                // you 3 credit(s)." The service decides whether credits suffice.
                int credits = countCreditsRequired();
				confirm = MessageBox.Show("This process is going to cost you " + credits + " credit(s).\r\n\r\nAre you sure you wish to have Example Mailing Co mail the letter(s) for you?", "Confirm Request", MessageBoxButtons.YesNo, MessageBoxIcon.Question);
				// Declining restores the normal cursor before leaving. Nothing has been sent at
				// this point, though the record is already saved.
				if (confirm == DialogResult.No) {
					this.Cursor = Cursors.Default;
					return;
				}
				// Company details come from Main.storeLocation, while the vehicle and fee details
				// are read from the form controls rather than from the saved vehicle object.
				LorviLio.CylaNixLookup.CertifiedLetter m_letter = new LorviLio.CylaNixLookup.CertifiedLetter();
				m_letter.companyName = Main.storeLocation.CompanyName;
				m_letter.companyAddress1 = Main.storeLocation.Address;
				m_letter.companyCity = Main.storeLocation.City;
				m_letter.companyState = Main.storeLocation.State;
				m_letter.companyZip = Main.storeLocation.Zip;
				
				m_letter.vin = txtVIN.Text;
				m_letter.year = txtYear.Text;
				m_letter.make = txtMake.Text;
				m_letter.model = txtModel.Text;
				m_letter.pickupDate = txtPickupDate.Value;
				m_letter.TowedFrom = txtTowedFrom.Text;
				m_letter.AuctionLocation = txtAuctionLocation.Text;
				m_letter.AuctionDate = txtAuctionDate.Value;
				m_letter.AuctionTime = txtAuctionTime.Value;
				m_letter.TowCharge = txtTowCharge.Value;
				m_letter.StorageFee = txtStorageFee.Value;
				m_letter.StoragePerDay = Main.storeLocation.StoragePerDay;
				m_letter.AdminFee = txtAdminFee.Value;
				m_letter.RecoveryFee = txtRecoveryFee.Value;
				
				// The owners property is set only when the owner field is non-null. The copy
				// starts from an empty array resized to owner.Length and fills indices 0 through
				// GetUpperBound(0), so two stored owners give two request owners with the same
				// Number values.
				if (owner != null) {
					LorviLio.CylaNixLookup.owner[] ownerSet = new LorviLio.CylaNixLookup.owner[0];
					Array.Resize(ref ownerSet, owner.Length);
					int i = 0;
					while (i <= owner.GetUpperBound(0)) {
						ownerSet[i] = new CylaNixLookup.owner();
						ownerSet[i].Number = owner[i].Number;
						ownerSet[i].firstName = owner[i].FirstName;
						ownerSet[i].lastName = owner[i].LastName;
						ownerSet[i].address1 = owner[i].Address1;
						ownerSet[i].address2 = owner[i].Address2;
						ownerSet[i].city = owner[i].City;
						ownerSet[i].state = owner[i].State;
						ownerSet[i].zip = owner[i].Zip;
						i++;
					}
					m_letter.owners = ownerSet;
				}
				// This mirrors the owner copy for lienholders, so a null lienholder field leaves
				// lienHolders unset on the request.
				if (lienholder != null) {
					LorviLio.CylaNixLookup.lienHolder[] lienholderSet = new LorviLio.CylaNixLookup.lienHolder[0];
					Array.Resize(ref lienholderSet, lienholder.Length);
					int i = 0;
					while (i <= lienholder.GetUpperBound(0)) {
						lienholderSet[i] = new CylaNixLookup.lienHolder();
						lienholderSet[i].Number = lienholder[i].Number;
						lienholderSet[i].firstName = lienholder[i].FirstName;
						lienholderSet[i].lastName = lienholder[i].LastName;
						lienholderSet[i].address1 = lienholder[i].Address1;
						lienholderSet[i].address2 = lienholder[i].Address2;
						lienholderSet[i].city = lienholder[i].City;
						lienholderSet[i].state = lienholder[i].State;
						lienholderSet[i].zip = lienholder[i].Zip;
						i++;
					}
					m_letter.lienHolders =lienholderSet;
				}
				m_letter.mailDate = txtLetterDateToMail.Value;
				
				LorviLio.CylaNixLookup.CylaNixLookup ttl = new LorviLio.CylaNixLookup.CylaNixLookup();
				// The account number and password come from the store location settings. The
				// single resultCode then picks one of the branches below.
				LorviLio.CylaNixLookup.certifiedLetterRequestResult result = ttl.RequestCertifiedLetter(new LorviLio.CylaNixLookup.accountInfo() {
					accountNo = Main.storeLocation.AccountNo,
					password = Main.storeLocation.CylaNixPassword
				}, m_letter);
				this.Cursor = Cursors.Default;
				
				DialogResult dRes = DialogResult.Yes;
				switch (result.resultCode) {
					// On success the local letter is marked as mailed through the service. The
					// service's dateToMail and dateReceived become its mail dates, and the
					// confirmation code is kept. The record is then written with Update and passed
					// to setLetter.
					case CylaNixLookup.resultCodes.success:
						MessageBox.Show("Your letter request has been sent\r\n\r\nYour confirmation number is: " + result.confirmationCode + "\r\nYour letter will be mailed on : " + result.dateToMail.ToShortDateString(), "Letter Request Sent", MessageBoxButtons.OK, MessageBoxIcon.Information);
					    letter.mailSendType = Letter.MailSendTypes.DSSALSend;
					    letter.mailed = Letter.MailedStatus.Mailed;
					    letter.dateToMail = result.dateToMail;
					    letter.dateMailed = result.dateReceived;
					    letter.confirmationNo = result.confirmationCode;
					    letter.Update();
					    setLetter(letter);
						break;
					// The service returns minimumDate, the earliest date it will accept. On Yes
					// the same request is sent again with only mailDate replaced. On No nothing
					// more is sent.
					case CylaNixLookup.resultCodes.invalidDate:
						dRes = MessageBox.Show("You have specified a mailing date which is either today or falls on a weekend or holiday.\r\nWould you like us to mail this letter on " + result.minimumDate.ToShortDateString() + " instead?", "Invalid Mailing Date", MessageBoxButtons.YesNo, MessageBoxIcon.Question);
						if (dRes == DialogResult.Yes) {
							m_letter.mailDate = result.minimumDate;
							this.Cursor = Cursors.AppStarting;
							LorviLio.CylaNixLookup.certifiedLetterRequestResult result2 = ttl.RequestCertifiedLetter(new LorviLio.CylaNixLookup.accountInfo() {
								accountNo = Main.storeLocation.AccountNo,
								password = Main.storeLocation.CylaNixPassword
							}, m_letter);
							this.Cursor = Cursors.Default;
							// The retry handles only success, noCredits and error by name.
							// invalidAccount, noService, suspended and a second invalidDate all
							// fall to default, which shows result2.errorString.
							switch (result2.resultCode) {
								case CylaNixLookup.resultCodes.success:
									MessageBox.Show("Your letter request has been sent\r\n\r\nYour confirmation number is: " + result2.confirmationCode + "\r\nYour letter will be mailed on : " + result2.dateToMail.ToShortDateString(), "Letter Request Sent", MessageBoxButtons.OK, MessageBoxIcon.Information);
								    letter.mailSendType = Letter.MailSendTypes.DSSALSend;
								    letter.mailed = Letter.MailedStatus.Mailed;
								    letter.dateToMail = result2.dateToMail;
								    letter.dateMailed = result2.dateReceived;
								    letter.confirmationNo = result2.confirmationCode;
								    letter.Update();
								    setLetter(letter);
								    break;
								case CylaNixLookup.resultCodes.noCredits:
									dRes = MessageBox.Show("You are currently out of credits to request the letter service.\r\nWould you like to go to the website to purchase more credits now?", "Insufficient Credits", MessageBoxButtons.YesNo, MessageBoxIcon.Question);
									if (dRes == DialogResult.Yes) {
										// The purchase page is opened with the store's account
										// number appended as the query value, so the order is tied
										// to this account.
										string url = "https://secure.orders.example/tagorder.asp?an=" + Main.storeLocation.AccountNo;
										System.Diagnostics.Process.Start(url);
									}
									break;
								case CylaNixLookup.resultCodes.error:
									MessageBox.Show("An error occurred\r\n\r\nThe error is: " + result2.errorString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop);
									break;
								default:
									MessageBox.Show("An error occurred\r\n\r\nThe error is: " + result2.errorString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop);
									break;
							}
						}
						break;
					// The first request was refused for lack of credits, and the user may open the
					// purchase page in the default browser.
					case CylaNixLookup.resultCodes.noCredits:
						dRes = MessageBox.Show("You are currently out of credits to request the letter service.\r\nWould you like to go to the website to purchase more credits now?", "Insufficient Credits", MessageBoxButtons.YesNo, MessageBoxIcon.Question);
						if (dRes == DialogResult.Yes) {
							string url = "https://secure.orders.example/tagorder.asp?an=" + Main.storeLocation.AccountNo;
							System.Diagnostics.Process.Start(url);
						}
						break;
					// The credentials come from the store location settings, so the user is sent
					// there to correct them.
					case CylaNixLookup.resultCodes.invalidAccount:
						MessageBox.Show("You have specified an invalid accout number and password to use this service\r\nPlease specify valid credentials under settings", "Invalid Credentials", MessageBoxButtons.OK, MessageBoxIcon.Stop);
						break;
					case CylaNixLookup.resultCodes.noService:
						MessageBox.Show("You are not sined up to use the Certified Letter service\r\nIf you wish to obtain this service, please contact Example Mailing Co at: (555) 010-0100\r\n\r\nYour Account Number is: " + Main.storeLocation.AccountNo, "Service Inactive", MessageBoxButtons.OK, MessageBoxIcon.Information);
						break;
					case CylaNixLookup.resultCodes.suspended:
						MessageBox.Show("Your account has been temporarily suspended.\r\nPlease contact Example Mailing Co at: (555) 010-0100\r\n\r\nYour Account Number is: " + Main.storeLocation.AccountNo, "Suspended Account", MessageBoxButtons.OK, MessageBoxIcon.Stop);
						break;
						// Codes not listed in this switch show no message and fall through to the
						// label update.
						case CylaNixLookup.resultCodes.error:
						MessageBox.Show("An error occurred\r\n\r\nThe error is: " + result.errorString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop);
						break;
				}
				// This runs after every result code, including a declined retry, but not after the
				// early returns above.
				updateCountLabels();
			} catch (Exception ex) {
				// Any exception during saving, building or sending is shown as its full text, and
				// the method ends without updating the labels.
				MessageBox.Show(ex.ToString());
			}
		}

		private void dateDropDown_Click(System.Object sender, System.EventArgs e)
		{
			// Sends Alt+Down to the focused control, which opens a date picker's drop-down as if
			// the user had pressed the keys.
			SendKeys.Send("%{DOWN}");
		}

		/// <summary>
		/// Checks VIN, Year and Make in that order, with each value trimmed first. The first blank
		/// one shows a message, switches pageSlider1 to pageVehicle, focuses the field and returns
		/// false. Model and the other fields are not required.
		/// </summary>
		private bool validate()
		{
			if (txtVIN.Text.Trim() == "") {
				MessageBox.Show("Record must have a VIN number to save changes.", "Validation Failed", MessageBoxButtons.OK, MessageBoxIcon.Stop);
				pageSlider1.SelectedPage = pageVehicle;
				txtVIN.Focus();
				return false;
			} else if (txtYear.Text.Trim() == "") {
				MessageBox.Show("Record must have a vehicle Year number to save changes.", "Validation Failed", MessageBoxButtons.OK, MessageBoxIcon.Stop);
				pageSlider1.SelectedPage = pageVehicle;
				txtYear.Focus();
				return false;
			} else if (txtMake.Text.Trim() == "") {
				MessageBox.Show("Record must have a vehicle Make to save changes.", "Validation Failed", MessageBoxButtons.OK, MessageBoxIcon.Stop);
				pageSlider1.SelectedPage = pageVehicle;
				txtMake.Focus();
				return false;
			}
			return true;
		}
		/// <summary>
		/// Returns true only after every write and refreshVehicles have finished. It returns false
		/// when validation fails or when any step throws, and in that case the exception text is
		/// shown instead of being passed to the caller.
		/// </summary>
		private bool saveChanges()
		{
			try {
				if (validate()) {
					this.Cursor = Cursors.AppStarting;
					// LookedUp is set from bLookedUp only when a new vehicle is inserted, so
					// updating an existing vehicle leaves it as it was.
					if (vehicle == null) {
						vehicle = new Vehicle(Main.dataObject);
						vehicle.LocationID = Main.storeLocation.id;
						vehicle.VIN = txtVIN.Text;
						vehicle.Year = txtYear.Text;
						vehicle.Make = txtMake.Text;
						vehicle.Model = txtModel.Text;
						vehicle.datePickedUp = txtPickupDate.Value;
						vehicle.TowedFrom = txtTowedFrom.Text;
						vehicle.AuctionLocation = txtAuctionLocation.Text;
						vehicle.AuctionDate = txtAuctionDate.Value;
						vehicle.AuctionTime = txtAuctionTime.Value;
						vehicle.TowCharge = txtTowCharge.Value;
						vehicle.StorageFee = txtStorageFee.Value;
						vehicle.AdminFee = txtAdminFee.Value;
						vehicle.RecoveryFee = txtRecoveryFee.Value;
						vehicle.LookedUp = bLookedUp;
						// The owner, lienholder and letter rows below all store vehicle.id, so the
						// vehicle is written before them.
						vehicle.AddNew();
					} else {
						vehicle.LocationID = Main.storeLocation.id;
						vehicle.VIN = txtVIN.Text;
						vehicle.Year = txtYear.Text;
						vehicle.Make = txtMake.Text;
						vehicle.Model = txtModel.Text;
						vehicle.datePickedUp = txtPickupDate.Value;
						vehicle.TowedFrom = txtTowedFrom.Text;
						vehicle.AuctionLocation = txtAuctionLocation.Text;
						vehicle.AuctionDate = txtAuctionDate.Value;
						vehicle.AuctionTime = txtAuctionTime.Value;
						vehicle.TowCharge = txtTowCharge.Value;
						vehicle.StorageFee = txtStorageFee.Value;
						vehicle.AdminFee = txtAdminFee.Value;
						vehicle.RecoveryFee = txtRecoveryFee.Value;
						vehicle.Update();
					}
					
					// These hold tab-joined address strings for the parties written in this call.
					// They start empty so that a blank owner or lienholder form leaves nothing for
					// the lookup rows to match against.
					string[] addresses = new string[0];
					string[] lienHolderAddresses = new string[0];
					
					// Only a non-blank first name saves an owner, and only owner[0] is written
					// from the form. Any later entries in the array are left untouched.
					if (txtFirst.Text.Trim() != "") {
						Array.Resize(ref addresses, 1);
						// The five parts are joined with tabs, so an empty Address2 shows as two
						// tabs in a row, e.g. "A\t\tB\tC\tD".
						addresses[0] = txtAddress1.Text + "\t" + txtAddress2.Text + "\t" + txtCity.Text + "\t" + txtState.Text + "\t" + txtZip.Text;
						if (owner == null) {
							// Array.Resize on a null array creates a new one of the given length,
							// here a single slot for the new owner.
							Array.Resize(ref owner, 1);
							owner[0] = new Owner(Main.dataObject);
							owner[0].LocationID = Main.storeLocation.id;
							owner[0].VehicleID = vehicle.id;
							owner[0].FirstName = txtFirst.Text;
							owner[0].LastName = txtLast.Text;
							owner[0].Address1 = txtAddress1.Text;
							owner[0].Address2 = txtAddress2.Text;
							owner[0].City = txtCity.Text;
							owner[0].State = txtState.Text;
							owner[0].Zip = txtZip.Text;
							owner[0].AddNew();
						} else {
							owner[0].LocationID = Main.storeLocation.id;
							owner[0].VehicleID = vehicle.id;
							owner[0].FirstName = txtFirst.Text;
							owner[0].LastName = txtLast.Text;
							owner[0].Address1 = txtAddress1.Text;
							owner[0].Address2 = txtAddress2.Text;
							owner[0].City = txtCity.Text;
							owner[0].State = txtState.Text;
							owner[0].Zip = txtZip.Text;
							owner[0].Update();
						}
					}
			
					// Same rule as for the owner: a blank lienholder first name skips the
					// lienholder, and only lienholder[0] comes from the form.
					if (txtLienFirst.Text.Trim() != "") {
						Array.Resize(ref lienHolderAddresses, 1);
						lienHolderAddresses[0] = txtLienAddress1.Text + "\t" + txtLienAddress2.Text + "\t" + txtLienCity.Text + "\t" + txtLienState.Text + "\t" + txtLienZip.Text;
						if (lienholder == null) {
							Array.Resize(ref lienholder, 1);
							lienholder[0] = new LienHolder(Main.dataObject);
							lienholder[0].LocationID = Main.storeLocation.id;
							lienholder[0].VehicleID = vehicle.id;
							lienholder[0].FirstName = txtLienFirst.Text;
							lienholder[0].LastName = txtLienLast.Text;
							lienholder[0].Address1 = txtLienAddress1.Text;
							lienholder[0].Address2 = txtLienAddress2.Text;
							lienholder[0].City = txtLienCity.Text;
							lienholder[0].State = txtLienState.Text;
							lienholder[0].Zip = txtLienZip.Text;
							lienholder[0].AddNew();
						} else {
							lienholder[0].LocationID = Main.storeLocation.id;
							lienholder[0].VehicleID = vehicle.id;
							lienholder[0].FirstName = txtLienFirst.Text;
							lienholder[0].LastName = txtLienLast.Text;
							lienholder[0].Address1 = txtLienAddress1.Text;
							lienholder[0].Address2 = txtLienAddress2.Text;
							lienholder[0].City = txtLienCity.Text;
							lienholder[0].State = txtLienState.Text;
							lienholder[0].Zip = txtLienZip.Text;
							lienholder[0].Update();
						}
					}
					
					// The letter is saved only when a mail date is entered. An existing letter is
					// updated, otherwise a new one is created.
					if (txtLetterDateToMail.Text != "") {
						if (letter != null) {
							letter.LocationID = Main.storeLocation.id;
							letter.vehicleID = vehicle.id;
							letter.dateToMail = txtLetterDateToMail.Value;
							letter.dateMailed = txtLetterDateSent.Value;
							// The mailed status follows the Yes radio button, and anything else
							// counts as not mailed.
							if (optLetterMailedYes.Checked) {
								letter.mailed = Letter.MailedStatus.Mailed;
							} else {
								letter.mailed = Letter.MailedStatus.NotMailed;
							}
							letter.confirmationNo = txtLetterConfirmationNo.Text;
							letter.Update();
						} else {
							letter = new Letter(Main.dataObject);
							letter.LocationID = Main.storeLocation.id;
							letter.vehicleID = vehicle.id;
							letter.dateToMail = txtLetterDateToMail.Value;
							letter.dateMailed = txtLetterDateSent.Value;
							if (optLetterMailedYes.Checked) {
								letter.mailed = Letter.MailedStatus.Mailed;
							} else {
								letter.mailed = Letter.MailedStatus.NotMailed;
							}
							letter.confirmationNo = txtLetterConfirmationNo.Text;
							// A letter whose insert failed is dropped, so the next save creates it
							// with AddNew instead of updating a record that does not exist.
							try {
								letter.AddNew();
							} catch {
								letter = null;
								throw;
							}
						}
					}
					
					// Adds the second and later lookup parties as new rows. Entry 0 is skipped
					// because the loops start at index 1.
					if (vehicle != null && LookupResults != null) {
						// A lookup with a single owner adds nothing here, since its only entry is
						// index 0.
						if (LookupResults.vehicle.owners.Length > 1) {
							// For each lookup owner, the raw address is built the same way as the
							// form address, and the owner is added only if addressIsIn finds no
							// match.
							for (int i=1; i<=LookupResults.vehicle.owners.GetUpperBound(0); i++) {
							    string newAddress = LookupResults.vehicle.owners[i].MailingStreetAddress + "\t" + LookupResults.vehicle.owners[i].MailingApartmentNumber + "\t" + LookupResults.vehicle.owners[i].MailingCity + "\t" + LookupResults.vehicle.owners[i].MailingStateCode + "\t" + LookupResults.vehicle.owners[i].MailingZipCode;
							    if (!addressIsIn(newAddress,addresses))  {
							        Owner o2 = new Owner(Main.dataObject);
									o2.LocationID = Main.storeLocation.id;
									o2.VehicleID = vehicle.id;
									// Number is one more than the lookup index, so lookup entry 1
									// becomes owner number 2.
									o2.Number = i + 1;
									// When CustomerType is "B", the company name is stored in
									// FirstName and LastName stays unset. Otherwise first and last
									// names are stored.
									if (LookupResults.vehicle.owners[i].CustomerType == "B") {
										o2.FirstName = Main.TitleCaseString(LookupResults.vehicle.owners[i].CompanyName);
									} else {
										o2.FirstName = Main.TitleCaseString(LookupResults.vehicle.owners[i].FirstName);
										o2.LastName = Main.TitleCaseString(LookupResults.vehicle.owners[i].LastName);
									}
									o2.Address1 = Main.TitleCaseString(LookupResults.vehicle.owners[i].MailingStreetAddress);
									o2.Address2 = Main.TitleCaseString(LookupResults.vehicle.owners[i].MailingApartmentNumber);
									o2.City = Main.TitleCaseString(LookupResults.vehicle.owners[i].MailingCity);
									// The state code is upper-cased, while the other text fields
									// go through Main.TitleCaseString.
									o2.State = LookupResults.vehicle.owners[i].MailingStateCode.ToUpper();
									o2.Zip = Main.TitleCaseString(LookupResults.vehicle.owners[i].MailingZipCode);
									o2.AddNew();
									// Stores the raw address at index i, so later lookup entries
									// at the same address are skipped. Example: if entry 1 matched
									// and was skipped, adding entry 2 resizes to 3 and leaves
									// index 1 null, which addressIsIn ignores.
									Array.Resize(ref addresses, i+1);
									addresses[i] = LookupResults.vehicle.owners[i].MailingStreetAddress + "\t" + LookupResults.vehicle.owners[i].MailingApartmentNumber + "\t" + LookupResults.vehicle.owners[i].MailingCity + "\t" + LookupResults.vehicle.owners[i].MailingStateCode + "\t" + LookupResults.vehicle.owners[i].MailingZipCode;
							    }
							}
						}
						// Same handling for liens, with each lien's LienCustomer supplying the
						// name, type and mailing address, checked against the lienholder
						// addresses.
						if (LookupResults.vehicle.liens.Length > 1) {
							for (int i=1; i<=LookupResults.vehicle.liens.GetUpperBound(0); i++) {
							    string newAddress = LookupResults.vehicle.liens[i].LienCustomer.MailingStreetAddress + "\t" + LookupResults.vehicle.liens[i].LienCustomer.MailingApartmentNumber + "\t" + LookupResults.vehicle.liens[i].LienCustomer.MailingCity + "\t" + LookupResults.vehicle.liens[i].LienCustomer.MailingStateCode + "\t" + LookupResults.vehicle.liens[i].LienCustomer.MailingZipCode;
							    if (!addressIsIn(newAddress, lienHolderAddresses))  {
									LienHolder o2 = new LienHolder(Main.dataObject);
									o2.LocationID = Main.storeLocation.id;
									o2.VehicleID = vehicle.id;
									// Lien index i becomes lienholder number i + 1, the same
									// numbering as for owners.
									o2.Number = i + 1;
									if (LookupResults.vehicle.liens[i].LienCustomer.CustomerType == "B") {
										o2.FirstName = Main.TitleCaseString(LookupResults.vehicle.liens[i].LienCustomer.CompanyName);
									} else {
										o2.FirstName = Main.TitleCaseString(LookupResults.vehicle.liens[i].LienCustomer.FirstName);
										o2.LastName = Main.TitleCaseString(LookupResults.vehicle.liens[i].LienCustomer.LastName);
									}
									o2.Address1 = Main.TitleCaseString(LookupResults.vehicle.liens[i].LienCustomer.MailingStreetAddress);
									o2.Address2 = Main.TitleCaseString(LookupResults.vehicle.liens[i].LienCustomer.MailingApartmentNumber);
									o2.City = Main.TitleCaseString(LookupResults.vehicle.liens[i].LienCustomer.MailingCity);
									o2.State = LookupResults.vehicle.liens[i].LienCustomer.MailingStateCode.ToUpper();
									o2.Zip = Main.TitleCaseString(LookupResults.vehicle.liens[i].LienCustomer.MailingZipCode);
									o2.AddNew();
									Array.Resize(ref lienHolderAddresses, i+1);
									lienHolderAddresses[i] = LookupResults.vehicle.liens[i].LienCustomer.MailingStreetAddress + "\t" + LookupResults.vehicle.liens[i].LienCustomer.MailingApartmentNumber + "\t" + LookupResults.vehicle.liens[i].LienCustomer.MailingCity + "\t" + LookupResults.vehicle.liens[i].LienCustomer.MailingStateCode + "\t" + LookupResults.vehicle.liens[i].LienCustomer.MailingZipCode;
							    }
							}
						}
					}

					// The vehicle list is refreshed before the cursor is reset and true is
					// returned.
					refreshVehicles();
					this.Cursor = Cursors.Default;
					return true;
				}
				return false;
			} catch (Exception ex) {
				// Showing the error here means callers only see false, so btnSend_Click and
				// btnSave_Click stop without a second message.
				MessageBox.Show(ex.ToString());
				return false;
			}
		}

		/// <summary>
		/// Counts the entries equal to newAddress ignoring case, skipping null slots, and returns
		/// true when there is at least one match. An empty array has an upper bound of -1, so the
		/// loop never runs and the result is false.
		/// </summary>
		private bool addressIsIn(string newAddress, string[] addresses)
		{
			try {
				int i = 0;
				for (int j=0; j<=addresses.GetUpperBound(0); j++) {
					if (addresses[j] != null && newAddress.ToLower() == addresses[j].ToLower())
						i++;
				}
				if (i >= 1)
					return true;
				return false;
			} catch (Exception ex) {
				throw ex;
			}
		}
		
		/// <summary>
		/// Only on a successful save is the form cleared and confirmed. The list is then refreshed
		/// and focus goes back to VIN for the next entry. On failure the form keeps its values so
		/// the user can correct them.
		/// </summary>
		private void btnSave_Click(System.Object sender, System.EventArgs e)
		{
			try {
				if (validate()) {
					if (saveChanges()) {
						clearAll();
						MessageBox.Show("The record has been successfully saved", "Record Saved", MessageBoxButtons.OK, MessageBoxIcon.Information);
						refreshVehicles();
						txtVIN.Focus();
					}
				}
			} catch (Exception ex) {
				MessageBox.Show(ex.ToString());
			}
		}
	}
}
