/*
 * Lists the date picker display formats as single values from 0 to 3; xtpPickerCustom is the last.
 */
using XtremeSuiteControls;
using System.Runtime.InteropServices;
using System;

namespace XtremeSuiteControls
{
	[Guid("98596723-A6AC-46F6-A791-69522EC9F482")]
	public enum DateTimeFormat : int
	{
		xtpPickerLongDate = 0,
		xtpPickerShortDate = 1,
		xtpPickerTime = 2,
		xtpPickerCustom = 3,
	}
}
