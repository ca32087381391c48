using System.IO.Ports;

namespace RenriRel.DeviceEmulator
{
    /// <summary>
    /// Board type identifiers. Unknown is the first value, so it is the default of an uninitialised
    /// field.
    /// </summary>
    public enum ControlBoardTypes
    {
        Unknown,
        CV1A,
        CP1A
    }

    public enum PowerBoardTypes
    {
        Unknown,
        PBL24,
        PDC24,
        PSX18,
        PSX18D
    }
}
