/*
 * Receives the popup control's COM events through the _DPopupControlEvents interface and forwards
 * each one to the AxPopupControl it was built with, which raises it as a .NET event with that
 * wrapper as sender.
 */
namespace AxXtremeSuiteControls
{
    using System;
    using System.Runtime.InteropServices;
    using AxHost = System.Windows.Forms.AxHost;


    /// <summary>
    /// With no class interface generated, COM clients reach this object only through the event
    /// interface it implements.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxPopupControlEventMulticaster : XtremeSuiteControls._DPopupControlEvents
    {
        private AxPopupControl parent;
        public AxPopupControlEventMulticaster(AxPopupControl parent)
        {
            this.parent= parent;
        }
        public virtual void StateChanged()
        {
            EventArgs e = new EventArgs();
            this.parent.RaiseOnStateChanged(this.parent, e);
        }

        public virtual void ItemClick(XtremeSuiteControls.PopupControlItem item)
        {
            // The clicked item is packed into an event-args object so handlers receive it through
            // the wrapper's event.
            _DPopupControlEvents_ItemClickEvent e = new _DPopupControlEvents_ItemClickEvent(item);
            this.parent.RaiseOnItemClick(this.parent, e);
        }

    }

}
