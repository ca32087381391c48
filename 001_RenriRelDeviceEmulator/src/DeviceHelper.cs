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

    /// <summary>
    /// Serial settings and discovery strings shared with the host program, whose own DeviceHelper
    /// holds the same values. The host writes DiscoveryRequest verbatim
    /// and looks for DiscoveryResponse in what it reads back.
    /// </summary>
    public static class DeviceHelper
    {
        public static readonly int BaudRate = 115200;
        public static readonly int DataBits = 8;
        public static readonly Parity Parity = Parity.None;
        public static readonly StopBits StopBits = StopBits.One;
        public static readonly Handshake Handshake = Handshake.None;

        // The request ends in "\r", so removing it from a read leaves no empty command behind.
        public static readonly string DiscoveryRequest = "?DEVICE\r";
        public static readonly string DiscoveryResponse = "DEVICE=OK\r";
    }
}
