/*
 * Looks up one parking permit by number: it appends a PPN query to the inherited url, fetches the
 * reply through DMVLookup and maps it with CreateDataObject.
 */
using System;
using System.Data;
using AlvaRen.Permit;

namespace AlvaRen.Lookups.Permit
{
    public class PermitLookup : PermitBaseClass
    {
        #region Properties & Variables
        private string m_permitNumber = "";
        public string permitNumber
        {
            get
            {
                return m_permitNumber;
            }
            set
            {
                // Dashes are removed before the number enters the query, so 12-345 is sent as
                // 12345.
                m_permitNumber = value.Replace("-", "");
            }
        }
        #endregion

        public Results Lookup()
        {
            try
            {
                DMVLookup lookup = new DMVLookup();
                DataSet ds = lookup.Lookup(userName, password, url + "searchKey=PPN&parkingPermitNumber=" + permitNumber);
                return CreateDataObject(ds);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
