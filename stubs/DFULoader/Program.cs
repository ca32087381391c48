// Stand-in for the USB DFU firmware loader that RoborunPlus starts after "%dfu" puts the sensor
// in DFU mode (Roborun.EventHandlers.vb btnUpdateFirmwareUSB_Click: "-uid <n> [-fid <firmware id>]").
// No USB device can be driven here: it prints what it was asked and exits.
using System;

static class Program
{
    static int Main(string[] args)
    {
        string uid = null, fid = null;
        for (int i = 0; i + 1 < args.Length; i++)
        {
            if (args[i] == "-uid") uid = args[++i];
            else if (args[i] == "-fid") fid = args[++i];
        }
        Console.WriteLine("DFULoader stand-in: " + string.Join(" ", args));
        Console.WriteLine("Device UID: " + (uid ?? "(none)") + ", firmware ID: " + (fid ?? "(none)"));
        return uid == null ? 1 : 0;
    }
}
