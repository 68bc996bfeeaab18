/*
 * Holds color dialog option bits 1, 2, 4 and 8, which combine with bitwise OR; xtpCCFullOpen and
 * xtpCCPreventFullOpen are distinct bits.
 */
using XtremeSuiteControls;
using System.Runtime.InteropServices;
using System;

namespace XtremeSuiteControls
{
	[Guid("23432123-A6AC-46F6-A791-69522EC9F482")]
	public enum CommonDialogColorConstants : int
	{
		xtpCCFullOpen = 2,
		xtpCCShowHelp = 8,
		xtpCCPreventFullOpen = 4,
		xtpCCRGBInit = 1,
	}
}
