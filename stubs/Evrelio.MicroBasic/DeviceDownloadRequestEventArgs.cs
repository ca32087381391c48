// Stand-in for the script editor and compiler library (Evrelio.MicroBasic): only what RoborunPlus
// calls. A compiler for the sensor's script language would outgrow all its callers.
using System;
using System.Collections.Generic;

namespace Evrelio.MicroBasic
{
    /// <summary>
    /// Raised by To Device and To Remote: the lines to load, and whether they go to a remote node.
    /// </summary>
    public class DeviceDownloadRequestEventArgs : EventArgs
    {
        public DeviceDownloadRequestEventArgs(List<string> commands, bool isRemoteUpdate)
        {
            this.Commands = commands;
            this.IsRemoteUpdate = isRemoteUpdate;
        }

        public List<string> Commands { get; private set; }

        public bool IsRemoteUpdate { get; private set; }
    }
}
