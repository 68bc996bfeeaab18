// Declarations of AxXtremeSuiteControls that this folder uses but does not hold: the popup
// control's host and its event classes.
namespace AxXtremeSuiteControls
{
    using System;

    public delegate void _DPopupControlEvents_ItemClickEventHandler(object sender, _DPopupControlEvents_ItemClickEvent e);

    public class _DPopupControlEvents_ItemClickEvent
    {
        public XtremeSuiteControls.PopupControlItem item;

        public _DPopupControlEvents_ItemClickEvent(XtremeSuiteControls.PopupControlItem item)
        {
            this.item = item;
        }
    }

    // Receives the popup control's events from AxPopupControlEventMulticaster and raises them.
    public class AxPopupControl
    {
        public event EventHandler StateChanged;
        public event _DPopupControlEvents_ItemClickEventHandler ItemClick;

        internal void RaiseOnStateChanged(object sender, EventArgs e)
        {
            StateChanged?.Invoke(sender, e);
        }

        internal void RaiseOnItemClick(object sender, _DPopupControlEvents_ItemClickEvent e)
        {
            ItemClick?.Invoke(sender, e);
        }
    }

    public class _DWebBrowserEvents_WindowSetHeightEvent { }
    public class _DWebBrowserEvents_WindowSetLeftEvent { }
    public class _DWebBrowserEvents_WindowSetResizableEvent { }
    public class _DWebBrowserEvents_WindowSetTopEvent { }
    public class _DWebBrowserEvents_WindowSetWidthEvent { }
}
