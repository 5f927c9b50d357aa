/*
 * Holds one lien record as plain strings plus the lien holder's CustomerObject, and has no
 * behavior beyond a constructor that blanks the text values.
 */
using System.Xml.Serialization;
using System.Xml.Schema;

using System.Data.SqlClient;

using System.Runtime.Serialization.Json;

using AlvaRen;

using AlvaRen.Objects;


namespace AlvaRen.Vehicle
{
    public class LienObject
    {
        public string LienNumber = "";
        public string LienStatusCode { set; get; } 
        public string ElectronicLienFlag { set; get; }
        public string LienDate { set; get; }
        public string LienSatisfactionDate { set; get; }
        /// <summary>
        /// Left null by the constructor, so readers must check it before use.
        /// </summary>
        public AlvaRen.Objects.CustomerObject LienCustomer { set; get; }

        public LienObject()
        {
            LienNumber = "";
            LienStatusCode = "";
            ElectronicLienFlag = "";
            LienDate = "";
            LienSatisfactionDate = "";
        }
    }
}
