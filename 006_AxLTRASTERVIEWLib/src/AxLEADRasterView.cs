/*
 * Hosts an ActiveX raster view control inside a Windows Forms AxHost so .NET code can set its
 * properties, call its methods and receive its events. AxHost drives the lifecycle:
 * AttachInterfaces casts the created object into the ocx field, CreateSink connects an event sink
 * to the control, and DetachSink disconnects it. Every forwarding property and method other than
 * BackColor and Enabled checks ocx first. If ocx is null it throws InvalidActiveXStateException;
 * otherwise it calls the matching member on the control. Colors and pictures are converted with
 * AxHost helpers on the way through. The public events are backed by internal Raise methods that
 * invoke subscribers only when at least one handler is attached.
 */
namespace AxLTRASTERVIEWLib
{
	using System;
	using System.ComponentModel;
	using System.Drawing;
	using System.Runtime.InteropServices;
	using System.Windows.Forms;
	
	
	/// <summary>
	/// Container class for ILEADRasterView wrapper. Inherits from AxHost.
	/// </summary>
	[DefaultEvent("Change")]
   	[AxHost.ClsidAttribute("{00140708-b1ba-11ce-abc6-f5b2e79d9e3f}")]
 	[DesignTimeVisible(true)]
	public class AxLEADRasterView : AxHost
	{
		/// <summary>
		/// Typed reference to the hosted control, assigned only in AttachInterfaces. While it is
		/// null, the forwarding members throw rather than call through. BackColor and Enabled fall
		/// back to the base Control values instead.
		/// </summary>
		private LTRASTERVIEWLib.ILEADRasterView ocx;
		
		/// <summary>
		/// Sink created in CreateSink with this host passed to its constructor, then registered
		/// with the control's connection point. Nothing here reads the field after assigning it.
		/// Holding it keeps the sink referenced for as long as the host lives.
		/// </summary>
		private AxLEADRasterViewEventMulticaster eventMulticaster;
		/// <summary>
		/// Connection handle returned by CreateSink and used only by DetachSink to call Disconnect.
		/// It remains null if CreateSink failed before assigning it, and it is not reset after
		/// disconnecting.
		/// </summary>
		private AxHost.ConnectionPointCookie cookie;
		
		/// <summary>
		/// Passes the control's class id string to AxHost, which keeps it and creates the COM
		/// object later in the host lifecycle. The constructor itself creates nothing, so ocx is
		/// still null when it returns.
		/// </summary>
		public AxLEADRasterView() : 
				base("00140708-b1ba-11ce-abc6-f5b2e79d9e3f")
		{
			// Registers AboutBox with AxHost so the host's About Box command calls it. AboutBox
			// throws when ocx is null, so using that command before the control exists raises
			// InvalidActiveXStateException.
			SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
		}
		
		/// <summary>
		/// Gets or sets background color
		/// </summary>
		[Browsable(true)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(-501)]
		[ComAliasName("System.UInt32")]
		public override Color BackColor
		{
			// Reads from the control only when ocx is set and the AxHost PropsValid check says
			// property values can be read. Otherwise it returns the base Control value, so this
			// getter never throws.
			get 
			{
				if ((ocx != null) && PropsValid())
				{
					// GetColorFromOleColor decodes the 0x00BBGGRR layout. For example, 0x000000FF
					// comes back as R 255, G 0, B 0, which is red.
					return GetColorFromOleColor(ocx.BackColor);
				}
				return base.BackColor;
			}
			set 
			{
				// The base value is written first, so the color is kept even when ocx is null. The
				// control gets the same value once attached.
				base.BackColor = value;
				if (ocx != null)
				{
					// GetOleColorFromColor is the reverse conversion. Color.Blue (R 0, G 0, B 255)
					// is sent as 0x00FF0000.
					ocx.BackColor = GetOleColorFromColor(value);
				}
			}
		}
		
