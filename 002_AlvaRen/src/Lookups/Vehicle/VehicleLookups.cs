using System;
using System.Data;
using AlvaRen;

namespace AlvaRen.Lookups.Vehicle
{
    /// <summary>
    /// Gets CylaNix's vehicle parameters using a license plate number.
    /// </summary>
    public class LicensePlateLookup : VehicleBaseClass
    {
        private string m_licensePlateNumber = "";
        public string licensePlateNumber
        {
            // All spaces are stripped before the plate is stored, so "ABC 123" is queried as
            // "ABC123". A null value throws NullReferenceException here.
            set { m_licensePlateNumber = value.Replace(" ", ""); }
            get { return m_licensePlateNumber; }
        }

        /// <summary>
        /// Makes a call to the DMVLookup class.
        /// </summary>
        /// <returns>A Results data object.</returns>
        public Results Lookup()
        {
            try
            {
                DMVLookup DMVLU = new DMVLookup();
                // The plate is appended to the query string without URL encoding. The url from the
                // base class must already end where a parameter can follow, for example with "?"
                // or "&".
                DataSet resultsDS = DMVLU.Lookup(userName, password, url + "searchKey=LPN&plate=" + licensePlateNumber);
                return CreateDataObject(resultsDS);
            }
            catch (Exception ex)
            {
                // Rethrowing with "throw ex" resets the stack trace to this line, so callers see
                // the failure as raised here rather than inside DMVLookup or CreateDataObject.
                throw ex;
            }

        }

    }


    /// <summary>
    /// Gets CylaNix's vehicle parameters using a decal number.
    /// </summary>
    public class DecalLookup : VehicleBaseClass
    {
        public string decalNumber = "";
        public string decalYear = "";
        /// <summary>
        /// Makes a call to the DMVLookup class.
        /// </summary>
        /// <returns>A Results data object.</returns>
        public Results Lookup()
        {
            try
            {
                DMVLookup DMVLU = new DMVLookup();
                // Both decal values are sent exactly as set, with no trimming or encoding. An
                // unset year goes out as an empty "decalYear=" parameter rather than being left
                // out.
                DataSet resultsDS = DMVLU.Lookup(userName, password, url + "searchKey=DEN&decalNumber=" + decalNumber + "&decalYear=" + decalYear);
                return CreateDataObject(resultsDS);
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
    }


    /// <summary>
    /// Gets CylaNix's vehicle parameters using a VIN.
    /// </summary>
    public class VINLookup : VehicleBaseClass
    {
        public string vinNumber = "";
        /// <summary>
        /// Makes a call to the DMVLookup class.
        /// </summary>
        /// <returns>A Results data object.</returns>
        public Results Lookup()
        {
            try
            {
                DMVLookup DMVLU = new DMVLookup();
                // Unlike the plate and licence numbers, the VIN is sent as given. Spaces or
                // hyphens in it reach the service unchanged.
                DataSet resultsDS = DMVLU.Lookup(userName, password, url + "searchKey=VIN&vin=" + vinNumber);
                return CreateDataObject(resultsDS);
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
    }


    /// <summary>
    /// Gets CylaNix's vehicle parameters using a title number.
    /// </summary>
    public class TitleLookup : VehicleBaseClass
    {
        public string titleNumber = "";
        public string titleType = "";
        /// <summary>
        /// Makes a call to the DMVLookup class.
        /// </summary>
        /// <returns>A Results data object.</returns>
        public Results Lookup()
        {
            try
            {
                DMVLookup DMVLU = new DMVLookup();
                // An empty titleType is still sent as "titleType=". The service sees it as a blank
                // value, not as a missing parameter.
                DataSet resultsDS = DMVLU.Lookup(userName, password, url + "searchKey=TIN&title=" + titleNumber + "&titleType=" + titleType);
                return CreateDataObject(resultsDS);
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
    }


    /// <summary>
    /// Gets CylaNix's vehicle parameters using a vessel registration number.
    /// </summary>
    public class VesselLookup : VehicleBaseClass
    {
        public string registrationNumber = "";
        /// <summary>
        /// Makes a call to the DMVLookup class.
        /// </summary>
        /// <returns>A Results data object.</returns>
        public Results Lookup()
        {
            try
            {
                DMVLookup DMVLU = new DMVLookup();
                // Vessel and documented-vessel lookups share the field name registrationNumber but
                // use different search keys and parameters (VRN/vesselRegNo here, DVN/docVesselNo
                // below).
                DataSet resultsDS = DMVLU.Lookup(userName, password, url + "searchKey=VRN&vesselRegNo=" + registrationNumber);
                return CreateDataObject(resultsDS);
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
    }

    /// <summary>
    /// Gets CylaNix's vehicle parameters using a documented vessel registration number.
    /// </summary>
    public class DocumentedVesselLookup : VehicleBaseClass
    {
        public string registrationNumber = "";
        /// <summary>
        /// Makes a call to the DMVLookup class.
        /// </summary>
        /// <returns>A Results data object.</returns>
        public Results Lookup()
        {
            try
            {
                DMVLookup DMVLU = new DMVLookup();
                DataSet resultsDS = DMVLU.Lookup(userName, password, url + "searchKey=DVN&docVesselNo=" + registrationNumber);
                return CreateDataObject(resultsDS);
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
    }

    /// <summary>
    /// Gets CylaNix's vehicle parameters using a driver license number.
    /// </summary>
    public class DriverLicenseLookup : VehicleBaseClass
    {
        private string m_driverLicenseNumber = "";
        public string driverLicenseNumber
        {
            // Hyphens are stripped before storing, so "A12-345-678" is queried as "A12345678".
            // Spaces are kept. A null value throws NullReferenceException.
            set { m_driverLicenseNumber = value.Replace("-", ""); }
            get { return m_driverLicenseNumber; }
        }

        /// <summary>
        /// Makes a call to the DMVLookup class.
        /// </summary>
        /// <returns>A Results data object.</returns>
        public Results Lookup()
        {
            try
            {
                DMVLookup DMVLU = new DMVLookup();
                // The number is sent without hyphens because of the driverLicenseNumber setter.
                // Code that sets the private field directly would skip that cleanup.
                DataSet resultsDS = DMVLU.Lookup(userName, password, url + "searchKey=DLO&dlNumber=" + driverLicenseNumber);
                return CreateDataObject(resultsDS);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
