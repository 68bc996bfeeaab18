// Declarations of AxLTRASTERVIEWLib that this folder uses but does not hold: the view's event
// classes (types only), their handler delegates and the event multicaster.
namespace AxLTRASTERVIEWLib
{
    // Receives the view's events through the connection point set up in AxLEADRasterView.CreateSink.
    public class AxLEADRasterViewEventMulticaster : LTRASTERVIEWLib._LEADRasterViewEvents
    {
        /// <summary>
        /// This holds the view given to the constructor and is assigned nowhere else in the class.
        /// </summary>
        private AxLEADRasterView parent;

        /// <summary>
        /// The parent is stored as given, with no null check.
        /// </summary>
        public AxLEADRasterViewEventMulticaster(AxLEADRasterView parent)
        {
            this.parent = parent;
        }
    }

    /// <summary>
    /// Every event class here is empty, so a handler learns which event fired and who sent it, but
    /// gets no data about the event itself.
    /// </summary>
    public class _LEADRasterViewEvents_AnimateEvent { }
    /// <summary>
    /// Each delegate pairs with the class just above it and follows the sender-plus-argument shape
    /// of .NET events. The argument classes have no base class beyond object, so they are not
    /// EventArgs and a plain EventHandler can't be attached.
    /// </summary>
    public delegate void _LEADRasterViewEvents_AnimateEventHandler(object sender, _LEADRasterViewEvents_AnimateEvent e);
    public class _LEADRasterViewEvents_ChangeEvent { }
    public delegate void _LEADRasterViewEvents_ChangeEventHandler(object sender, _LEADRasterViewEvents_ChangeEvent e);
    /// <summary>
    /// The KeyDown, KeyPress and KeyUp handlers each take their own argument class. A method
    /// written for one of these delegates does not convert to another, since the argument types are
    /// unrelated.
    /// </summary>
    public class _LEADRasterViewEvents_KeyDownEvent { }
    public delegate void _LEADRasterViewEvents_KeyDownEventHandler(object sender, _LEADRasterViewEvents_KeyDownEvent e);
    public class _LEADRasterViewEvents_KeyPressEvent { }
    public delegate void _LEADRasterViewEvents_KeyPressEventHandler(object sender, _LEADRasterViewEvents_KeyPressEvent e);
    public class _LEADRasterViewEvents_KeyUpEvent { }
    public delegate void _LEADRasterViewEvents_KeyUpEventHandler(object sender, _LEADRasterViewEvents_KeyUpEvent e);
    public class _LEADRasterViewEvents_LtAnnEventEvent { }
    public delegate void _LEADRasterViewEvents_LtAnnEventEventHandler(object sender, _LEADRasterViewEvents_LtAnnEventEvent e);
    public class _LEADRasterViewEvents_LtAnnHypLinkEvent { }
    public delegate void _LEADRasterViewEvents_LtAnnHypLinkEventHandler(object sender, _LEADRasterViewEvents_LtAnnHypLinkEvent e);
    /// <summary>
    /// MagGlassExt2 and MagGlassExt are separate classes with separate delegates, so one handler
    /// method can't serve both events without a wrapper.
    /// </summary>
    public class _LEADRasterViewEvents_MagGlassExt2Event { }
    public delegate void _LEADRasterViewEvents_MagGlassExt2EventHandler(object sender, _LEADRasterViewEvents_MagGlassExt2Event e);
    public class _LEADRasterViewEvents_MagGlassExtEvent { }
    public delegate void _LEADRasterViewEvents_MagGlassExtEventHandler(object sender, _LEADRasterViewEvents_MagGlassExtEvent e);
    public class _LEADRasterViewEvents_MagGlassOwnerDrawEvent { }
    public delegate void _LEADRasterViewEvents_MagGlassOwnerDrawEventHandler(object sender, _LEADRasterViewEvents_MagGlassOwnerDrawEvent e);
    /// <summary>
    /// The same holds for each plain and "2" pair of mouse events, MouseDown/MouseDown2,
    /// MouseMove/MouseMove2 and MouseUp/MouseUp2. Their argument classes don't derive from each
    /// other, so their delegates aren't interchangeable.
    /// </summary>
    public class _LEADRasterViewEvents_MouseDown2Event { }
    public delegate void _LEADRasterViewEvents_MouseDown2EventHandler(object sender, _LEADRasterViewEvents_MouseDown2Event e);
    public class _LEADRasterViewEvents_MouseDownEvent { }
    public delegate void _LEADRasterViewEvents_MouseDownEventHandler(object sender, _LEADRasterViewEvents_MouseDownEvent e);
    public class _LEADRasterViewEvents_MouseMove2Event { }
    public delegate void _LEADRasterViewEvents_MouseMove2EventHandler(object sender, _LEADRasterViewEvents_MouseMove2Event e);
    public class _LEADRasterViewEvents_MouseMoveEvent { }
    public delegate void _LEADRasterViewEvents_MouseMoveEventHandler(object sender, _LEADRasterViewEvents_MouseMoveEvent e);
    public class _LEADRasterViewEvents_MouseUp2Event { }
    public delegate void _LEADRasterViewEvents_MouseUp2EventHandler(object sender, _LEADRasterViewEvents_MouseUp2Event e);
    public class _LEADRasterViewEvents_MouseUpEvent { }
    public delegate void _LEADRasterViewEvents_MouseUpEventHandler(object sender, _LEADRasterViewEvents_MouseUpEvent e);
    public class _LEADRasterViewEvents_MouseWheelEvent { }
    public delegate void _LEADRasterViewEvents_MouseWheelEventHandler(object sender, _LEADRasterViewEvents_MouseWheelEvent e);
    /// <summary>
    /// The OLE drag events also carry no fields, so a handler for any of them gets no data beyond
    /// the sender.
    /// </summary>
    public class _LEADRasterViewEvents_OLECompleteDragEvent { }
    public delegate void _LEADRasterViewEvents_OLECompleteDragEventHandler(object sender, _LEADRasterViewEvents_OLECompleteDragEvent e);
    public class _LEADRasterViewEvents_OLEDragOverEvent { }
    public delegate void _LEADRasterViewEvents_OLEDragOverEventHandler(object sender, _LEADRasterViewEvents_OLEDragOverEvent e);
    public class _LEADRasterViewEvents_OLEStartDragEvent { }
    public delegate void _LEADRasterViewEvents_OLEStartDragEventHandler(object sender, _LEADRasterViewEvents_OLEStartDragEvent e);
    public class _LEADRasterViewEvents_OleDropFileEvent { }
    public delegate void _LEADRasterViewEvents_OleDropFileEventHandler(object sender, _LEADRasterViewEvents_OleDropFileEvent e);
    /// <summary>
    /// Paint and PaintNotification each have their own empty argument class and delegate. A
    /// subscriber to one is not called for the other.
    /// </summary>
    public class _LEADRasterViewEvents_PaintEvent { }
    public delegate void _LEADRasterViewEvents_PaintEventHandler(object sender, _LEADRasterViewEvents_PaintEvent e);
    public class _LEADRasterViewEvents_PaintNotificationEvent { }
    public delegate void _LEADRasterViewEvents_PaintNotificationEventHandler(object sender, _LEADRasterViewEvents_PaintNotificationEvent e);
    public class _LEADRasterViewEvents_PanWinEvent { }
    public delegate void _LEADRasterViewEvents_PanWinEventHandler(object sender, _LEADRasterViewEvents_PanWinEvent e);
    public class _LEADRasterViewEvents_ProgressStatusEvent { }
    public delegate void _LEADRasterViewEvents_ProgressStatusEventHandler(object sender, _LEADRasterViewEvents_ProgressStatusEvent e);
    /// <summary>
    /// ZoomInDone closes the list and follows the same one-class, one-delegate pattern as every
    /// event above.
    /// </summary>
    public class _LEADRasterViewEvents_ZoomInDoneEvent { }
    public delegate void _LEADRasterViewEvents_ZoomInDoneEventHandler(object sender, _LEADRasterViewEvents_ZoomInDoneEvent e);
}