		/// <summary>
		/// Gets or sets BorderStyle
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(-504)]
		public virtual int BorderStyle
		{
			// A plain int with no base fallback. Reading it before the control is attached throws,
			// with the exception naming BorderStyle and PropertyGet.
			get 
			{
				if (ocx == null)
				{
					// The ActiveXInvokeKind argument records whether a read, a write or a method
					// call was refused, so catch code can tell the three apart.
					throw new AxHost.InvalidActiveXStateException("BorderStyle", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.BorderStyle;
			}
			// Nothing here checks the range. Any int, negative ones included, reaches the control
			// unchanged.
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("BorderStyle", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.BorderStyle = value;
			}
		}
		
		/// <summary>
		/// Gets or sets enabled state
		/// </summary>
		[Browsable(true)]
 		[DispId(-514)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public override bool Enabled
		{
			// Same shape as BackColor: the control's value when ocx is set and PropsValid is true,
			// and the base Control.Enabled otherwise.
			get 
			{
				if ((ocx != null) && PropsValid())
				{
					return ocx.Enabled;
				}
				return base.Enabled;
			}
			set 
			{
				// Updating the base first keeps Control.Enabled and the control's own flag in
				// step. It also keeps the setting while ocx is null.
				base.Enabled = value;
				if (ocx != null)
				{
					ocx.Enabled = value;
				}
			}
		}
		
		/// <summary>
		/// Gets window handle
		/// </summary>
		[Browsable(false)]
		[DispId(-515)]
		[ComAliasName("System.Int32")]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int Window
		{
			// Read-only and hidden from the property grid. It returns the int the control reports
			// under the stock window dispatch id, which is a separate member from Control.Handle;
			// nothing here compares the two.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Window", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.Window;
			}
		}
		
		/// <summary>
		/// Gets or sets appearance
		/// </summary>
		[DispId(-520)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int Appearance
		{
			// Forwarded under the stock appearance dispatch id -520. The int is not mapped to any
			// Windows Forms enum.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Appearance", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.Appearance;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Appearance", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.Appearance = value;
			}
		}
		
		/// <summary>
		/// Gets or sets mouse pointer
		/// </summary>
		[DispId(-521)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int MousePointer
		{
			// Forwarded under the stock mouse pointer dispatch id -521. The value is not
			// translated to or from a Windows Forms Cursor, so callers use the control's own
			// codes.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MousePointer", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.MousePointer;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MousePointer", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.MousePointer = value;
			}
		}
		
		/// <summary>
		/// Gets or sets MouseIcon
		/// </summary>
		[DispId(-522)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[ComAliasName("stdole.IPictureDisp")]
		public virtual System.Drawing.Image MouseIcon
		{
			// The control's IPictureDisp is converted to a System.Drawing.Image by the AxHost
			// helper GetPictureFromIPicture before it is returned.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MouseIcon", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return GetPictureFromIPicture(ocx.MouseIcon);
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MouseIcon", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				// GetIPictureFromPicture returns object, so its result is cast to
				// stdole.IPictureDisp before assignment. The cast throws InvalidCastException if
				// that object does not implement the interface.
				ocx.MouseIcon = (stdole.IPictureDisp)GetIPictureFromPicture(value);
			}
		}
		
		/// <summary>
		/// Gets Raster
		/// </summary>
		[DispId(1)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual LTRASTERLib.LEADRaster Raster
		{
			// Read-only and Browsable(false). It returns the control's raster object, typed as
			// LTRASTERLib.LEADRaster, with no wrapping and no null check. Later calls on that
			// object go to it directly, not through this host.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Raster", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.Raster;
			}
		}
		
		/// <summary>
		/// Gets or sets BackErase
		/// </summary>
		[DispId(2)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool BackErase
		{
			// A bool passed straight through. Conversion to the COM boolean form is done by
			// interop marshaling, not here.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("BackErase", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.BackErase;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("BackErase", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.BackErase = value;
			}
		}
		
		/// <summary>
		/// Gets or sets Transparent
		/// </summary>
		[DispId(3)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool Transparent
		{
			// Only the control's flag is written. No Windows Forms transparency setting on the
			// host is changed by this setter.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Transparent", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.Transparent;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Transparent", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.Transparent = value;
			}
		}
		
		/// <summary>
		/// Gets or sets EnableMethodErrors
		/// </summary>
		[DispId(4)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableMethodErrors
		{
			// This only stores the flag on the control. The methods further down return the
			// control's short or int results as they are, and this class never inspects them.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnableMethodErrors", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.EnableMethodErrors;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnableMethodErrors", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.EnableMethodErrors = value;
			}
		}
		
		/// <summary>
		/// Gets or sets ScaleMode
		/// </summary>
		[DispId(5)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual LTRASTERLib.RasterScaleModeConstants ScaleMode
		{
			// Typed with an enum from the separate LTRASTERLib library, unlike the other enum
			// properties here, which come from LTRASTERVIEWLib.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ScaleMode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.ScaleMode;
			}
			// Any value of the enum's underlying type is forwarded, including values with no named
			// member, because nothing here validates it.
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ScaleMode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.ScaleMode = value;
			}
		}
		
		/// <summary>
		/// Gets or sets ScaleTop
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(6)]
		public virtual float ScaleTop
		{
			// A float forwarded unchanged. The four Scale members are separate calls, so setting
			// them one after another leaves the control with intermediate combinations between
			// calls.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ScaleTop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.ScaleTop;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ScaleTop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.ScaleTop = value;
			}
		}
		
		/// <summary>
		/// Gets or sets ScaleLeft
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(7)]
		public virtual float ScaleLeft
		{
			// No copy is kept in this class, so each read asks the control again.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ScaleLeft", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.ScaleLeft;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ScaleLeft", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.ScaleLeft = value;
			}
		}
		
		/// <summary>
		/// Gets or sets ScaleHeight
		/// </summary>
		[DispId(8)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float ScaleHeight
		{
			// There is no zero or sign check here. A height of 0 or -10 reaches the control
			// exactly as given.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ScaleHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.ScaleHeight;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ScaleHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.ScaleHeight = value;
			}
		}
		
		/// <summary>
		/// Gets or sets ScaleWidth
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(9)]
		public virtual float ScaleWidth
		{
			// The horizontal counterpart of ScaleHeight, with the same unchecked float forwarding
			// and no cached value.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ScaleWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.ScaleWidth;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ScaleWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.ScaleWidth = value;
			}
		}
		
		/// <summary>
		/// Gets or sets AutoRepaint
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(10)]
		public virtual bool AutoRepaint
		{
			// Forwards the flag only. Nothing in this class repaints on its own; ForceRepaint and
			// RepaintRect further down are separate, explicit calls.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AutoRepaint", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.AutoRepaint;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AutoRepaint", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.AutoRepaint = value;
			}
		}
		
		/// <summary>
		/// Gets or sets AutoScroll
		/// </summary>
		[DispId(11)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool AutoScroll
		{
			// AxHost derives from Control, which has no AutoScroll member, so this does not shadow
			// a Windows Forms scrolling setting. It writes only the control's flag.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AutoScroll", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.AutoScroll;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AutoScroll", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.AutoScroll = value;
			}
		}
		
		/// <summary>
		/// Gets or sets AutoSetRects
		/// </summary>
		[DispId(12)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool AutoSetRects
		{
			// A bool forwarded to the control. This class never recomputes the Src or Dst
			// rectangles itself.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AutoSetRects", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.AutoSetRects;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AutoSetRects", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.AutoSetRects = value;
			}
		}
		
		/// <summary>
		/// Gets or sets DstLeft
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(13)]
		public virtual float DstLeft
		{
			// One of four separate destination edges. Setting all four costs four dispatch calls,
			// while SetDstRect passes four floats in a single call.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DstLeft", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.DstLeft;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DstLeft", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.DstLeft = value;
			}
		}
		
		/// <summary>
		/// Gets or sets DstTop
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(14)]
		public virtual float DstTop
		{
			// This class keeps no rectangle object, so each destination edge is read back from the
			// control on every access.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DstTop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.DstTop;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DstTop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.DstTop = value;
			}
		}
		
		/// <summary>
		/// Gets or sets DstWidth
		/// </summary>
		[DispId(15)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float DstWidth
		{
			// No check for zero or negative widths; setting -100 passes -100 to the control.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DstWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.DstWidth;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DstWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.DstWidth = value;
			}
		}
		
		/// <summary>
		/// Gets or sets DstHeight
		/// </summary>
		[DispId(16)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float DstHeight
		{
			// The vertical counterpart of DstWidth, with the same unchecked forwarding.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DstHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.DstHeight;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DstHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.DstHeight = value;
			}
		}
		
		/// <summary>
		/// Gets or sets DstClipLeft
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(17)]
		public virtual float DstClipLeft
		{
			// The clip edges are members separate from the destination edges; SetDstClipRect
			// forwards all four clip values at once.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DstClipLeft", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.DstClipLeft;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DstClipLeft", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.DstClipLeft = value;
			}
		}
		
		/// <summary>
		/// Gets or sets DstClipTop
		/// </summary>
		[DispId(18)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float DstClipTop
		{
			// A float forwarded as is. Like the other clip edges, it has no default in this class;
			// an unattached control throws instead.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DstClipTop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.DstClipTop;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DstClipTop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.DstClipTop = value;
			}
		}
		
		/// <summary>
		/// Gets or sets DstClipWidth
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(19)]
		public virtual float DstClipWidth
		{
			// No relation between the clip width and DstWidth is enforced here; each is forwarded
			// on its own.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DstClipWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.DstClipWidth;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DstClipWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.DstClipWidth = value;
			}
		}
		
		/// <summary>
		/// Gets or sets DstClipHeight
		/// </summary>
		[DispId(20)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float DstClipHeight
		{
			// Last of the four destination clip members. Its getter and setter both use the
			// long-form AxHost exception name but behave like the others.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("DstClipHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.DstClipHeight;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("DstClipHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.DstClipHeight = value;
			}
		}
		
		/// <summary>
		/// Gets or sets SrcLeft
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(21)]
		public virtual float SrcLeft
		{
			// Source edges mirror the destination members. SetSrcRect further down forwards all
			// four in one call.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SrcLeft", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.SrcLeft;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SrcLeft", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.SrcLeft = value;
			}
		}
		
		/// <summary>
		/// Gets or sets SrcTop
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(22)]
		public virtual float SrcTop
		{
			// A float passed through untouched. Values such as 12.75 are not rounded to whole
			// pixels here.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SrcTop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.SrcTop;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SrcTop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.SrcTop = value;
			}
		}
		
		/// <summary>
		/// Gets or sets SrcWidth
		/// </summary>
		[DispId(23)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float SrcWidth
		{
			// Zero or negative source widths are not rejected by this class.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SrcWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.SrcWidth;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SrcWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.SrcWidth = value;
			}
		}
		
		/// <summary>
		/// Gets or sets SrcHeight
		/// </summary>
		[DispId(24)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float SrcHeight
		{
			// The vertical source size, forwarded without checks or caching.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SrcHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.SrcHeight;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SrcHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.SrcHeight = value;
			}
		}
		
		/// <summary>
		/// Gets or sets SrcClipLeft
		/// </summary>
		[DispId(25)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float SrcClipLeft
		{
			// The source clip edges form a fourth rectangle group. SetSrcClipRect forwards all of
			// them at once.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SrcClipLeft", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.SrcClipLeft;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SrcClipLeft", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.SrcClipLeft = value;
			}
		}
		
		/// <summary>
		/// Gets or sets SrcClipTop
		/// </summary>
		[DispId(26)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float SrcClipTop
		{
			// A float passed through with no link enforced to SrcTop.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SrcClipTop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.SrcClipTop;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SrcClipTop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.SrcClipTop = value;
			}
		}
		
		/// <summary>
		/// Gets or sets SrcClipWidth
		/// </summary>
		[DispId(27)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float SrcClipWidth
		{
			// Nothing here keeps the clip width within SrcWidth; both are forwarded independently.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SrcClipWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.SrcClipWidth;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SrcClipWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.SrcClipWidth = value;
			}
		}
		
		/// <summary>
		/// Gets or sets SrcClipHeight
		/// </summary>
		[DispId(28)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float SrcClipHeight
		{
			// Completes the source clip group. Reading it on an unattached host throws with
			// PropertyGet.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SrcClipHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.SrcClipHeight;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SrcClipHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.SrcClipHeight = value;
			}
		}
		
		/// <summary>
		/// Gets or sets ForePalette
		/// </summary>
		[DispId(29)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool ForePalette
		{
			// A bool forwarded unchanged. No Windows Forms palette handling is involved.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ForePalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.ForePalette;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ForePalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.ForePalette = value;
			}
		}
		
		/// <summary>
		/// Gets or sets EnablePaint
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(30)]
		public virtual bool EnablePaint
		{
			// Only the flag is forwarded. RepaintRect and ForceRepaint in this class do not check
			// it before calling the control.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnablePaint", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.EnablePaint;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnablePaint", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.EnablePaint = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PaintROP3
		/// </summary>
		[DispId(31)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int PaintROP3
		{
			// An int passed through unchanged. This class does not restrict it to any set of
			// raster operation codes.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PaintROP3", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.PaintROP3;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PaintROP3", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.PaintROP3 = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PaintDither
		/// </summary>
		[DispId(32)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual LTRASTERVIEWLib.PaintDitherConstants PaintDither
		{
			// An enum from LTRASTERVIEWLib, forwarded without validation. PanWinPaintDither uses
			// the same enum type as a separate member.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintDither", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PaintDither;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintDither", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PaintDither = value;
			}
		}
		
		/// <summary>
		/// Gets or sets BitonalScaling
		/// </summary>
		[DispId(33)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual LTRASTERVIEWLib.BitonalScalingConstants BitonalScaling
		{
			// Shares its enum type with PanWinBitonalScaling, but the two are independent members,
			// and setting one does not touch the other here.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("BitonalScaling", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.BitonalScaling;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("BitonalScaling", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.BitonalScaling = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PaintPalette
		/// </summary>
		[DispId(34)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual LTRASTERVIEWLib.PaintPaletteConstants PaintPalette
		{
			// The same enum type as PanWinPaintPalette. Each property calls its own member on the
			// control.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintPalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PaintPalette;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintPalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PaintPalette = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PaintSizeMode
		/// </summary>
		[DispId(35)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual LTRASTERVIEWLib.PaintSizeModeConstants PaintSizeMode
		{
			// The enum is forwarded as is. This class does not resize itself in response to it.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintSizeMode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PaintSizeMode;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintSizeMode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PaintSizeMode = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PaintZoomFactor
		/// </summary>
		[DispId(36)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float PaintZoomFactor
		{
			// A float with no clamping. For example, 2.5 is forwarded as 2.5, and 0 or negative
			// factors also pass through.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintZoomFactor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PaintZoomFactor;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintZoomFactor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PaintZoomFactor = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PaintSizeUseDPI
		/// </summary>
		[DispId(37)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool PaintSizeUseDPI
		{
			// A bool forwarded to the control. The host's own DPI settings are not consulted here.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintSizeUseDPI", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PaintSizeUseDPI;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintSizeUseDPI", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PaintSizeUseDPI = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PaintRgnOnly
		/// </summary>
		[DispId(38)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool PaintRgnOnly
		{
			// Only the control's flag is written. This class keeps no region state.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintRgnOnly", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PaintRgnOnly;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintRgnOnly", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PaintRgnOnly = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PaintContrast
		/// </summary>
		[DispId(39)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short PaintContrast
		{
			// A short, so values must fit -32768 to 32767. Passing an int needs a cast, which in
			// an unchecked context wraps; for example, 40000 becomes -25536.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintContrast", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PaintContrast;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintContrast", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PaintContrast = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PaintGamma
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(40)]
		public virtual short PaintGamma
		{
			// Another short pass-through. Values outside the control's accepted range are not
			// clipped here.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintGamma", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PaintGamma;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintGamma", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PaintGamma = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PaintIntensity
		/// </summary>
		[DispId(41)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short PaintIntensity
		{
			// A short forwarded unchanged, with the same cast rule as PaintContrast when starting
			// from an int.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintIntensity", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PaintIntensity;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintIntensity", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PaintIntensity = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PaintScaling
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(42)]
		public virtual LTRASTERVIEWLib.PaintScalingConstants PaintScaling
		{
			// The same enum type as PanWinPaintScaling, forwarded without validation.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintScaling", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PaintScaling;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintScaling", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PaintScaling = value;
			}
		}
		
		/// <summary>
		/// Gets or sets CtlAutoSize
		/// </summary>
		[DispId(43)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool CtlAutoSize
		{
			// Exposes the control's AutoSize under another name, so the inherited Control.AutoSize
			// is neither read nor changed. The exception text reports CtlAutoSize, not AutoSize.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CtlAutoSize", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AutoSize;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CtlAutoSize", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AutoSize = value;
			}
		}
		
		/// <summary>
		/// Gets or sets FrameThickness
		/// </summary>
		[DispId(44)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float FrameThickness
		{
			// A float forwarded without range checks.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrameThickness", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.FrameThickness;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrameThickness", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FrameThickness = value;
			}
		}
		
		/// <summary>
		/// Gets or sets FrameColor
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[ComAliasName("System.UInt32")]
		[DispId(45)]
		public virtual System.Drawing.Color FrameColor
		{
			// Converted like BackColor, but with no base fallback. An unattached host throws here
			// rather than returning a default color.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FrameColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return GetColorFromOleColor(this.ocx.FrameColor);
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FrameColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				// The Color is turned into the 0x00BBGGRR form before the write. For example, R
				// 16, G 32, B 48 is sent as 0x00302010.
				this.ocx.FrameColor = GetOleColorFromColor(value);
			}
		}
		
		/// <summary>
		/// Gets or sets FrameInnerStyle
		/// </summary>
		[DispId(46)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual LTRASTERVIEWLib.EfxFrameInnerStyleConstants FrameInnerStyle
		{
			// An enum forwarded unchanged. It is independent of FrameOuterStyle in this class.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrameInnerStyle", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.FrameInnerStyle;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrameInnerStyle", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FrameInnerStyle = value;
			}
		}
		
		/// <summary>
		/// Gets or sets FrameInnerThickness
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(47)]
		public virtual float FrameInnerThickness
		{
			// A float forwarded as is. It is not combined with FrameThickness here.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrameInnerThickness", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.FrameInnerThickness;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrameInnerThickness", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FrameInnerThickness = value;
			}
		}
		
		/// <summary>
		/// Gets or sets FrameInnerHiliteColor
		/// </summary>
		[DispId(48)]
		[ComAliasName("System.UInt32")]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Drawing.Color FrameInnerHiliteColor
		{
			// Marked with ComAliasName System.UInt32 because the control stores the value as an
			// unsigned OLE color. The getter decodes it into a Color.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrameInnerHiliteColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return GetColorFromOleColor(ocx.FrameInnerHiliteColor);
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrameInnerHiliteColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FrameInnerHiliteColor = GetOleColorFromColor(value);
			}
		}
		
		/// <summary>
		/// Gets or sets FrameInnerShadowColor
		/// </summary>
		[DispId(49)]
		[ComAliasName("System.UInt32")]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Drawing.Color FrameInnerShadowColor
		{
			// The same OLE color round trip as the other frame colors, with no caching of the last
			// value.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrameInnerShadowColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return GetColorFromOleColor(ocx.FrameInnerShadowColor);
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrameInnerShadowColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FrameInnerShadowColor = GetOleColorFromColor(value);
			}
		}
		
		/// <summary>
		/// Gets or sets FrameOuterStyle
		/// </summary>
		[DispId(50)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual LTRASTERVIEWLib.EfxFrameOuterStyleConstants FrameOuterStyle
		{
			// An enum forwarded without validation.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrameOuterStyle", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.FrameOuterStyle;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrameOuterStyle", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FrameOuterStyle = value;
			}
		}
		
		/// <summary>
		/// Gets or sets FrameOuterThickness
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(51)]
		public virtual float FrameOuterThickness
		{
			// A float forwarded unchanged.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrameOuterThickness", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.FrameOuterThickness;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrameOuterThickness", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FrameOuterThickness = value;
			}
		}
		
		/// <summary>
		/// Gets or sets FrameOuterHiliteColor
		/// </summary>
		[DispId(52)]
		[ComAliasName("System.UInt32")]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Drawing.Color FrameOuterHiliteColor
		{
			// Decoded from the control's unsigned OLE color on every read. Setting it encodes the
			// Color back to that form.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrameOuterHiliteColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return GetColorFromOleColor(ocx.FrameOuterHiliteColor);
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrameOuterHiliteColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FrameOuterHiliteColor = GetOleColorFromColor(value);
			}
		}
		
		/// <summary>
		/// Gets or sets FrameOuterShadowColor
		/// </summary>
		[DispId(53)]
		[ComAliasName("System.UInt32")]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Drawing.Color FrameOuterShadowColor
		{
			// The last frame color. Like the others, reading or writing it before attachment
			// throws.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrameOuterShadowColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return GetColorFromOleColor(ocx.FrameOuterShadowColor);
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrameOuterShadowColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FrameOuterShadowColor = GetOleColorFromColor(value);
			}
		}
		
		/// <summary>
		/// Gets or sets AutoPan
		/// </summary>
		[DispId(54)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool AutoPan
		{
			// A bool forwarded to the control. No Windows Forms mouse handling is attached here.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AutoPan", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AutoPan;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AutoPan", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AutoPan = value;
			}
		}
		
		/// <summary>
		/// Gets or sets EnableZoomInRect
		/// </summary>
		[DispId(55)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableZoomInRect
		{
			// Only the flag is stored on the control. ZoomIn further down is a separate method
			// call, and this class does not link the two.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnableZoomInRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.EnableZoomInRect;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnableZoomInRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.EnableZoomInRect = value;
			}
		}
		
		/// <summary>
		/// Gets or sets RgnFrameType
		/// </summary>
   		[DispId(57)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual LTRASTERVIEWLib.RgnFrameTypeConstants RgnFrameType
		{
			// An enum forwarded as is.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RgnFrameType", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.RgnFrameType;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RgnFrameType", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.RgnFrameType = value;
			}
		}
		
		/// <summary>
		/// Gets or sets RgnFrameColor
		/// </summary>
		[DispId(58)]
		[ComAliasName("System.UInt32")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Drawing.Color RgnFrameColor
		{
			// An OLE color round trip. The alias attribute marks the underlying value as unsigned
			// 32-bit.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RgnFrameColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return GetColorFromOleColor(this.ocx.RgnFrameColor);
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RgnFrameColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.RgnFrameColor = GetOleColorFromColor(value);
			}
		}
		
		/// <summary>
		/// Gets or sets RgnMarkingMode
		/// </summary>
		[DispId(59)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual LTRASTERVIEWLib.RgnMarkingModeConstants RgnMarkingMode
		{
			// An enum forwarded without checks.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RgnMarkingMode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.RgnMarkingMode;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RgnMarkingMode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.RgnMarkingMode = value;
			}
		}
		
		/// <summary>
		/// Gets or sets AutoRubberBand
		/// </summary>
		[DispId(60)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool AutoRubberBand
		{
			// A bool pass-through. SetRubberBandRect and the RubberBand edges are separate
			// members.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AutoRubberBand", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.AutoRubberBand;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AutoRubberBand", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.AutoRubberBand = value;
			}
		}
		
		/// <summary>
		/// Gets or sets RubberBandVisible
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(61)]
		public virtual bool RubberBandVisible
		{
			// Only the control's flag is changed. No Windows Forms drawing is done by this class.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RubberBandVisible", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.RubberBandVisible;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RubberBandVisible", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.RubberBandVisible = value;
			}
		}
		
		/// <summary>
		/// Gets or sets RubberBandLeft
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(62)]
		public virtual float RubberBandLeft
		{
			// One of four rubber band edges. SetRubberBandRect forwards all four in one call
			// instead.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RubberBandLeft", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.RubberBandLeft;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RubberBandLeft", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.RubberBandLeft = value;
			}
		}
		
		/// <summary>
		/// Gets or sets RubberBandTop
		/// </summary>
		[DispId(63)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float RubberBandTop
		{
			// A float forwarded unchanged and read back from the control each time.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RubberBandTop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.RubberBandTop;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RubberBandTop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.RubberBandTop = value;
			}
		}
		
		/// <summary>
		/// Gets or sets RubberBandWidth
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(64)]
		public virtual float RubberBandWidth
		{
			// No check for negative widths in this class.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RubberBandWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.RubberBandWidth;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RubberBandWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.RubberBandWidth = value;
			}
		}
		
		/// <summary>
		/// Gets or sets RubberBandHeight
		/// </summary>
		[DispId(65)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float RubberBandHeight
		{
			// Completes the rubber band edges, with the same unchecked float forwarding.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RubberBandHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.RubberBandHeight;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RubberBandHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.RubberBandHeight = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PanWinX
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(66)]
		public virtual float PanWinX
		{
			// A float forwarded unchanged. ShowPanWin further down is the separate call that takes
			// a show flag.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PanWinX", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PanWinX;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PanWinX", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PanWinX = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PanWinY
		/// </summary>
		[DispId(67)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float PanWinY
		{
			// Independent of PanWinX at this level; no pair of coordinates is kept here.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PanWinY", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PanWinY;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PanWinY", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PanWinY = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PanWinWidth
		/// </summary>
		[DispId(68)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float PanWinWidth
		{
			// A float with no range check.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PanWinWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PanWinWidth;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PanWinWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PanWinWidth = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PanWinHeight
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(69)]
		public virtual float PanWinHeight
		{
			// The last pan window size member, forwarded as is.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PanWinHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PanWinHeight;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PanWinHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PanWinHeight = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PanWinRectColor
		/// </summary>
		[DispId(70)]
		[ComAliasName("System.UInt32")]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Drawing.Color PanWinRectColor
		{
			// Encoded to and decoded from the control's unsigned OLE color, like the other Color
			// properties.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PanWinRectColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return GetColorFromOleColor(this.ocx.PanWinRectColor);
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PanWinRectColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.PanWinRectColor = GetOleColorFromColor(value);
			}
		}
		
		/// <summary>
		/// Gets or sets PanWinTitle
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(71)]
		public virtual string PanWinTitle
		{
			// The string is forwarded without substitution. A null or empty title is passed on
			// exactly as given, and marshaling to the COM string type is done by interop.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PanWinTitle", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.PanWinTitle;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PanWinTitle", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.PanWinTitle = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PanWinSysMenu
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(72)]
		public virtual bool PanWinSysMenu
		{
			// A bool forwarded unchanged.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PanWinSysMenu", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.PanWinSysMenu;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PanWinSysMenu", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.PanWinSysMenu = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PanWinPaintPalette
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(73)]
		public virtual LTRASTERVIEWLib.PaintPaletteConstants PanWinPaintPalette
		{
			// Uses the same enum type as PaintPalette but calls a different control member, so the
			// two can hold different values.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PanWinPaintPalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PanWinPaintPalette;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PanWinPaintPalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PanWinPaintPalette = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PanWinBitonalScaling
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(74)]
		public virtual LTRASTERVIEWLib.BitonalScalingConstants PanWinBitonalScaling
		{
			// Separate from BitonalScaling even though both use one enum type.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PanWinBitonalScaling", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PanWinBitonalScaling;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PanWinBitonalScaling", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PanWinBitonalScaling = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PanWinPaintDither
		/// </summary>
		[DispId(75)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual LTRASTERVIEWLib.PaintDitherConstants PanWinPaintDither
		{
			// The same enum type as PaintDither, stored by the control as its own member.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PanWinPaintDither", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PanWinPaintDither;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PanWinPaintDither", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PanWinPaintDither = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PanWinPaintScaling
		/// </summary>
		[DispId(76)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual LTRASTERVIEWLib.PaintScalingConstants PanWinPaintScaling
		{
			// Mirrors PaintScaling for the pan window, with no validation here.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PanWinPaintScaling", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PanWinPaintScaling;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PanWinPaintScaling", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PanWinPaintScaling = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PanWinIcon
		/// </summary>
		[DispId(77)]
		[ComAliasName("stdole.IPictureDisp")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Drawing.Image PanWinIcon
		{
			// Converted from IPictureDisp to Image on every read through the AxHost helper.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PanWinIcon", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return GetPictureFromIPicture(ocx.PanWinIcon);
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PanWinIcon", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				// The helper's object result is cast to stdole.IPictureDisp before assignment, as
				// for MouseIcon.
				ocx.PanWinIcon = (stdole.IPictureDisp)GetIPictureFromPicture(value);
			}
		}
		
		/// <summary>
		/// Gets or sets PanWinCursor
		/// </summary>
		[ComAliasName("stdole.IPictureDisp")]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(78)]
		public virtual System.Drawing.Image PanWinCursor
		{
			// Another picture property, converted the same way in both directions.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PanWinCursor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return GetPictureFromIPicture(ocx.PanWinCursor);
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PanWinCursor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PanWinCursor = (stdole.IPictureDisp)GetIPictureFromPicture(value);
			}
		}
		
		/// <summary>
		/// Gets or sets PanWinPointer
		/// </summary>
		[DispId(79)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short PanWinPointer
		{
			// A short forwarded as is. No Cursor conversion takes place.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PanWinPointer", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PanWinPointer;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PanWinPointer", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PanWinPointer = value;
			}
		}
		
		/// <summary>
		/// Gets or sets MagGlassMaskCount
		/// </summary>
		[DispId(82)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short MagGlassMaskCount
		{
			// A short forwarded unchanged. get_MagGlassMask and set_MagGlassMask further down take
			// a short index, but this class does not check that index against this count.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MagGlassMaskCount", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.MagGlassMaskCount;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MagGlassMaskCount", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.MagGlassMaskCount = value;
			}
		}
		
		/// <summary>
		/// Gets PrinterScaleWidth
		/// </summary>
		[DispId(85)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float PrinterScaleWidth
		{
			// Read-only. The value is whatever float the control reports, with no caching.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PrinterScaleWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.PrinterScaleWidth;
			}
		}
		
		/// <summary>
		/// Gets PrinterScaleHeight
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(86)]
		public virtual float PrinterScaleHeight
		{
			// Read-only like PrinterScaleWidth. Reading it on an unattached host throws with
			// PropertyGet.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PrinterScaleHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PrinterScaleHeight;
			}
		}
		
		/// <summary>
		/// Gets or sets PaintEffect
		/// </summary>
		[DispId(96)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual LTRASTERVIEWLib.EfxPaintEffectConstants PaintEffect
		{
			// Typed with the EfxPaintEffectConstants enum, which TransitionEffect also uses. The
			// two are separate members.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintEffect", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PaintEffect;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintEffect", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PaintEffect = value;
			}
		}
		
		/// <summary>
		/// Gets or sets TransitionStyle
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(97)]
		public virtual LTRASTERVIEWLib.TransitionStyleConstants TransitionStyle
		{
			// An enum forwarded without validation.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TransitionStyle", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.TransitionStyle;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TransitionStyle", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.TransitionStyle = value;
			}
		}
		
		/// <summary>
		/// Gets or sets TransitionEffect
		/// </summary>
		[DispId(98)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual LTRASTERVIEWLib.EfxPaintEffectConstants TransitionEffect
		{
			// Uses the same enum type as PaintEffect, so any value valid for one can be assigned
			// to the other. Each still calls its own member.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TransitionEffect", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.TransitionEffect;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TransitionEffect", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.TransitionEffect = value;
			}
		}
		
		/// <summary>
		/// Gets or sets GradientStyle
		/// </summary>
		[DispId(99)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual LTRASTERVIEWLib.GradientStyleConstants GradientStyle
		{
			// An enum forwarded unchanged.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GradientStyle", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.GradientStyle;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GradientStyle", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.GradientStyle = value;
			}
		}
		
		/// <summary>
		/// Gets or sets GradientStartColor
		/// </summary>
		[ComAliasName("System.UInt32")]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(100)]
		public virtual System.Drawing.Color GradientStartColor
		{
			// An OLE color round trip. For example, pure green (R 0, G 255, B 0) is sent as
			// 0x0000FF00.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("GradientStartColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return GetColorFromOleColor(this.ocx.GradientStartColor);
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("GradientStartColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.GradientStartColor = GetOleColorFromColor(value);
			}
		}
		
		/// <summary>
		/// Gets or sets GradientEndColor
		/// </summary>
		[DispId(101)]
		[ComAliasName("System.UInt32")]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Drawing.Color GradientEndColor
		{
			// Converted like GradientStartColor, with no ordering between the two enforced here.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GradientEndColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return GetColorFromOleColor(ocx.GradientEndColor);
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GradientEndColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.GradientEndColor = GetOleColorFromColor(value);
			}
		}
		
		/// <summary>
		/// Gets or sets GradientSteps
		/// </summary>
		[DispId(102)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short GradientSteps
		{
			// A short forwarded as is. Zero or negative step counts are not rejected in this
			// class.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GradientSteps", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.GradientSteps;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GradientSteps", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.GradientSteps = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PatternStyle
		/// </summary>
		[DispId(103)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual LTRASTERVIEWLib.PatternStyleConstants PatternStyle
		{
			// An enum forwarded without checks.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PatternStyle", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PatternStyle;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PatternStyle", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PatternStyle = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PatternForeColor
		/// </summary>
		[DispId(104)]
		[ComAliasName("System.UInt32")]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Drawing.Color PatternForeColor
		{
			// Encoded and decoded through the OLE color helpers, like every Color property here
			// except the raw palette and mask setters.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PatternForeColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return GetColorFromOleColor(ocx.PatternForeColor);
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PatternForeColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PatternForeColor = GetOleColorFromColor(value);
			}
		}
		
		/// <summary>
		/// Gets or sets PatternBackColor
		/// </summary>
		[DispId(105)]
		[ComAliasName("System.UInt32")]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual System.Drawing.Color PatternBackColor
		{
			// The same conversion as PatternForeColor. The two are independent members.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PatternBackColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return GetColorFromOleColor(ocx.PatternBackColor);
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PatternBackColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PatternBackColor = GetOleColorFromColor(value);
			}
		}
		
		/// <summary>
		/// Gets or sets PaintEffectPass
		/// </summary>
		[DispId(106)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short PaintEffectPass
		{
			// A short forwarded unchanged. This class keeps no pass counter of its own.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintEffectPass", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PaintEffectPass;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintEffectPass", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PaintEffectPass = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PaintEffectMaxPasses
		/// </summary>
		[DispId(107)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short PaintEffectMaxPasses
		{
			// No relation between this value and PaintEffectPass is enforced here.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintEffectMaxPasses", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PaintEffectMaxPasses;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintEffectMaxPasses", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PaintEffectMaxPasses = value;
			}
		}
		
		/// <summary>
		/// Gets or sets EffectGrain
		/// </summary>
		[DispId(108)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short EffectGrain
		{
			// A short forwarded as is.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EffectGrain", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.EffectGrain;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EffectGrain", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.EffectGrain = value;
			}
		}
		
		/// <summary>
		/// Gets or sets EffectDelay
		/// </summary>
		[DispId(109)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short EffectDelay
		{
			// A short with no unit conversion in this class. The value is whatever the control
			// expects.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EffectDelay", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.EffectDelay;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EffectDelay", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.EffectDelay = value;
			}
		}
		
		/// <summary>
		/// Gets or sets WandSize
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(110)]
		public virtual short WandSize
		{
			// A short forwarded unchanged.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("WandSize", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.WandSize;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("WandSize", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.WandSize = value;
			}
		}
		
		/// <summary>
		/// Gets or sets WandColor
		/// </summary>
		[ComAliasName("System.UInt32")]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(111)]
		public virtual System.Drawing.Color WandColor
		{
			// Converted through the OLE color helpers, with no fallback when unattached.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("WandColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return GetColorFromOleColor(this.ocx.WandColor);
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("WandColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.WandColor = GetOleColorFromColor(value);
			}
		}
		
		/// <summary>
		/// Gets or sets PaintNotificationDelay
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(112)]
		public virtual short PaintNotificationDelay
		{
			// A short forwarded as is. The related PaintNotification event is raised only when the
			// sink delivers it and a handler is attached.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PaintNotificationDelay", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.PaintNotificationDelay;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PaintNotificationDelay", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.PaintNotificationDelay = value;
			}
		}
		
		/// <summary>
		/// Gets or sets EnableProgressStatus
		/// </summary>
		[DispId(113)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableProgressStatus
		{
			// Only the flag is stored. ProgressStatus subscribers still depend on the event sink
			// being connected.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnableProgressStatus", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.EnableProgressStatus;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnableProgressStatus", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.EnableProgressStatus = value;
			}
		}
		
		/// <summary>
		/// Gets or sets Floater
		/// </summary>
		[DispId(114)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int Floater
		{
			// An int forwarded unchanged. GetFloaterHandle further down is a separate method that
			// also returns an int.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Floater", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.Floater;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Floater", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.Floater = value;
			}
		}
		
		/// <summary>
		/// Gets or sets FloaterVisible
		/// </summary>
		[DispId(115)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool FloaterVisible
		{
			// A bool forwarded to the control.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FloaterVisible", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.FloaterVisible;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FloaterVisible", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.FloaterVisible = value;
			}
		}
		
		/// <summary>
		/// Gets or sets FloaterDstLeft
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(116)]
		public virtual float FloaterDstLeft
		{
			// One of four floater destination edges. SetFloaterDstRect forwards all four in one
			// call.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FloaterDstLeft", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.FloaterDstLeft;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FloaterDstLeft", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.FloaterDstLeft = value;
			}
		}
		
		/// <summary>
		/// Gets or sets FloaterDstTop
		/// </summary>
		[DispId(117)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float FloaterDstTop
		{
			// A float read from the control on every access; there is no copy here.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FloaterDstTop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.FloaterDstTop;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FloaterDstTop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FloaterDstTop = value;
			}
		}
		
		/// <summary>
		/// Gets or sets FloaterDstWidth
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(118)]
		public virtual float FloaterDstWidth
		{
			// No check for zero or negative widths.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FloaterDstWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.FloaterDstWidth;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FloaterDstWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FloaterDstWidth = value;
			}
		}
		
		/// <summary>
		/// Gets or sets FloaterDstHeight
		/// </summary>
		[DispId(119)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float FloaterDstHeight
		{
			// Completes the floater destination edges, with the same forwarding.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FloaterDstHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.FloaterDstHeight;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FloaterDstHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FloaterDstHeight = value;
			}
		}
		
		/// <summary>
		/// Gets or sets FloaterDstClipLeft
		/// </summary>
		[DispId(120)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float FloaterDstClipLeft
		{
			// The first of the floater clip members. SetFloaterDstClipRect sets the group in one
			// call.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FloaterDstClipLeft", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.FloaterDstClipLeft;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FloaterDstClipLeft", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.FloaterDstClipLeft = value;
			}
		}
		
		/// <summary>
		/// Gets or sets FloaterDstClipTop
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(121)]
		public virtual float FloaterDstClipTop
		{
			// A float forwarded unchanged.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FloaterDstClipTop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.FloaterDstClipTop;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FloaterDstClipTop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FloaterDstClipTop = value;
			}
		}
		
		/// <summary>
		/// Gets or sets FloaterDstClipWidth
		/// </summary>
		[DispId(122)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float FloaterDstClipWidth
		{
			// No link to FloaterDstWidth is enforced here.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FloaterDstClipWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.FloaterDstClipWidth;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FloaterDstClipWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FloaterDstClipWidth = value;
			}
		}
		
		/// <summary>
		/// Gets or sets FloaterDstClipHeight
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(123)]
		public virtual float FloaterDstClipHeight
		{
			// The last floater clip edge, forwarded without checks.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FloaterDstClipHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.FloaterDstClipHeight;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FloaterDstClipHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FloaterDstClipHeight = value;
			}
		}
		
		/// <summary>
		/// Gets FloaterWidth
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(124)]
		public virtual float FloaterWidth
		{
			// Read-only. It has no setter, so the floater size cannot be written through this
			// member.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FloaterWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.FloaterWidth;
			}
		}
		
		/// <summary>
		/// Gets FloaterHeight
		/// </summary>
		[DispId(125)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float FloaterHeight
		{
			// The read-only vertical counterpart of FloaterWidth.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FloaterHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.FloaterHeight;
			}
		}
		
		/// <summary>
		/// Gets or sets AnimationBitmap
		/// </summary>
		[DispId(141)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int AnimationBitmap
		{
			// An int forwarded as is.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AnimationBitmap", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.AnimationBitmap;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AnimationBitmap", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.AnimationBitmap = value;
			}
		}
		
		/// <summary>
		/// Gets or sets AnimationWidth
		/// </summary>
		[DispId(142)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float AnimationWidth
		{
			// A float forwarded unchanged.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnimationWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AnimationWidth;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnimationWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AnimationWidth = value;
			}
		}
		
		/// <summary>
		/// Gets or sets AnimationHeight
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(143)]
		public virtual float AnimationHeight
		{
			// A float with no range check in this class.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AnimationHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.AnimationHeight;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AnimationHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.AnimationHeight = value;
			}
		}
		
		/// <summary>
		/// Gets or sets AnimationBackColor
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(144)]
		[ComAliasName("System.UInt32")]
		public virtual System.Drawing.Color AnimationBackColor
		{
			// Decoded from the control's unsigned OLE color. Unlike get_AnimationPalette, the
			// setter also takes a Color.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnimationBackColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return GetColorFromOleColor(ocx.AnimationBackColor);
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnimationBackColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AnimationBackColor = GetOleColorFromColor(value);
			}
		}
		
		/// <summary>
		/// Gets or sets AnimationBitsPerPixel
		/// </summary>
		[DispId(145)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short AnimationBitsPerPixel
		{
			// A short forwarded as is. This class does not restrict it to common bit depths.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnimationBitsPerPixel", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AnimationBitsPerPixel;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnimationBitsPerPixel", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AnimationBitsPerPixel = value;
			}
		}
		
		/// <summary>
		/// Gets or sets AnimationEnable
		/// </summary>
		[DispId(146)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool AnimationEnable
		{
			// A bool forwarded unchanged. The Animate event fires only through the sink.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnimationEnable", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AnimationEnable;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnimationEnable", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AnimationEnable = value;
			}
		}
		
		/// <summary>
		/// Gets or sets AutoAnimate
		/// </summary>
		[DispId(148)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool AutoAnimate
		{
			// Only the control's flag is written.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AutoAnimate", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.AutoAnimate;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AutoAnimate", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.AutoAnimate = value;
			}
		}
		
		/// <summary>
		/// Gets or sets AnimationLoop
		/// </summary>
		[DispId(149)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool AnimationLoop
		{
			// A bool forwarded as is. AutoAnimationLoop is a separate enum member.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnimationLoop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AnimationLoop;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnimationLoop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AnimationLoop = value;
			}
		}
		
		/// <summary>
		/// Gets or sets AutoAnimationLoop
		/// </summary>
		[DispId(150)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual LTRASTERVIEWLib.AutoAnimationLoopConstants AutoAnimationLoop
		{
			// An enum forwarded without validation.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AutoAnimationLoop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AutoAnimationLoop;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AutoAnimationLoop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AutoAnimationLoop = value;
			}
		}
		
		/// <summary>
		/// Gets or sets OleDropAllowed
		/// </summary>
		[DispId(157)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool OleDropAllowed
		{
			// Writes only the control's flag. It does not set Control.AllowDrop on the host.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("OleDropAllowed", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.OleDropAllowed;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("OleDropAllowed", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.OleDropAllowed = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PaintWhileLoad
		/// </summary>
		[DispId(159)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool PaintWhileLoad
		{
			// A bool forwarded unchanged.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintWhileLoad", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PaintWhileLoad;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintWhileLoad", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PaintWhileLoad = value;
			}
		}
		
		/// <summary>
		/// Gets or sets MagGlassFlags
		/// </summary>
		[DispId(163)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short MagGlassFlags
		{
			// A short forwarded as is. No bit meanings are checked or combined here.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MagGlassFlags", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.MagGlassFlags;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MagGlassFlags", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.MagGlassFlags = value;
			}
		}
		
		/// <summary>
		/// Gets or sets EnableMagGlassEvent
		/// </summary>
		[DispId(164)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableMagGlassEvent
		{
			// Only the flag is stored. The MagGlassExt handlers also need the event sink to be
			// connected.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnableMagGlassEvent", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.EnableMagGlassEvent;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnableMagGlassEvent", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.EnableMagGlassEvent = value;
			}
		}
		
		/// <summary>
		/// Gets ConvertX
		/// </summary>
		[DispId(165)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float ConvertX
		{
			// Read-only. The float comes from the control on every read.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ConvertX", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.ConvertX;
			}
		}
		
		/// <summary>
		/// Gets ConvertY
		/// </summary>
		[DispId(166)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float ConvertY
		{
			// Read-only like ConvertX, and unrelated to it in this class.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ConvertY", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.ConvertY;
			}
		}
		
		/// <summary>
		/// Gets or sets TransitionDelay
		/// </summary>
		[DispId(170)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short TransitionDelay
		{
			// A short forwarded unchanged.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TransitionDelay", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.TransitionDelay;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TransitionDelay", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.TransitionDelay = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PaintTransitionPass
		/// </summary>
		[DispId(171)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short PaintTransitionPass
		{
			// A short forwarded as is, with no pass counter kept here.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PaintTransitionPass", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.PaintTransitionPass;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PaintTransitionPass", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.PaintTransitionPass = value;
			}
		}
		
		/// <summary>
		/// Gets or sets PaintTransitionMaxPasses
		/// </summary>
		[DispId(172)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short PaintTransitionMaxPasses
		{
			// No relation to PaintTransitionPass is enforced in this class.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintTransitionMaxPasses", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PaintTransitionMaxPasses;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PaintTransitionMaxPasses", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PaintTransitionMaxPasses = value;
			}
		}
		
		/// <summary>
		/// Gets or sets OleDropAutoLoad
		/// </summary>
		[DispId(175)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool OleDropAutoLoad
		{
			// A bool forwarded unchanged. OleDropFile subscribers depend on the sink.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("OleDropAutoLoad", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.OleDropAutoLoad;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("OleDropAutoLoad", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.OleDropAutoLoad = value;
			}
		}
		
		/// <summary>
		/// Gets or sets EnableKeyboard
		/// </summary>
		[DispId(176)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableKeyboard
		{
			// Writes only the control's flag. The host's own key handling in Windows Forms is not
			// changed.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableKeyboard", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.EnableKeyboard;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableKeyboard", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.EnableKeyboard = value;
			}
		}
		
		/// <summary>
		/// Gets or sets EnableScroll
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(177)]
		public virtual bool EnableScroll
		{
			// A bool forwarded as is.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableScroll", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.EnableScroll;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableScroll", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.EnableScroll = value;
			}
		}
		
		/// <summary>
		/// Gets HasMagGlass
		/// </summary>
		[DispId(178)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool HasMagGlass
		{
			// Read-only. The bool is reported by the control on every call.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HasMagGlass", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.HasMagGlass;
			}
		}
		
		/// <summary>
		/// Gets HScrollInfo
		/// </summary>
		[Browsable(false)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(179)]
		public virtual LTRASTERVIEWLib.LEADScrollInfo HScrollInfo
		{
			// Browsable(false) and read-only. It returns the control's scroll info object as
			// given.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("HScrollInfo", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.HScrollInfo;
			}
		}
		
		/// <summary>
		/// Gets VScrollInfo
		/// </summary>
		[Browsable(false)]
		[DispId(180)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual LTRASTERVIEWLib.LEADScrollInfo VScrollInfo
		{
			// The vertical counterpart of HScrollInfo, also returned without wrapping.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("VScrollInfo", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.VScrollInfo;
			}
		}
		
		/// <summary>
		/// Gets or sets CenterImage
		/// </summary>
   		[DispId(181)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool CenterImage
		{
			// A bool forwarded unchanged.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CenterImage", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.CenterImage;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CenterImage", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.CenterImage = value;
			}
		}
		
		/// <summary>
		/// Gets or sets MagGlassPaintContrast
		/// </summary>
		[DispId(182)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short MagGlassPaintContrast
		{
			// A short forwarded as is. It is separate from PaintContrast.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MagGlassPaintContrast", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.MagGlassPaintContrast;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MagGlassPaintContrast", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.MagGlassPaintContrast = value;
			}
		}
		
		/// <summary>
		/// Gets or sets MagGlassPaintGamma
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(183)]
		public virtual short MagGlassPaintGamma
		{
			// A short with no link to PaintGamma in this class.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MagGlassPaintGamma", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.MagGlassPaintGamma;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MagGlassPaintGamma", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.MagGlassPaintGamma = value;
			}
		}
		
		/// <summary>
		/// Gets or sets MagGlassPaintIntensity
		/// </summary>
		[DispId(184)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short MagGlassPaintIntensity
		{
			// A short forwarded unchanged.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MagGlassPaintIntensity", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.MagGlassPaintIntensity;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MagGlassPaintIntensity", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.MagGlassPaintIntensity = value;
			}
		}
		
		/// <summary>
		/// Gets RasterDisp
		/// </summary>
		[DispId(188)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual object RasterDisp
		{
			// Typed only as object, so callers must cast it to the interface they need. Nothing
			// here checks its type.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RasterDisp", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.RasterDisp;
			}
		}
		
		/// <summary>
		/// Gets RasterUnk
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(189)]
		public virtual object RasterUnk
		{
			// Also typed as object and returned as the control provides it.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RasterUnk", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.RasterUnk;
			}
		}
		
		/// <summary>
		/// Gets or sets EnableFireMouse2Event
		/// </summary>
		[DispId(190)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableFireMouse2Event
		{
			// Only the flag is forwarded. The MouseMove2, MouseDown2 and MouseUp2 handlers still
			// depend on the sink.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableFireMouse2Event", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.EnableFireMouse2Event;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableFireMouse2Event", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.EnableFireMouse2Event = value;
			}
		}
		
		/// <summary>
		/// Gets or sets AnimationPause
		/// </summary>
		[DispId(191)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool AnimationPause
		{
			// A bool forwarded as is.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnimationPause", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AnimationPause;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnimationPause", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AnimationPause = value;
			}
		}
		
		/// <summary>
		/// Gets or sets AnimationFrameIndex
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(192)]
		public virtual short AnimationFrameIndex
		{
			// A short index forwarded without bounds checks.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnimationFrameIndex", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AnimationFrameIndex;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnimationFrameIndex", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AnimationFrameIndex = value;
			}
		}
		
		/// <summary>
		/// Gets or sets DoubleBuffer
		/// </summary>
		[DispId(193)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short DoubleBuffer
		{
			// Typed as short rather than bool, so values other than 0 and 1 are forwarded as well.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DoubleBuffer", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.DoubleBuffer;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DoubleBuffer", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.DoubleBuffer = value;
			}
		}
		
		/// <summary>
		/// Gets or sets AnnFixedInClient
		/// </summary>
		[Browsable(false)]
		[DispId(194)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short AnnFixedInClient
		{
			// A short hidden from the property grid by Browsable(false). It is forwarded
			// unchanged.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnFixedInClient", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AnnFixedInClient;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AnnFixedInClient", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AnnFixedInClient = value;
			}
		}
		
		/// <summary>
		/// Gets or sets EnableOLEDragMethod
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(196)]
		public virtual bool EnableOLEDragMethod
		{
			// A bool forwarded to the control. The getter and setter behave the same despite the
			// small difference in how they reference the field.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnableOLEDragMethod", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.EnableOLEDragMethod;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnableOLEDragMethod", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.EnableOLEDragMethod = value;
			}
		}
		
		/// <summary>
		/// Gets or sets OLEDragCursor
		/// </summary>
		[DispId(197)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[ComAliasName("stdole.IPictureDisp")]
		public virtual System.Drawing.Image OLEDragCursor
		{
			// A picture converted to and from IPictureDisp through the AxHost helpers.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("OLEDragCursor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return GetPictureFromIPicture(ocx.OLEDragCursor);
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("OLEDragCursor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				// The helper result is cast to stdole.IPictureDisp before it is assigned.
				ocx.OLEDragCursor = (stdole.IPictureDisp)GetIPictureFromPicture(value);
			}
		}
		
		/// <summary>
		/// Gets or sets EnableUseDefaultCursor
		/// </summary>
		[DispId(198)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableUseDefaultCursor
		{
			// A bool forwarded unchanged.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableUseDefaultCursor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.EnableUseDefaultCursor;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableUseDefaultCursor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.EnableUseDefaultCursor = value;
			}
		}
		
		/// <summary>
		/// Gets or sets EffectSpeed
		/// </summary>
		[DispId(199)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short EffectSpeed
		{
			// A short forwarded as is.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EffectSpeed", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.EffectSpeed;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EffectSpeed", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.EffectSpeed = value;
			}
		}
		
		/// <summary>
		/// Gets or sets EffectCycles
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(200)]
		public virtual short EffectCycles
		{
			// A short with no range check here.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EffectCycles", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.EffectCycles;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EffectCycles", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.EffectCycles = value;
			}
		}
		
		/// <summary>
		/// Gets or sets EnableFastRender
		/// </summary>
		[DispId(201)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableFastRender
		{
			// A bool forwarded unchanged.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableFastRender", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.EnableFastRender;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableFastRender", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.EnableFastRender = value;
			}
		}
		
		/// <summary>
		/// Gets or sets EnableMagGlassDraw
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(202)]
		public virtual bool EnableMagGlassDraw
		{
			// A bool forwarded as is.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableMagGlassDraw", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.EnableMagGlassDraw;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableMagGlassDraw", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.EnableMagGlassDraw = value;
			}
		}
		
		/// <summary>
		/// Gets or sets RasterDocument
		/// </summary>
		[DispId(203)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual object RasterDocument
		{
			// Typed as object in both directions. Any object, or null, is forwarded without a type
			// check.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RasterDocument", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.RasterDocument;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RasterDocument", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.RasterDocument = value;
			}
		}
		
		/// <summary>
		/// Gets or sets EnableOCRDrawing
		/// </summary>
		[DispId(204)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableOCRDrawing
		{
			// A bool forwarded unchanged.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableOCRDrawing", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.EnableOCRDrawing;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableOCRDrawing", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.EnableOCRDrawing = value;
			}
		}
		
		/// <summary>
		/// Gets or sets SelectedZoneIndex
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(205)]
		public virtual short SelectedZoneIndex
		{
			// A short index forwarded without bounds checks.
			get 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SelectedZoneIndex", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.SelectedZoneIndex;
			}
			set 
			{
				if (ocx == null)
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SelectedZoneIndex", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.SelectedZoneIndex = value;
			}
		}
		
		/// <summary>
		/// Gets or sets EnableMouseWheel
		/// </summary>
		[DispId(206)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableMouseWheel
		{
			// Only the control's flag is changed. MouseWheelEvent handlers depend on the sink.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnableMouseWheel", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.EnableMouseWheel;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnableMouseWheel", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.EnableMouseWheel = value;
			}
		}
		
		/// <summary>
		/// Gets or sets RenderCenter
		/// </summary>
		[DispId(207)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool RenderCenter
		{
			// A bool forwarded as is.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RenderCenter", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.RenderCenter;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RenderCenter", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.RenderCenter = value;
			}
		}
		
		/// <summary>
		/// Gets HasZoomView
		/// </summary>
		[DispId(208)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool HasZoomView
		{
			// Read-only. The bool comes straight from the control.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("HasZoomView", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.HasZoomView;
			}
		}
		
		/// <summary>
		/// Gets ZoomViewsCount
		/// </summary>
		[DispId(209)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int ZoomViewsCount
		{
			// A read-only int. No zoom view list is kept in this class.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ZoomViewsCount", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.ZoomViewsCount;
			}
		}
		
		/// <summary>
		/// Gets or sets EnableHiliteZoomView
		/// </summary>
		[DispId(214)]
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableHiliteZoomView
		{
			// A bool forwarded unchanged.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnableHiliteZoomView", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.EnableHiliteZoomView;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnableHiliteZoomView", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.EnableHiliteZoomView = value;
			}
		}
		
		/// <summary>
		/// Gets or sets RasterIO
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(215)]
		public virtual object RasterIO
		{
			// Typed as object for reads and writes, with no type check before forwarding.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RasterIO", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.RasterIO;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RasterIO", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.RasterIO = value;
			}
		}
		
		/// <summary>
		/// Gets or sets EnablePaintCMYKArray
		/// </summary>
		[DispId(216)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnablePaintCMYKArray
		{
			// A bool forwarded as is.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnablePaintCMYKArray", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.EnablePaintCMYKArray;
			}
			set 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnablePaintCMYKArray", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.EnablePaintCMYKArray = value;
			}
		}
		
		/// <summary>
		/// Gets ControlDispatch
		/// </summary>
   		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(217)]
		public virtual object ControlDispatch
		{
			// A read-only object returned as the control reports it.
			get 
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ControlDispatch", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.ControlDispatch;
			}
		}
		
		/// <summary>
		/// Uses plain EventHandler, so subscribers receive EventArgs with no event data.
		/// </summary>
		public event EventHandler OLEGiveFeedback;
		
		/// <summary>
		/// Every event below is a field-like event; its delegate is the value tested in the
		/// matching Raise method.
		/// </summary>
		public event _LEADRasterViewEvents_MagGlassOwnerDrawEventHandler MagGlassOwnerDraw;
		
		/// <summary>
		/// Named MouseWheelEvent, so it is separate from the inherited Control.MouseWheel.
		/// </summary>
		public event _LEADRasterViewEvents_MouseWheelEventHandler MouseWheelEvent;
		
		/// <summary>
		/// Change is the class's DefaultEvent, so a designer treats it as the default event of this
		/// control.
		/// </summary>
		public event _LEADRasterViewEvents_ChangeEventHandler Change;
		
		/// <summary>
		/// EventHandler-typed, with no data of its own.
		/// </summary>
		public event EventHandler RgnChange;
		
		/// <summary>
		/// Separate from the inherited Control.MouseMove. Handlers attached to one do not receive
		/// the other.
		/// </summary>
		public event _LEADRasterViewEvents_MouseMoveEventHandler MouseMoveEvent;
		
		/// <summary>
		/// Separate from Control.MouseDown.
		/// </summary>
		public event _LEADRasterViewEvents_MouseDownEventHandler MouseDownEvent;
		
		/// <summary>
		/// Separate from Control.MouseUp.
		/// </summary>
		public event _LEADRasterViewEvents_MouseUpEventHandler MouseUpEvent;
		
		/// <summary>
		/// Separate from the inherited Control.Click.
		/// </summary>
		public event EventHandler ClickEvent;
		
		/// <summary>
		/// Control has no event named DblClick, so this name does not hide an inherited one.
		/// </summary>
		public event EventHandler DblClick;
		
		/// <summary>
		/// Separate from Control.Paint. Subscribing to one does not subscribe to the other.
		/// </summary>
		public event _LEADRasterViewEvents_PaintEventHandler PaintEvent;
		
		/// <summary>
		/// Uses its own delegate type with event data.
		/// </summary>
		public event _LEADRasterViewEvents_PaintNotificationEventHandler PaintNotification;
		
		/// <summary>
		/// Raised only through RaiseOnProgressStatus.
		/// </summary>
		public event _LEADRasterViewEvents_ProgressStatusEventHandler ProgressStatus;
		
		/// <summary>
		/// EventHandler-typed, carrying no data.
		/// </summary>
		public event EventHandler RubberBand;
		
		/// <summary>
		/// Uses its own delegate type with event data.
		/// </summary>
		public event _LEADRasterViewEvents_AnimateEventHandler Animate;
		
		/// <summary>
		/// Uses its own delegate type with event data.
		/// </summary>
		public event _LEADRasterViewEvents_ZoomInDoneEventHandler ZoomInDone;
		
		/// <summary>
		/// Uses its own delegate type with event data.
		/// </summary>
		public event _LEADRasterViewEvents_PanWinEventHandler PanWin;
		
		/// <summary>
		/// Separate from Control.KeyPress.
		/// </summary>
		public event _LEADRasterViewEvents_KeyPressEventHandler KeyPressEvent;
		
		/// <summary>
		/// Separate from Control.KeyDown.
		/// </summary>
		public event _LEADRasterViewEvents_KeyDownEventHandler KeyDownEvent;
		
		/// <summary>
		/// Separate from Control.KeyUp.
		/// </summary>
		public event _LEADRasterViewEvents_KeyUpEventHandler KeyUpEvent;
		
		/// <summary>
		/// Separate from Control.Resize; it carries only EventArgs.
		/// </summary>
		public event EventHandler ResizeEvent;
		
		/// <summary>
		/// Control has no Scroll event, so this name does not hide an inherited member.
		/// </summary>
		public event EventHandler Scroll;
		
		/// <summary>
		/// Uses its own delegate type with event data.
		/// </summary>
		public event _LEADRasterViewEvents_OleDropFileEventHandler OleDropFile;
		
		/// <summary>
		/// Uses its own delegate type with event data.
		/// </summary>
		public event _LEADRasterViewEvents_LtAnnEventEventHandler LtAnnEvent;
		
		/// <summary>
		/// Uses its own delegate type with event data.
		/// </summary>
		public event _LEADRasterViewEvents_LtAnnHypLinkEventHandler LtAnnHypLink;
		
		/// <summary>
		/// Uses its own delegate type with event data.
		/// </summary>
		public event _LEADRasterViewEvents_MagGlassExtEventHandler MagGlassExt;
		
		/// <summary>
		/// EventHandler-typed, carrying no data.
		/// </summary>
		public event EventHandler MagGlassCursor;
		
		/// <summary>
		/// A second set of mouse events, independent of MouseMoveEvent and its siblings in this
		/// class.
		/// </summary>
		public event _LEADRasterViewEvents_MouseMove2EventHandler MouseMove2;
		
		/// <summary>
		/// Uses its own delegate type with event data.
		/// </summary>
		public event _LEADRasterViewEvents_MouseDown2EventHandler MouseDown2;
		
		/// <summary>
		/// Uses its own delegate type with event data.
		/// </summary>
		public event _LEADRasterViewEvents_MouseUp2EventHandler MouseUp2;
		
		/// <summary>
		/// EventHandler-typed, separate from Scroll.
		/// </summary>
		public event EventHandler PreScroll;
		
		/// <summary>
		/// Uses its own delegate type with event data.
		/// </summary>
		public event _LEADRasterViewEvents_MagGlassExt2EventHandler MagGlassExt2;
		
		/// <summary>
		/// Uses its own delegate type with event data.
		/// </summary>
		public event _LEADRasterViewEvents_OLEStartDragEventHandler OLEStartDrag;
		
		/// <summary>
		/// Uses its own delegate type with event data.
		/// </summary>
		public event _LEADRasterViewEvents_OLECompleteDragEventHandler OLECompleteDrag;
		
		/// <summary>
		/// The last of the public events; like the others, it is raised only through its internal
		/// Raise method.
		/// </summary>
		public event _LEADRasterViewEvents_OLEDragOverEventHandler OLEDragOver;
		
		/// <summary>
		/// Method wrappers throw with MethodInvoke when unattached. Otherwise they return the
		/// control's result unchanged; the short here is not turned into an exception.
		/// </summary>
		public virtual short CreateZoomView(LTRASTERVIEWLib.LEADRasterZoomView pZoomView)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("CreateZoomView", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// pZoomView is passed by reference to the COM object, so any changes the control makes
			// to it are visible to the caller afterwards. The wrapper does nothing before or after
			// the call.
			short result = ocx.CreateZoomView(pZoomView);
			return result;
		}
		
		/// <summary>
		/// Same shape as CreateZoomView. The zoom view object is an input, and the short return is
		/// passed back as is.
		/// </summary>
		public virtual short GetZoomView(LTRASTERVIEWLib.LEADRasterZoomView pZoomView)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetZoomView", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.GetZoomView(pZoomView);
			return result;
		}
		
		/// <summary>
		/// A straight pass-through, with no check that the zoom view was created first.
		/// </summary>
		public virtual short UpdateZoomView(LTRASTERVIEWLib.LEADRasterZoomView pZoomView)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("UpdateZoomView", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.UpdateZoomView(pZoomView);
			return result;
		}
		
		/// <summary>
		/// The index is forwarded without comparing it to ZoomViewsCount.
		/// </summary>
		public virtual short DestroyZoomView(int lIndex)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("DestroyZoomView", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.DestroyZoomView(lIndex);
			return result;
		}
		
		/// <summary>
		/// Both buffers are typed as object, so any values, including null, reach the control
		/// unchecked.
		/// </summary>
		public virtual short UpdateMagGlass2(object vColorBuffer, object vMaskPlane, int nMaskPlaneStart, int nMaskPlaneEnd, bool bUpdateBitmap)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("UpdateMagGlass2", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.UpdateMagGlass2(vColorBuffer, vMaskPlane, nMaskPlaneStart, nMaskPlaneEnd, bUpdateBitmap);
			return result;
		}
		
		/// <summary>
		/// x and y are passed by value, so no converted point can come back through them. The only
		/// result here is the short.
		/// </summary>
		public virtual short ClientToBitmap(float x, float y)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("ClientToBitmap", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.ClientToBitmap(x, y);
			return result;
		}
		
		/// <summary>
		/// The reverse direction of ClientToBitmap, with the same by-value parameters and a short
		/// result.
		/// </summary>
		public virtual short BitmapToClient(float x, float y)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("BitmapToClient", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.BitmapToClient(x, y);
			return result;
		}
		
		/// <summary>
		/// Returns nothing. The int device context is forwarded as is, and this class keeps no
		/// print state between calls.
		/// </summary>
		public virtual void PrintNewPage(int hDC)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("PrintNewPage", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.PrintNewPage(hDC);
		}
		
		/// <summary>
		/// Takes LTRASTERVARIANTLib wrapper objects where UpdateMagGlass2 takes plain objects.
		/// Otherwise the two forward the same argument list.
		/// </summary>
		public virtual short UpdateMagGlass(LTRASTERVARIANTLib.LEADRasterVariant pvColorBuffer, LTRASTERVARIANTLib.LEADRasterVariant pvMaskPlane, int nMaskPlaneStart, int nMaskPlaneEnd, bool bUpdateBitmap)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("UpdateMagGlass", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.UpdateMagGlass(pvColorBuffer, pvMaskPlane, nMaskPlaneStart, nMaskPlaneEnd, bUpdateBitmap);
			return result;
		}
		
		/// <summary>
		/// The only ref parameter here. The control can write into rasterViewParam, and the new
		/// value reaches the caller's variable. The int return is passed through separately.
		/// </summary>
		public virtual int GetRasterViewParam(int dispid, ref int rasterViewParam)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetRasterViewParam", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			int result = ocx.GetRasterViewParam(dispid, ref rasterViewParam);
			return result;
		}
		
		/// <summary>
		/// The bitmap handle is an int and is forwarded unchanged.
		/// </summary>
		public virtual short UpdateMagGlassFromHandle(int hBitmap, bool bUpdateBitmap)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("UpdateMagGlassFromHandle", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.UpdateMagGlassFromHandle(hBitmap, bUpdateBitmap);
			return result;
		}
		
		/// <summary>
		/// A bool forwarded, with the short result returned as is.
		/// </summary>
		public virtual short ShowMagGlass(bool bShowMagGlass)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("ShowMagGlass", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.ShowMagGlass(bShowMagGlass);
			return result;
		}
		
		/// <summary>
		/// Floats forwarded without conversion.
		/// </summary>
		public virtual short SetMagGlassPos(float fXPos, float fYPos)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SetMagGlassPos", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.SetMagGlassPos(fXPos, fYPos);
			return result;
		}
		
		/// <summary>
		/// Returns the control's int. This class does not track whether a value obtained here is
		/// later passed to ReleaseClientDC.
		/// </summary>
		public virtual int GetClientDC()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetClientDC", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			int result = ocx.GetClientDC();
			return result;
		}
		
		/// <summary>
		/// Called on its own, with no argument; any pairing with GetClientDC is left to the caller
		/// and the control.
		/// </summary>
		public virtual short ReleaseClientDC()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("ReleaseClientDC", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.ReleaseClientDC();
			return result;
		}
		
		/// <summary>
		/// The device context int goes in and the palette int comes out, both unchanged.
		/// </summary>
		public virtual int GetPalette(int hDC)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetPalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			int result = ocx.GetPalette(hDC);
			return result;
		}
		
		/// <summary>
		/// All five arguments are forwarded. The bErase flag is passed through exactly as given.
		/// </summary>
		public virtual short RepaintRect(float fLeft, float fTop, float fWidth, float fHeight, bool bErase)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("RepaintRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.RepaintRect(fLeft, fTop, fWidth, fHeight, bErase);
			return result;
		}
		
		/// <summary>
		/// Four floats forwarded. No rectangle normalization happens here; a negative width is
		/// passed as is.
		/// </summary>
		public virtual short ZoomToRect(float fLeft, float fTop, float fWidth, float fHeight)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("ZoomToRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.ZoomToRect(fLeft, fTop, fWidth, fHeight);
			return result;
		}
		
		/// <summary>
		/// No arguments, and a short result returned unchanged.
		/// </summary>
		public virtual short ZoomIn()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("ZoomIn", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.ZoomIn();
			return result;
		}
		
		/// <summary>
		/// All six ints are forwarded as raw values. This class does not interpret any of them.
		/// </summary>
		public virtual int BitmapLoadCallback(int pFileInfo, int pBitmap, int pBuffer, int uFlags, int nRow, int nRows)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("BitmapLoadCallback", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			int result = ocx.BitmapLoadCallback(pFileInfo, pBitmap, pBuffer, uFlags, nRow, nRows);
			return result;
		}
		
		/// <summary>
		/// The int bitmap value and coordinates are forwarded unchanged.
		/// </summary>
		public virtual int PicturizeCallBack(int pBitmap, int x, int y)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PicturizeCallBack", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			int result = ocx.PicturizeCallBack(pBitmap, x, y);
			return result;
		}
		
		/// <summary>
		/// The enum shape and the region handle are forwarded without validation.
		/// </summary>
		public virtual short UpdateMagGlassShape(LTRASTERVIEWLib.MagGlassShapeFlags magGlassShape, int hMagGlassRgn)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("UpdateMagGlassShape", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.UpdateMagGlassShape(magGlassShape, hMagGlassRgn);
			return result;
		}
		
		/// <summary>
		/// Sets the destination rectangle in one call. For example, (0, 0, 640, 480) makes one
		/// dispatch call instead of four separate writes to DstLeft, DstTop, DstWidth and
		/// DstHeight.
		/// </summary>
		public virtual short SetDstRect(float fLeft, float fTop, float fWidth, float fHeight)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SetDstRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.SetDstRect(fLeft, fTop, fWidth, fHeight);
			return result;
		}
		
		/// <summary>
		/// Forwards the four clip values in a single call.
		/// </summary>
		public virtual short SetDstClipRect(float fLeft, float fTop, float fWidth, float fHeight)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SetDstClipRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.SetDstClipRect(fLeft, fTop, fWidth, fHeight);
			return result;
		}
		
		/// <summary>
		/// The source rectangle in one call. Nothing here checks it against the raster's size.
		/// </summary>
		public virtual short SetSrcRect(float fLeft, float fTop, float fWidth, float fHeight)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SetSrcRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.SetSrcRect(fLeft, fTop, fWidth, fHeight);
			return result;
		}
		
		/// <summary>
		/// Forwards the four source clip floats as given.
		/// </summary>
		public virtual short SetSrcClipRect(float fLeft, float fTop, float fWidth, float fHeight)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SetSrcClipRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.SetSrcClipRect(fLeft, fTop, fWidth, fHeight);
			return result;
		}
		
		/// <summary>
		/// The four floats are passed in one call, as with the other Set…Rect methods.
		/// </summary>
		public virtual short SetRubberBandRect(float fLeft, float fTop, float fWidth, float fHeight)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetRubberBandRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.SetRubberBandRect(fLeft, fTop, fWidth, fHeight);
			return result;
		}
		
		/// <summary>
		/// A single-call alternative to the four FloaterDst members.
		/// </summary>
		public virtual short SetFloaterDstRect(float fLeft, float fTop, float fWidth, float fHeight)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SetFloaterDstRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.SetFloaterDstRect(fLeft, fTop, fWidth, fHeight);
			return result;
		}
		
		/// <summary>
		/// Forwards the four floater clip floats unchanged.
		/// </summary>
		public virtual short SetFloaterDstClipRect(float fLeft, float fTop, float fWidth, float fHeight)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SetFloaterDstClipRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.SetFloaterDstClipRect(fLeft, fTop, fWidth, fHeight);
			return result;
		}
		
		/// <summary>
		/// Returns the control's bool as is. The point is not converted before forwarding.
		/// </summary>
		public virtual bool IsPtInFloater(float fx, float fy)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsPtInFloater", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			bool result = ocx.IsPtInFloater(fx, fy);
			return result;
		}
		
		/// <summary>
		/// Returns the control's int handle without wrapping it.
		/// </summary>
		public virtual int GetFloaterHandle()
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetFloaterHandle", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			int result = ocx.GetFloaterHandle();
			return result;
		}
		
		/// <summary>
		/// The control returns an unsigned OLE color, which is decoded into a Color. For example,
		/// 0x0000FF00 comes back as R 0, G 255, B 0.
		/// </summary>
		public virtual Color get_AnimationPalette(short iIndex)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("get_AnimationPalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			uint result = ocx.get_AnimationPalette(iIndex);
			return GetColorFromOleColor(result);
		}
		
		/// <summary>
		/// The setter takes the raw unsigned OLE color, not a Color. A caller holding a Color can
		/// produce the value with (uint)ColorTranslator.ToOle(color); for Color.Red that gives
		/// 0x000000FF.
		/// </summary>
		public virtual void set_AnimationPalette(short iIndex, uint pVal)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("set_AnimationPalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.set_AnimationPalette(iIndex, pVal);
		}
		
		/// <summary>
		/// A bool forwarded unchanged. The pan window members above are separate calls.
		/// </summary>
		public virtual short ShowPanWin(bool bShow)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowPanWin", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.ShowPanWin(bShow);
			return result;
		}
		
		/// <summary>
		/// The index is forwarded without checking it against MagGlassMaskCount. The unsigned
		/// result is decoded into a Color.
		/// </summary>
		public virtual Color get_MagGlassMask(short iIndex)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("get_MagGlassMask", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			uint result = ocx.get_MagGlassMask(iIndex);
			return GetColorFromOleColor(result);
		}
		
		/// <summary>
		/// Like set_AnimationPalette, this takes the raw unsigned OLE color, so reading and writing
		/// use different types.
		/// </summary>
		public virtual void set_MagGlassMask(short iIndex, uint pVal)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("set_MagGlassMask", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.set_MagGlassMask(iIndex, pVal);
		}
		
		/// <summary>
		/// All eleven arguments are forwarded in order. The two colors are raw unsigned OLE values,
		/// not Color, and the wrapper converts none of them.
		/// </summary>
		public virtual short StartMagGlass(float fWidth, float fHeight, short nZoom, uint clrPen, uint clrBack, bool bEllipse, float fBorderSize, bool b3D, LTRASTERVIEWLib.CrosshairConstants crosshair, bool bIgnoreRgn, bool bCenter)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("StartMagGlass", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.StartMagGlass(fWidth, fHeight, nZoom, clrPen, clrBack, bEllipse, fBorderSize, b3D, crosshair, bIgnoreRgn, bCenter);
			return result;
		}
		
		/// <summary>
		/// No arguments, and a short result returned as is.
		/// </summary>
		public virtual short StopMagGlass()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("StopMagGlass", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.StopMagGlass();
			return result;
		}
		
		/// <summary>
		/// Forwards a device context int and four floats.
		/// </summary>
		public virtual short Render(int hDC, float fLeft, float fTop, float fWidth, float fHeight)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("Render", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.Render(hDC, fLeft, fTop, fWidth, fHeight);
			return result;
		}
		
		/// <summary>
		/// Returns the control's int with no state stored here. PrintNewPage and PrintEnd take an
		/// int device context that the caller supplies.
		/// </summary>
		public virtual int PrintStart()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("PrintStart", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			int result = ocx.PrintStart();
			return result;
		}
		
		/// <summary>
		/// Returns nothing, and the device context is forwarded unchanged.
		/// </summary>
		public virtual void PrintEnd(int hDC)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("PrintEnd", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.PrintEnd(hDC);
		}
		
		/// <summary>
		/// Returns the control's short.
		/// </summary>
		public virtual short WindowLevel()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("WindowLevel", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.WindowLevel();
			return result;
		}
		
		/// <summary>
		/// An explicit repaint request that ignores AutoRepaint and EnablePaint in this class.
		/// </summary>
		public virtual short ForceRepaint()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("ForceRepaint", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			short result = ocx.ForceRepaint();
			return result;
		}
		
		/// <summary>
		/// The method that the constructor registers with SetAboutBoxDelegate. It throws when no
		/// control is attached.
		/// </summary>
		public virtual void AboutBox()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("AboutBox", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.AboutBox();
		}
		
		/// <summary>
		/// Called after the ActiveX is created to create sink.    
		/// </summary>
		protected override void CreateSink()
		{
			// Create the event multicaster.
			try
			{
				// The sink is built with this host so it has a reference back to the object whose
				// events it serves.
				eventMulticaster = new AxLEADRasterViewEventMulticaster(this);
				
				// Registers the sink on the control's connection point for the
				// _LEADRasterViewEvents interface. It uses the ocx field, so it depends on
				// AttachInterfaces having assigned it; if anything in this block throws, the empty
				// catch discards the exception and no events are delivered.
				cookie = new AxHost.ConnectionPointCookie(ocx, 
					eventMulticaster, typeof(LTRASTERVIEWLib._LEADRasterViewEvents));
			}
			catch (Exception)
			{
			}
		}
		
		/// <summary>
		/// Called when the wrapper is destroyed to release sink.
		/// </summary>
		protected override void DetachSink()
		{
			// Disconnect from connection point.
			try
			{
				// If CreateSink never assigned cookie, this call throws on the null reference and
				// the empty catch discards the exception, so detaching then does nothing.
				cookie.Disconnect();
			}
			catch (Exception)
			{
			}
		}
		
		/// <summary>
		/// Invoked by AxHost once the COM object exists. It turns the untyped object from GetOcx
		/// into the interface that every forwarding member uses.
		/// </summary>
		protected override void AttachInterfaces()
		{
			// Exceptions are discarded, leaving ocx null if the cast fails. The forwarding members
			// then throw InvalidActiveXStateException on use.
			try
			{
				// An explicit cast from the object GetOcx returns; a COM object that does not
				// support ILEADRasterView makes this throw InvalidCastException, which the catch
				// absorbs.
				ocx = (LTRASTERVIEWLib.ILEADRasterView) this.GetOcx();
			}
			catch (Exception)
			{
			}
		}
		
		/// <summary>
		/// Internal, so it is reachable only from inside this assembly; nothing in this class calls
		/// any of the Raise methods. With no subscribers the call does nothing.
		/// </summary>
		internal void RaiseOnOLEGiveFeedback(object sender, System.EventArgs e)
		{
			if ((OLEGiveFeedback != null))
				OLEGiveFeedback(sender, e);
		}
		
		/// <summary>
		/// Handlers run in subscription order. If one throws, the later ones do not run and the
		/// exception propagates to whoever called this method.
		/// </summary>
		internal void RaiseOnMagGlassOwnerDraw(object sender, _LEADRasterViewEvents_MagGlassOwnerDrawEvent e)
		{
			if ((MagGlassOwnerDraw != null))
				MagGlassOwnerDraw(sender, e);
		}
		
		/// <summary>
		/// The sender and event data are passed on exactly as received, so sender need not be this
		/// host.
		/// </summary>
		internal void RaiseOnMouseWheelEvent(object sender, _LEADRasterViewEvents_MouseWheelEvent e)
		{
			if ((MouseWheelEvent != null))
				MouseWheelEvent(sender, e);
		}
		
		/// <summary>
		/// Raises the class's default event when at least one handler is attached.
		/// </summary>
		internal void RaiseOnChange(object sender, _LEADRasterViewEvents_ChangeEvent e)
		{
			if ((Change != null))
				Change(sender, e);
		}
		
		/// <summary>
		/// Plain EventArgs are forwarded. There is no event data to inspect.
		/// </summary>
		internal void RaiseOnRgnChange(object sender, System.EventArgs e)
		{
			if ((RgnChange != null))
				RgnChange(sender, e);
		}
		
		/// <summary>
		/// Invokes only MouseMoveEvent subscribers; handlers on the inherited Control.MouseMove are
		/// not called here.
		/// </summary>
		internal void RaiseOnMouseMoveEvent(object sender, _LEADRasterViewEvents_MouseMoveEvent e)
		{
			if ((MouseMoveEvent != null))
				MouseMoveEvent(sender, e);
		}
		
		/// <summary>
		/// Invokes only MouseDownEvent subscribers, not Control.MouseDown handlers.
		/// </summary>
		internal void RaiseOnMouseDownEvent(object sender, _LEADRasterViewEvents_MouseDownEvent e)
		{
			if ((MouseDownEvent != null))
				MouseDownEvent(sender, e);
		}
		
		/// <summary>
		/// Invokes only MouseUpEvent subscribers, not Control.MouseUp handlers.
		/// </summary>
		internal void RaiseOnMouseUpEvent(object sender, _LEADRasterViewEvents_MouseUpEvent e)
		{
			if ((MouseUpEvent != null))
				MouseUpEvent(sender, e);
		}
		
		/// <summary>
		/// Only ClickEvent handlers run; Control.Click handlers are not invoked here.
		/// </summary>
		internal void RaiseOnClickEvent(object sender, System.EventArgs e)
		{
			if ((ClickEvent != null))
				ClickEvent(sender, e);
		}
		
		/// <summary>
		/// Checks for subscribers first, so an empty invocation list leads to no call.
		/// </summary>
		internal void RaiseOnDblClick(object sender, System.EventArgs e)
		{
			if ((DblClick != null))
				DblClick(sender, e);
		}
		
		/// <summary>
		/// Invokes PaintEvent subscribers only; Control.Paint handlers and OnPaint are not
		/// involved.
		/// </summary>
		internal void RaiseOnPaintEvent(object sender, _LEADRasterViewEvents_PaintEvent e)
		{
			if ((PaintEvent != null))
				PaintEvent(sender, e);
		}
		
		/// <summary>
		/// Forwards the notification data unchanged to every subscriber.
		/// </summary>
		internal void RaiseOnPaintNotification(object sender, _LEADRasterViewEvents_PaintNotificationEvent e)
		{
			if ((PaintNotification != null))
				PaintNotification(sender, e);
		}
		
		/// <summary>
		/// Passes the progress event data straight to subscribers without reading it.
		/// </summary>
		internal void RaiseOnProgressStatus(object sender, _LEADRasterViewEvents_ProgressStatusEvent e)
		{
			if ((ProgressStatus != null))
				ProgressStatus(sender, e);
		}
		
		/// <summary>
		/// EventArgs-based; nothing is added to the arguments.
		/// </summary>
		internal void RaiseOnRubberBand(object sender, System.EventArgs e)
		{
			if ((RubberBand != null))
				RubberBand(sender, e);
		}
		
		/// <summary>
		/// The animation event data is forwarded as received.
		/// </summary>
		internal void RaiseOnAnimate(object sender, _LEADRasterViewEvents_AnimateEvent e)
		{
			if ((Animate != null))
				Animate(sender, e);
		}
		
		/// <summary>
		/// Subscribers get the same event data object this method receives.
		/// </summary>
		internal void RaiseOnZoomInDone(object sender, _LEADRasterViewEvents_ZoomInDoneEvent e)
		{
			if ((ZoomInDone != null))
				ZoomInDone(sender, e);
		}
		
		/// <summary>
		/// No filtering is done here; every call with subscribers present reaches them.
		/// </summary>
		internal void RaiseOnPanWin(object sender, _LEADRasterViewEvents_PanWinEvent e)
		{
			if ((PanWin != null))
				PanWin(sender, e);
		}
		
		/// <summary>
		/// Invokes only KeyPressEvent subscribers, not Control.KeyPress handlers.
		/// </summary>
		internal void RaiseOnKeyPressEvent(object sender, _LEADRasterViewEvents_KeyPressEvent e)
		{
			if ((KeyPressEvent != null))
				KeyPressEvent(sender, e);
		}
		
		/// <summary>
		/// Invokes only KeyDownEvent subscribers, not Control.KeyDown handlers.
		/// </summary>
		internal void RaiseOnKeyDownEvent(object sender, _LEADRasterViewEvents_KeyDownEvent e)
		{
			if ((KeyDownEvent != null))
				KeyDownEvent(sender, e);
		}
		
		/// <summary>
		/// Invokes only KeyUpEvent subscribers, not Control.KeyUp handlers.
		/// </summary>
		internal void RaiseOnKeyUpEvent(object sender, _LEADRasterViewEvents_KeyUpEvent e)
		{
			if ((KeyUpEvent != null))
				KeyUpEvent(sender, e);
		}
		
		/// <summary>
		/// Only ResizeEvent handlers run; Control.Resize handlers are not invoked here.
		/// </summary>
		internal void RaiseOnResizeEvent(object sender, System.EventArgs e)
		{
			if ((ResizeEvent != null))
				ResizeEvent(sender, e);
		}
		
		/// <summary>
		/// Plain EventArgs go to Scroll subscribers, separately from PreScroll.
		/// </summary>
		internal void RaiseOnScroll(object sender, System.EventArgs e)
		{
			if ((Scroll != null))
				Scroll(sender, e);
		}
		
		/// <summary>
		/// The dropped-file event data is passed through unchanged.
		/// </summary>
		internal void RaiseOnOleDropFile(object sender, _LEADRasterViewEvents_OleDropFileEvent e)
		{
			if ((OleDropFile != null))
				OleDropFile(sender, e);
		}
		
		/// <summary>
		/// Forwards the event data without looking at it.
		/// </summary>
		internal void RaiseOnLtAnnEvent(object sender, _LEADRasterViewEvents_LtAnnEventEvent e)
		{
			if ((LtAnnEvent != null))
				LtAnnEvent(sender, e);
		}
		
		/// <summary>
		/// Passes the event data on as received.
		/// </summary>
		internal void RaiseOnLtAnnHypLink(object sender, _LEADRasterViewEvents_LtAnnHypLinkEvent e)
		{
			if ((LtAnnHypLink != null))
				LtAnnHypLink(sender, e);
		}
		
		/// <summary>
		/// Separate from RaiseOnMagGlassExt2, which invokes a different event with its own data
		/// type.
		/// </summary>
		internal void RaiseOnMagGlassExt(object sender, _LEADRasterViewEvents_MagGlassExtEvent e)
		{
			if ((MagGlassExt != null))
				MagGlassExt(sender, e);
		}
		
		/// <summary>
		/// EventArgs-based, with no data.
		/// </summary>
		internal void RaiseOnMagGlassCursor(object sender, System.EventArgs e)
		{
			if ((MagGlassCursor != null))
				MagGlassCursor(sender, e);
		}
		
		/// <summary>
		/// Only MouseMove2 subscribers are called, not those of MouseMoveEvent.
		/// </summary>
		internal void RaiseOnMouseMove2(object sender, _LEADRasterViewEvents_MouseMove2Event e)
		{
			if ((MouseMove2 != null))
				MouseMove2(sender, e);
		}
		
		/// <summary>
		/// Invokes MouseDown2 handlers only.
		/// </summary>
		internal void RaiseOnMouseDown2(object sender, _LEADRasterViewEvents_MouseDown2Event e)
		{
			if ((MouseDown2 != null))
				MouseDown2(sender, e);
		}
		
		/// <summary>
		/// Invokes MouseUp2 handlers only.
		/// </summary>
		internal void RaiseOnMouseUp2(object sender, _LEADRasterViewEvents_MouseUp2Event e)
		{
			if ((MouseUp2 != null))
				MouseUp2(sender, e);
		}
		
		/// <summary>
		/// Separate from RaiseOnScroll; only PreScroll subscribers run.
		/// </summary>
		internal void RaiseOnPreScroll(object sender, System.EventArgs e)
		{
			if ((PreScroll != null))
				PreScroll(sender, e);
		}
		
		/// <summary>
		/// Forwards to MagGlassExt2 subscribers, independent of MagGlassExt.
		/// </summary>
		internal void RaiseOnMagGlassExt2(object sender, _LEADRasterViewEvents_MagGlassExt2Event e)
		{
			if ((MagGlassExt2 != null))
				MagGlassExt2(sender, e);
		}
		
		/// <summary>
		/// The drag-start event data is passed through unchanged.
		/// </summary>
		internal void RaiseOnOLEStartDrag(object sender, _LEADRasterViewEvents_OLEStartDragEvent e)
		{
			if ((OLEStartDrag != null))
				OLEStartDrag(sender, e);
		}
		
		/// <summary>
		/// Forwards the completion data to subscribers as received.
		/// </summary>
		internal void RaiseOnOLECompleteDrag(object sender, _LEADRasterViewEvents_OLECompleteDragEvent e)
		{
			if ((OLECompleteDrag != null))
				OLECompleteDrag(sender, e);
		}
		
		/// <summary>
		/// The last of the Raise methods. Like the others, it does nothing when no handler is
		/// attached.
		/// </summary>
		internal void RaiseOnOLEDragOver(object sender, _LEADRasterViewEvents_OLEDragOverEvent e)
		{
			if ((OLEDragOver != null))
				OLEDragOver(sender, e);
		}
	}
}
