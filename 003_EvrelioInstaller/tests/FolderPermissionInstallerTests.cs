/*
 * Drives FolderPermissionInstaller the way an install host does, passing a "folders" parameter and
 * running Install then Commit on one shared state table. The tests pass when no exception escapes,
 * or on Unix when the ACL call throws.
 */
using System;
using System.Collections;
using System.Configuration.Install;
using System.IO;
using Xunit;

namespace Evrelio.Installer.Tests
{
	public class FolderPermissionInstallerTests
	{
		static void InstallAndCommit(string folders)
		{
			var installer = new FolderPermissionInstaller();
			// InstallContext parses "name=value" arguments into Parameters, so this sets the
			// folders parameter.
			installer.Context = new InstallContext(null, new[] { "folders=" + folders });
			var state = new Hashtable();
			installer.Install(state);
			installer.Commit(state);
		}

		[Fact]
		public void Commit_SkipsEmptyEntriesAndMissingFolders()
		{
			// A fresh GUID name gives a folder path that does not exist.
			string missing = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
			// Leading, doubled and trailing semicolons produce empty entries alongside two missing
			// folders.
			InstallAndCommit(";" + missing + ";;" + missing + "x;");
		}

		[Fact]
		public void Commit_ExistingFolderReachesAclStep()
		{
			string dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
			Directory.CreateDirectory(dir);
			try
			{
				// Linux/Mono has no ACLs: Directory.GetAccessControl throws, which proves the folder was not skipped.
				if (Environment.OSVersion.Platform == PlatformID.Unix)
					Assert.Throws<PlatformNotSupportedException>(() => InstallAndCommit(dir));
				else
					InstallAndCommit(dir);
			}
			finally
			{
				// Runs in finally so the temporary folder is removed even when the assertion
				// fails.
				Directory.Delete(dir);
			}
		}
	}
}
