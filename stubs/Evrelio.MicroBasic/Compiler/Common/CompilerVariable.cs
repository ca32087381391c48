// Stand-in for the script editor and compiler library (Evrelio.MicroBasic): only what RoborunPlus
// calls. A compiler for the sensor's script language would outgrow all its callers.
namespace Evrelio.MicroBasic.Compiler.Common
{
    /// <summary>
    /// A variable declared in the script, e.g. "dim speed[5] as integer".
    /// </summary>
    public class CompilerVariable
    {
        public CompilerVariable(string name, CompilerVariableType type, int length, int address)
        {
            this.Name = name;
            this.Type = type;
            this.Length = length;
            this.Address = address;
        }

        public string Name { get; private set; }

        public CompilerVariableType Type { get; private set; }

        /// <summary>Number of elements: 1 for a plain variable, N for "name[N]".</summary>
        public int Length { get; private set; }

        /// <summary>The variable's index among the script's declarations, counted from 0.</summary>
        public int Address { get; private set; }
    }
}
