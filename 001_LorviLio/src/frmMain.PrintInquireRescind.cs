/*
 * Drives the main form's letter and vehicle-lookup buttons. It marks a certified letter as
 * self-mailed after printing, fills the vehicle, owner and lienholder boxes from a remote VIN
 * lookup service, and asks that service to rescind a letter it was set to mail. The print,
 * inquire, clear and rescind actions ask the user to confirm before doing any work. The print,
 * inquire, link and rescind handlers catch exceptions and show them in a message box, so errors do
 * not escape the event handler. Letter actions change this.letter, save it with Update and then
 * pass it to setLetter. Every service call builds an accountInfo from the account number and
 * password held in Main.storeLocation.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using LorviLio.CylaNixLookup;

namespace LorviLio
{
    public partial class frmMain : DevComponents.DotNetBar.Metro.MetroForm
    {
        /// <summary>
        /// Records that the user is mailing the letter personally. It saves pending edits first and
        /// stops if saveChanges returns false. It then requires a mailing date and calls setVehicle
        /// with the current vehicle id. The letter is changed only when Main.printCertifiedLetter
        /// returns true; a false result leaves the letter as it was and just restores the cursor.
        /// </summary>
        private void btnPrint_Click(object sender, EventArgs e)
        {
            try
            {
                DialogResult d = DialogResult.No;

                if (!saveChanges()) return;

                // The test is on the picker's text, so a blank date ends the handler before the
                // confirmation prompt appears.
                if (this.txtLetterDateToMail.Text == "")
                {
                    MessageBox.Show("You must specify a date you wish the letter(s) to be mailed", "Invalid Date", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return;
                }

                setVehicle(vehicle.id);

                d = MessageBox.Show("Are you sure you wish to mail the letter(s) yourself?", "Confirm Request", MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                if (d == DialogResult.No) return;

                this.Cursor = Cursors.AppStarting;

                if (Main.printCertifiedLetter(this.vehicle))
                {
                    // The send type becomes SelfSend and the status Mailed. The chosen mail date
                    // is kept, while the mailed date is set to today, so the two dates can differ.
                    this.letter.mailSendType = Letter.MailSendTypes.SelfSend;
                    this.letter.mailed = Letter.MailedStatus.Mailed;
                    this.letter.dateToMail = txtLetterDateToMail.Value;
                    this.letter.dateMailed = DateTime.Today;
                    // Update runs before setLetter, so the form is given the letter after it has
                    // been saved.
                    this.letter.Update();
                    setLetter(this.letter);
                }

                this.Cursor = Cursors.Default;
            }
            catch (System.Exception exc)
            {
                MessageBox.Show(exc.ToString());
            }

        }

        /// <summary>
        /// Looks up the VIN typed in txtVIN and copies the vehicle, its first owner and its first
        /// lienholder into the form. If the service returns several partial matches, the user picks
        /// one in frmSelect. A second lookup then runs on that row's full identification number.
        /// Cancelling the picker ends the handler with the form unchanged.
        /// </summary>
        private void btnInquire_Click(object sender, EventArgs e)
        {
            try
            {
                DialogResult d;

                // Only the emptiness test trims the text; the box's text is what gets sent to the
                // service.
                if (this.txtVIN.Text.Trim() != "")
                {

                    d = MessageBox.Show("Are you sure you wish to use the CylaNix service to obtain the information for this VIN?", "Confrim Service", MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                    if (d == DialogResult.No) return;

                    CylaNixLookup.CylaNixLookup l = new CylaNixLookup.CylaNixLookup();
                    accountInfo account = new accountInfo();
                    account.accountNo = Main.storeLocation.AccountNo;
                    account.password = Main.storeLocation.CylaNixPassword;

                    CylaNixLookup.Results results;

                    this.Cursor = Cursors.AppStarting;
                    results = l.LookupVehicle(account, VehicleLookupType.VinLookup, new string[] { this.txtVIN.Text });
                    // The cursor is reset right after the call returns. If LookupVehicle throws,
                    // the catch blocks reset it instead.
                    this.Cursor = Cursors.Default;

                    // For example, a VIN matching three records gives recordCount 3 and three
                    // picker rows. Each row shows year, make, body code and plate, and carries its
                    // PartialVehicleObject in Tag so the chosen row can be mapped back to a
                    // vehicle.
                    if (results.recordCount > 1)
                    {
                        frmSelect f = new frmSelect();

                        for (int i = 0; i < results.partialVehicle.Length; i++)
                        {
                            ListViewItem o = new ListViewItem();
                            o.Tag = results.partialVehicle[i];
                            o.Text = results.partialVehicle[i].YearMake;
                            o.SubItems.Add(results.partialVehicle[i].MakeCodeDescription);
                            o.SubItems.Add(results.partialVehicle[i].BodyCode);
                            o.SubItems.Add(results.partialVehicle[i].LicensePlateNumber);
                            f.lvVehicles.Items.Add(o);
                        }

                        // The main form is hidden while the picker is open as a modal dialog. It
                        // is shown again once the picker closes, whichever button closed it.
                        this.Hide();
                        f.ShowDialog(this);
                        this.Show();

                        if (f.DialogResult == DialogResult.OK)
                        {
                            this.Cursor = Cursors.AppStarting;
                            // The first selected row's tag supplies the IdentificationNumber for
                            // the follow-up lookup, which replaces results.
                            PartialVehicleObject v = (PartialVehicleObject)f.lvVehicles.SelectedItems[0].Tag;
                            results = l.LookupVehicle(account, VehicleLookupType.VinLookup, new string[] { v.IdentificationNumber });
                            this.Cursor = Cursors.Default;
                        }
                        else
                        {
                            return;
                        }
                    }

                    // Only an exact single match fills the form. A count of zero, or a follow-up
                    // lookup that again yields more than one record, ends in the no-match message.
                    if (results.recordCount == 1)
                    {
                        // The full result is kept on the form along with a flag saying a lookup
                        // succeeded.
                        this.bLookedUp = true;
                        this.LookupResults = results;

                        this.txtYear.Text = Main.TitleCaseString(results.vehicle.YearMake);
                        this.txtMake.Text = Main.TitleCaseString(results.vehicle.MakeCodeDescription);

                        // Only the first owner is used. With no owners, the owner boxes keep
                        // whatever they already held.
                        if (results.vehicle.owners.Length > 0)
                        {
                            // CustomerType "B" is treated as a business. The company name goes
                            // into the first-name box and the last-name box is not touched.
                            if (results.vehicle.owners[0].CustomerType == "B")
                            {
                                this.txtFirst.Text = Main.TitleCaseString(results.vehicle.owners[0].CompanyName);
                            }
                            else
                            {
                                this.txtFirst.Text = Main.TitleCaseString(results.vehicle.owners[0].FirstName);
                                this.txtLast.Text = Main.TitleCaseString(results.vehicle.owners[0].LastName);
                            }

                            // Every copied value passes through Main.TitleCaseString, including
                            // the state code and zip.
                            this.txtAddress1.Text = Main.TitleCaseString(results.vehicle.owners[0].MailingStreetAddress);
                            this.txtAddress2.Text = Main.TitleCaseString(results.vehicle.owners[0].MailingApartmentNumber);
                            this.txtCity.Text = Main.TitleCaseString(results.vehicle.owners[0].MailingCity);
                            this.txtState.Text = Main.TitleCaseString(results.vehicle.owners[0].MailingStateCode);
                            this.txtZip.Text = Main.TitleCaseString(results.vehicle.owners[0].MailingZipCode);
                        }

                        // The lienholder follows the same rules as the owner: first lien only,
                        // business names go in the first-name box, and no liens leaves the lien
                        // boxes as they were.
                        if (results.vehicle.liens.Length > 0)
                        {
                            if (results.vehicle.liens[0].LienCustomer.CustomerType == "B")
                            {
                                this.txtLienFirst.Text = Main.TitleCaseString(results.vehicle.liens[0].LienCustomer.CompanyName);
                            }
                            else
                            {
                                this.txtLienFirst.Text = Main.TitleCaseString(results.vehicle.liens[0].LienCustomer.FirstName);
                                this.txtLienLast.Text = Main.TitleCaseString(results.vehicle.liens[0].LienCustomer.LastName);
                            }

                            this.txtLienAddress1.Text = Main.TitleCaseString(results.vehicle.liens[0].LienCustomer.MailingStreetAddress);
                            this.txtLienAddress2.Text = Main.TitleCaseString(results.vehicle.liens[0].LienCustomer.MailingApartmentNumber);
                            this.txtLienCity.Text = Main.TitleCaseString(results.vehicle.liens[0].LienCustomer.MailingCity);
                            this.txtLienState.Text = Main.TitleCaseString(results.vehicle.liens[0].LienCustomer.MailingStateCode);
                            this.txtLienZip.Text = Main.TitleCaseString(results.vehicle.liens[0].LienCustomer.MailingZipCode);
                        }

                        // After a filled-in match, the inquire button is disabled and swapped to
                        // its disabled image.
                        this.btnInquire.Enabled = false;
                        this.btnInquire.Image = Properties.Resources.Data_Find_Disabled;

                        updateCountLabels();

                    }
                    else
                    {
                        MessageBox.Show("There were no records which matched that VIN number", "No Results Found", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show("VIN Number must be specified to use CylaNix Inquiry", "Invalid VIN", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    this.txtVIN.Focus();
                }
            }
            catch (System.Web.Services.Protocols.SoapException se)
            {
                this.Cursor = Cursors.Default;
                if (se.Message.Contains("credits"))
                {
                    DialogResult d = MessageBox.Show("You are currently out of credits to use this service.\r\nWould you like to go to the website to purchase more credits now?", "Insufficient Credits", MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                    if (d == DialogResult.Yes)
                    {
                        string url = "https://secure.tagorders.example/tagorder.asp?an=" + Main.storeLocation.AccountNo;
                        System.Diagnostics.Process.Start(url);
                    }
                }
                else
                {
                    MessageBox.Show(se.Message, "Service Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            catch (System.Exception exc)
            {
                this.Cursor = Cursors.Default;
                MessageBox.Show(exc.ToString());
            }
        }

        /// <summary>
        /// When no vehicle is loaded, a new pickup date proposes a mail date through
        /// getNextAvailableDate, using the store's DaysToMail. When a vehicle is loaded, its mail
        /// date is left alone. The storage fee is recalculated in both cases.
        /// </summary>
        private void txtPickupDate_ValueChanged(object sender, EventArgs e)
        {
            if (this.vehicle == null)
            {
                this.txtLetterDateToMail.Value = Main.getNextAvailableDate(txtPickupDate.Value, Main.storeLocation.DaysToMail);
            }

            calculateStorageFee();

        }

        private void frmMain_Shown(object sender, EventArgs e)
        {
            this.txtVIN.Focus();
        }

        /// <summary>
        /// After the user confirms, the fields are cleared, any list selection is dropped and focus
        /// returns to the VIN box.
        /// </summary>
        private void btnClear_Click(object sender, EventArgs e)
        {
            DialogResult d = MessageBox.Show("Are you sure you wish to clear all fields?", "Confirm Clear", MessageBoxButtons.YesNo, MessageBoxIcon.Question);
            if (d == DialogResult.No) return;

            clearAll();

            if (lvVehicles.SelectedItems.Count > 0) lvVehicles.SelectedItems[0].Selected = false;

            this.txtVIN.Focus();

        }

        /// <summary>
        /// Shared Leave handler that rewrites the text box it is attached to in title case when
        /// focus leaves it.
        /// </summary>
        private void Textbox_Leave(object sender, EventArgs e)
        {
            (sender as TextBox).Text = Main.TitleCaseString((sender as TextBox).Text);
        }

        /// <summary>
        /// Opens the same order page as the out-of-credits prompt, with the store's account number
        /// in the query.
        /// </summary>
        private void InquiryLink_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                string url = "https://secure.tagorders.example/tagorder.asp?an=" + Main.storeLocation.AccountNo;
                System.Diagnostics.Process.Start(url);
            }
            catch (System.Exception exc)
            {
                MessageBox.Show(exc.ToString());
            }
        }

        /// <summary>
        /// Shows frmAbout as a modal dialog while the main form is hidden, then shows the main form
        /// again.
        /// </summary>
        private void btnHelp_Click(object sender, EventArgs e)
        {
            frmAbout f = new frmAbout();
            this.Hide();
            f.ShowDialog(this);
            this.Show();
        }

        /// <summary>
        /// Asks the service to cancel a letter it was set to mail. Nothing happens unless a letter
        /// is loaded and its send type is DSSALSend. The request sends a CertifiedLetter holding
        /// the store's name and address, plus the vehicle's identity, pickup date, towed-from
        /// location, auction details and fees. The letter's confirmation number goes with it.
        /// </summary>
        private void btnRescind_Click(object sender, EventArgs e)
        {
            try
            {
                if (this.letter != null)
                {
                    if (this.letter.mailSendType == Letter.MailSendTypes.DSSALSend)
                    {
                        DialogResult d = DialogResult.No;

                        d = MessageBox.Show("Are you sure you wish to rescind this letter?", "Confirm Request", MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                        if (d == DialogResult.No) return;

                        this.Cursor = Cursors.AppStarting;

                        CylaNixLookup.CylaNixLookup l = new CylaNixLookup.CylaNixLookup();

                        CertifiedLetter cl = new CertifiedLetter();

                        cl.companyName = Main.storeLocation.CompanyName;
                        cl.companyAddress1 = Main.storeLocation.Address;
                        cl.companyCity = Main.storeLocation.City;
                        cl.companyState = Main.storeLocation.State;
                        cl.companyZip = Main.storeLocation.Zip;

                        cl.vin = this.vehicle.VIN;
                        cl.year = this.vehicle.Year;
                        cl.make = this.vehicle.Make;
                        cl.model = this.vehicle.Model;

                        cl.pickupDate = this.vehicle.datePickedUp;

                        cl.TowedFrom = this.vehicle.TowedFrom;
                        cl.AuctionLocation = this.vehicle.AuctionLocation;
                        cl.AuctionDate = this.vehicle.AuctionDate;

                        cl.AuctionTime = this.vehicle.AuctionTime;

                        cl.TowCharge = this.vehicle.TowCharge;
                        cl.StorageFee = this.vehicle.StorageFee;
                        cl.StoragePerDay = Main.storeLocation.StoragePerDay;
                        cl.AdminFee = this.vehicle.AdminFee;
                        cl.RecoveryFee = this.vehicle.RecoveryFee;


                        accountInfo account = new accountInfo();
                        account.accountNo = Main.storeLocation.AccountNo;
                        account.password = Main.storeLocation.CylaNixPassword;

                        // The cursor is restored once the call returns. The result code then
                        // decides which message appears and whether the local letter is reset.
                        CylaNixLookup.certifiedLetterRequestResult result = l.RescindCertifiedLetter(account, cl, this.letter.confirmationNo);
                        this.Cursor = Cursors.Default;

                        switch (result.resultCode)
                        {
                            // On success, the letter goes back to Unknown send type and NotMailed.
                            // Its mail date is recomputed from the pickup date and DaysToMail, and
                            // the service's received date and confirmation code are stored before
                            // Update and setLetter.
                            case resultCodes.success:
                                MessageBox.Show("Your rescind request has been approved and your credits have been refunded\r\n\r\nDealer Support will no long mail this letter on your behalf.", "Rescind Request Approved", MessageBoxButtons.OK, MessageBoxIcon.Information);
                                this.letter.mailSendType = Letter.MailSendTypes.Unknown;
                                this.letter.mailed = Letter.MailedStatus.NotMailed;
                                this.letter.dateToMail = Main.getNextAvailableDate(txtPickupDate.Value, Main.storeLocation.DaysToMail);
                                this.letter.dateMailed = result.dateReceived;
                                this.letter.confirmationNo = result.confirmationCode;
                                this.letter.Update();
                                setLetter(letter);
                                break;
                            // Here the service reports the letter already mailed. The local letter
                            // is not changed, and the message shows the service's dateToMail.
                            case resultCodes.invalidDate:
                                MessageBox.Show("You cannot rescind this letter\r\n\r\nOur records indicate that this letter has already been mailed by SELRATO on " + result.dateToMail + "\r\nFor more information, please contact Dealer Support at (555) 555-0100.", "Rescind Request Declined", MessageBoxButtons.OK, MessageBoxIcon.Information);
                                break;
                            // An earlier rescind also resets the local letter, the same way as
                            // success, so the form matches the service's records.
                            case resultCodes.alreadyRescinded:
                                MessageBox.Show("You cannot rescind this letter\r\n\r\nOur records indicate that this letter has already been rescinded by SELRATO on " + result.rescindedDate + "\r\nFor more information, please contact Dealer Support at (555) 555-0100.", "Rescind Request Declined", MessageBoxButtons.OK, MessageBoxIcon.Information);
                                this.letter.mailSendType = Letter.MailSendTypes.Unknown;
                                this.letter.mailed = Letter.MailedStatus.NotMailed;
                                this.letter.dateToMail = Main.getNextAvailableDate(txtPickupDate.Value, Main.storeLocation.DaysToMail);
                                this.letter.dateMailed = result.dateReceived;
                                this.letter.confirmationNo = result.confirmationCode;
                                this.letter.Update();
                                setLetter(letter);
                                break;
                            // The remaining codes only show a message and leave the local letter
                            // unchanged. The messages cover bad credentials, no sign-up for the
                            // letter service, a suspended account, a service error and any other
                            // code.
                            case resultCodes.invalidAccount:
                                MessageBox.Show("You have specified an invalid accout number and password to use this service\r\nPlease specify valid credentials under settings", "Invalid Credentials", MessageBoxButtons.OK, MessageBoxIcon.Error);
                                break;
                            case resultCodes.noService:
                                MessageBox.Show("You are not sined up to use the Certified Letter service\r\nIf you wish to obtain this service, please contact Dealer Support at: (555) 555-0100\r\n\r\nYour Account Number is: " + Main.storeLocation.AccountNo, "Service Inactive", MessageBoxButtons.OK, MessageBoxIcon.Information);
                                break;
                            case resultCodes.suspended:
                                MessageBox.Show("Your account has been temporarily suspended.\r\nPlease contact Dealer Support at: (555) 555-0100\r\n\r\nYour Account Number is: " + Main.storeLocation.AccountNo, "Suspended Account", MessageBoxButtons.OK, MessageBoxIcon.Error);
                                break;
                            case resultCodes.error:
                                MessageBox.Show("An error occurred\r\n\r\nThe error is: " + result.errorString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                                break;
                            default:
                                MessageBox.Show("We are unable to rescind this letter due to an unknown error.\r\nFor more information, please contact Dealer Support at (555) 555-0100.", "Rescind Request Declined", MessageBoxButtons.OK, MessageBoxIcon.Information);
                                break;
                        }

                        // Counts are refreshed after every result code. This is skipped when the
                        // user declines or an exception is thrown.
                        this.updateCountLabels();

                    }
                }
            }
            catch (System.Exception exc)
            {
                MessageBox.Show(exc.ToString());
            }
        }

        /// <summary>
        /// Disposes the designer's component container when disposing is true, then lets the base
        /// form release its own resources.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
