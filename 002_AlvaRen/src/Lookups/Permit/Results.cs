using AlvaRen.Permit;

namespace AlvaRen.Lookups.Permit
{
    /// <summary>
    /// Contains the values returned by a permit lookup
    /// </summary>
    public class Results:Objects.BaseObject
    {
        /// <summary>
        /// CreateDataObject always sets this, even when the reply has no ParkingPermit table; the
        /// fields are then "".
        /// </summary>
        public PermitObject permit = null;
    }
}
