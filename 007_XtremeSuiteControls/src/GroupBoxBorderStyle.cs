/*
 * Lists group box border styles as single values: a full border is 0, a single line is 1 and no
 * border is 2.
 */
using XtremeSuiteControls;
using System.Runtime.InteropServices;
using System;

namespace XtremeSuiteControls
{
	[Guid("E90CFFD4-A6AC-46F6-A791-69522EC9F482")]
	public enum GroupBoxBorderStyle : int
	{
		xtpFrameBorder = 0,
		xtpFrameSingleLine = 1,
		xtpFrameNone = 2,
	}
}
