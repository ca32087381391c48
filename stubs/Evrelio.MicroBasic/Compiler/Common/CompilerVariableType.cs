// Stand-in for the script editor and compiler library (Evrelio.MicroBasic): only what RoborunPlus
// calls. A compiler for the sensor's script language would outgrow all its callers.
namespace Evrelio.MicroBasic.Compiler.Common
{
    /// <summary>
    /// The type of a declared script variable. The name is shown in the inspect hint, and Bytes
    /// variables are read with ?MBB instead of ?MBV.
    /// </summary>
    public enum CompilerVariableType
    {
        Integer,
        Boolean,
        Bytes
    }
}
