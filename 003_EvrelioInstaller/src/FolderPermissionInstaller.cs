using System;
using System.Collections;
using System.Collections.Generic;
using System.Configuration.Install;
using System.ComponentModel;
using System.IO;
using System.Security.AccessControl;
using System.Security.Principal;

namespace Evrelio.Installer
{
	[RunInstaller(true)]
	public class FolderPermissionInstaller : System.Configuration.Install.Installer
	{
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		public FolderPermissionInstaller()
		{
			InitializeComponent();
		}
		public override void Install(IDictionary stateSaver)
		{
			base.Install(stateSaver);

		}
		protected void SetPermission(string folder, FileSystemAccessRule rule)
		{
			if(string.IsNullOrEmpty(folder) || !System.IO.Directory.Exists(folder))
				return;
			DirectorySecurity ds = Directory.GetAccessControl(folder);
			ds.AddAccessRule(rule);
			Directory.SetAccessControl(folder, ds);
		}
		public override void Commit(IDictionary savedState)
		{
			base.Commit(savedState);
			// Grant "Modify" on each listed folder itself to the "Authenticated Users" group: they may add files
			// there, but neither delete nor replace the files already in it, nor change its permissions or owner.
			var authenticatedUsers = new SecurityIdentifier(WellKnownSidType.AuthenticatedUserSid, null);
			FileSystemAccessRule userRule = new FileSystemAccessRule(authenticatedUsers, FileSystemRights.Modify, AccessControlType.Allow);
			string folderList = Context.Parameters["folders"] ?? ""; 

			foreach (string folder in folderList.Split(new char[]{';'}, StringSplitOptions.RemoveEmptyEntries))
			{
				if(string.IsNullOrEmpty(folder) || !System.IO.Directory.Exists(folder))
					continue;

				SetPermission(folder, userRule);
			}
		}

		/// <summary> 
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
        }
    }
}
