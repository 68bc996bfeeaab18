/*
 * Lists edit scroll bar choices, where xtpEditScrollBarsBoth (3) equals Horizontal (1) | Vertical
 * (2).
 */
using XtremeSuiteControls;
using System.Runtime.InteropServices;
using System;

namespace XtremeSuiteControls
{
	[Guid("EEA34FD4-A6AC-46F6-A791-69522EC9F482")]
	public enum EditScrollBars : int
	{
		xtpEditScrollBarsNone = 0,
		xtpEditScrollBarsHorizontal = 1,
		xtpEditScrollBarsVertical = 2,
		xtpEditScrollBarsBoth = 3,
	}
}
