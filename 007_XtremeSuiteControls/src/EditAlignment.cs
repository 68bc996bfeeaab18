/*
 * Lists edit text alignment as single values: left is 0, right is 1 and center is 2.
 */
using XtremeSuiteControls;
using System.Runtime.InteropServices;
using System;

namespace XtremeSuiteControls
{
	[Guid("AEFC4FD4-A6AC-46F6-A791-69522EC9F482")]
	public enum EditAlignment : int
	{
		xtpEditAlignLeft = 0,
		xtpEditAlignRight = 1,
		xtpEditAlignCenter = 2,
	}
}
