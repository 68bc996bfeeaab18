/*
 * Holds folder browser option bits; the values 16, 512 and 4096 are separate powers of two, so
 * they combine with bitwise OR.
 */
using XtremeSuiteControls;
using System.Runtime.InteropServices;
using System;

namespace XtremeSuiteControls
{
	[Guid("65652713-A6AC-46F6-A791-69522EC9F482")]
	public enum CommonDialogBrowseFolderConstants : int
	{
		xtpBFNoNewFolderButton = 512,
		xtpBFBrowseForComputer = 4096,
		xtpBFEditBox = 16,
	}
}
