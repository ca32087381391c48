// Stand-in for the script editor and compiler library (Evrelio.MicroBasic): only what RoborunPlus
// calls. A compiler for the sensor's script language would outgrow all its callers.
using System;
using System.Collections.Generic;

namespace Evrelio.MicroBasic.Compiler.Common
{
    /// <summary>
    /// Named integer constants of one kind (config, command or value). Names compare without case,
    /// and adding a name again replaces its value.
    /// </summary>
    public class ConstantsList
    {
        public ConstantsList()
        {
            this.List = new Dictionary<string, int>(StringComparer.OrdinalIgnoreCase);
        }

        public Dictionary<string, int> List { get; private set; }

        public void Add(string name, int value)
        {
            this.List[name] = value;
        }
    }
}
