using System;
using System.Collections;
using System.Configuration.Install;

namespace Evrelio.Installer.Example
{
	// Does the host's part only: an installer tool creates the installer, gives it a Context
	// built from its command line (e.g. "folders=a;b"), then calls Install and Commit.
	class Program
	{
		static int Main(string[] args)
		{
			var installer = new FolderPermissionInstaller();
			installer.Context = new InstallContext(null, args);
			Console.WriteLine("folders = \"{0}\"", installer.Context.Parameters["folders"]);
			var state = new Hashtable();
			string step = "Install";
			try
			{
				installer.Install(state);
				Console.WriteLine("Install: done");
				step = "Commit";
				installer.Commit(state);
				Console.WriteLine("Commit: done");
				return 0;
			}
			catch (Exception ex)
			{
				Console.WriteLine("{0} failed: {1}: {2}", step, ex.GetType().FullName, ex.Message);
				return 1;
			}
		}
	}
}
