/*
 * Holds one vehicle lookup's outcome: partial matches start as an empty array, while vehicle and
 * registration start null.
 */
namespace AlvaRen.Lookups.Vehicle
{
    public class Results : Objects.BaseObject
    {
        public AlvaRen.Vehicle.PartialVehicleObject[] partialVehicle = new AlvaRen.Vehicle.PartialVehicleObject[0];
        public AlvaRen.Vehicle.VehicleObject vehicle = null;
        public AlvaRen.Vehicle.RegistrationObject registration = null;
    }
}
