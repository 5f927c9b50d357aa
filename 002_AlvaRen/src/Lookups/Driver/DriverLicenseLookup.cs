/*
 * Looks up one driver by license number: it builds a DLN query on the inherited url, fetches it
 * through DMVLookup with the inherited credentials, and maps the reply with CreateDataObject.
 */
using System;
using System.Data;
using AlvaRen.Driver;

namespace AlvaRen.Lookups.Driver
{
    public class DriverLicenseLookup : DriverBaseClass
    {
        #region Properties & Variables
        private string m_driverLicenseNumber = "";
        public string driverLicenseNumber
        {
            get
            {
                return m_driverLicenseNumber;
            }
            // For example, A123-456-78 is stored and sent as A12345678.
            set
            {
                // Strip out any dashes
                m_driverLicenseNumber = value.Replace("-", "");
            }
        }
        #endregion

        public Results Lookup()
        {
            try
            {
                DMVLookup lookup = new DMVLookup();
                DataSet ds = lookup.Lookup(userName, password, url + "searchKey=DLN&dlNumber=" + driverLicenseNumber);
                return CreateDataObject(ds);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
