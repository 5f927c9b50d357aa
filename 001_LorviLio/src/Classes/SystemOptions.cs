/*
 * Holds no state: an empty options class with only a parameterless constructor.
 */
namespace LorviLio.Classes
{
    class SystemOptions
    {
        public SystemOptions()
        {

        }
    }
}
