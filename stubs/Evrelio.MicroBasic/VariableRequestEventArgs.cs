// Stand-in for the script editor and compiler library (Evrelio.MicroBasic): only what RoborunPlus
// calls. A compiler for the sensor's script language would outgrow all its callers.
using System;
using Evrelio.MicroBasic.Compiler.Common;

namespace Evrelio.MicroBasic
{
    /// <summary>
    /// Raised when the user inspects a variable; the host reads it from the device and answers
    /// with Editor.ShowHint.
    /// </summary>
    public class VariableRequestEventArgs : EventArgs
    {
        public VariableRequestEventArgs(CompilerVariable variable, int textPosition)
        {
            this.Variable = variable;
            this.TextPosition = textPosition;
        }

        public CompilerVariable Variable { get; private set; }

        /// <summary>Where the inspected name starts in the script, so the hint shows beside it.</summary>
        internal int TextPosition { get; private set; }
    }
}
