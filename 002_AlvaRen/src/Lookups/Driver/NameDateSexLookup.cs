/*
 * Looks up drivers by name, date of birth and sex: the public fields are placed as they are into
 * an NDS query on the inherited url, the reply is fetched through DMVLookup, and CreateDataObject
 * maps it, so any record count other than one arrives as partial driver records.
 */
using System;
using System.Data;
using AlvaRen;

namespace AlvaRen.Lookups.Driver
{
    public class NameDateSexLookup:DriverBaseClass
    {
        #region Properties & Variables
        public String firstName = "";
        public String middleName = "";
        public String lastName = "";
        public String dateOfBirth = "";
        public Sexes sex = Sexes.Male;
        public enum Sexes
        {
            Male = 1,
            Female = 2,
        }
        #endregion

        public Results Lookup()
        {
            try
            {
                string Sex = "";
                // Male maps to M and Female to F; any other value cast to Sexes also falls back to
                // M.
                switch (sex)
                {
                    case Sexes.Male:
                        Sex = "M";
                        break;
                    case Sexes.Female:
                        Sex = "F";
                        break;
                    default:
                        Sex = "M";
                        break;
                }
                // Create our lookup object
                DMVLookup lookup = new DMVLookup();
                DataSet ds = lookup.Lookup(userName, password, url + "searchKey=NDS&firstName=" + firstName + "&lastName=" + lastName + "&middleName=" + middleName + "&dateOfBirth=" + dateOfBirth + "&sexCd=" + Sex);
                return CreateDataObject(ds);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
