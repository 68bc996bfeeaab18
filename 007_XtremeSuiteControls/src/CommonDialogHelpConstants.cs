/*
 * Lists help commands, not bit flags. xtpHelpContents and xtpHelpIndex share 3, and
 * xtpHelpSetContents and xtpHelpSetIndex share 5, so turning the value back into a name gives only
 * one name of each pair.
 */
using XtremeSuiteControls;
using System.Runtime.InteropServices;
using System;

namespace XtremeSuiteControls
{
	[Guid("98956713-A6AC-46F6-A791-69522EC9F482")]
	public enum CommonDialogHelpConstants : int
	{
		xtpHelpCommandHelp = 258,
		xtpHelpContents = 3,
		xtpHelpContext = 1,
		xtpHelpContextPopup = 8,
		xtpHelpForceFile = 9,
		xtpHelpHelpOnHelp = 4,
		xtpHelpIndex = 3,
		xtpHelpKey = 257,
		xtpHelpPartialKey = 261,
		xtpHelpQuit = 2,
		xtpHelpSetContents = 5,
		xtpHelpSetIndex = 5,
	}
}
