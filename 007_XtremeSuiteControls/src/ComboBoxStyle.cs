/*
 * Lists the three combo box styles as single values from 0 to 2, picked one at a time.
 */
using XtremeSuiteControls;
using System.Runtime.InteropServices;
using System;

namespace XtremeSuiteControls
{
	[Guid("FF343FD4-A6AC-46F6-A791-69522EC9F482")]
	public enum ComboBoxStyle : int
	{
		xtpComboDropDown = 0,
		xtpComboSimple = 1,
		xtpComboDropDownList = 2,
	}
}
