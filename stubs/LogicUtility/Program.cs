// Stand-in for the logic update utility that frmUpdateLogic starts with LogicUtilityArgs
// ("%Port% %Num% \"%File%\"": port number, 1 = sensor model / 2 = control logic, *.xsvf/*.csvf file).
// No device can be programmed here: it prints what it was asked and exits; frmUpdateLogic shows
// this output in its log.
using System;
using System.IO;

static class Program
{
    static int Main(string[] args)
    {
        Console.WriteLine("LogicUtility stand-in: " + string.Join(" ", args));
        if (args.Length < 3)
        {
            Console.WriteLine("Usage: LogicUtility <port> <num> <file>");
            return 1;
        }
        Console.WriteLine("Port: " + args[0] + ", logic: " + args[1] + ", file: " + args[2]);
        if (!File.Exists(args[2]))
        {
            Console.WriteLine("File not found: " + args[2]);
            return 2;
        }
        Console.WriteLine("File size: " + new FileInfo(args[2]).Length + " bytes");
        return 0;
    }
}
