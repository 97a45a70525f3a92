/*
 * Hosts the ActiveX control named by the class id in Windows Forms through AxHost. Once the
 * control is created, AttachInterfaces casts it to IGif89a and stores it in ocx, and every
 * property and method here then forwards to that interface. Except for Enabled, each member throws
 * InvalidActiveXStateException while ocx is still null, so callers must wait until the control has
 * been created. Enabled also keeps the base control's own state, so it still works before the
 * control exists.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using GIF89Lib;

namespace AxGIF89Lib
{
	[DesignTimeVisible(true), AxHost.ClsidAttribute("{28d47530-cf84-11d1-834c-00a0249f0c28}")]
	public class AxGif89a :AxHost
	{
		/// <summary>
		/// Null until AttachInterfaces succeeds. If the cast there fails it stays null, and every
		/// checked member throws on use.
		/// </summary>
		private IGif89a  ocx = null;

		public AxGif89a():base("28d47530-cf84-11d1-834c-00a0249f0c28")
		{
			// The delegate points at AboutBox, which throws if AxHost asks for the about box
			// before ocx is attached.
			SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
		}

		[Browsable(true), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(-514)]
		public override bool Enabled
		{
			get
			{
				// Reads from the control only when it is attached and AxHost reports its
				// properties valid. Otherwise it falls back to base.Enabled, which the setter
				// always keeps up to date.
				if (ocx != null && PropsValid()) return ocx.Enabled;
				else return base.Enabled;
			}
			set
			{
				// The base value is written first, so the setting is kept even before the control
				// exists. The control itself is written only once attached.
				base.Enabled = value;
				if (ocx != null) ocx.Enabled = value;
			}
		}

		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), ComAliasName("System.Int32"), DispId(-515)]
		public virtual int Window
		{
			get
			{
				if( ocx == null )
				{
					// Read-only; there is no setter, so the value comes only from the control.
					throw new AxHost.InvalidActiveXStateException("Window", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.Window;
			}
		}
		
		[DispId(4), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool AutoStart
		{
			get
			{
				if( ocx == null )
				{
					throw new AxHost.InvalidActiveXStateException("AutoStart", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AutoStart;
			}
			set
			{
				if( ocx == null )
				{
					throw new AxHost.InvalidActiveXStateException("AutoStart", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AutoStart = value;
			}
		}

		[DispId(5), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int Speed
		{
			get
			{
				if( ocx == null )
				{
					throw new AxHost.InvalidActiveXStateException("Speed", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.Speed;
			}
			set
			{
				if( ocx == null )
				{
					throw new AxHost.InvalidActiveXStateException("Speed", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.Speed = value;
			}
		}
		
		[DispId(6), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool Glass
		{
			get
			{
				if( ocx == null )
				{
					throw new AxHost.InvalidActiveXStateException("Glass", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.Glass;
			}
			set
			{
				if( ocx == null )
				{
					throw new AxHost.InvalidActiveXStateException("Glass", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.Glass = value;
			}
		}

		[DispId(7), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool CtlAutoSize
		{
			get
			{
				if( ocx == null )
				{
					throw new AxHost.InvalidActiveXStateException("CtlAutoSize", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				// Exposed as CtlAutoSize but forwarded to the control's AutoSize member, so it is
				// separate from the AutoSize inherited from Control.
				return ocx.AutoSize;
			}
			set
			{
				if( ocx == null )
				{
					throw new AxHost.InvalidActiveXStateException("CtlAutoSize", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AutoSize = value;
			}
		}

		[DispId(8), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool Embed
		{
			get
			{
				if( ocx == null )
				{
					throw new AxHost.InvalidActiveXStateException("Embed", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.Embed;
			}
			set
			{
				if( ocx == null )
				{
					throw new AxHost.InvalidActiveXStateException("Embed", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.Embed = value;
			}
		}

		[DispId(9), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual string FileName
		{
			get
			{
				if( ocx == null )
				{
					throw new AxHost.InvalidActiveXStateException("FileName", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.FileName;
			}
			set
			{
				if( ocx == null )
				{
					throw new AxHost.InvalidActiveXStateException("FileName", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FileName = value;
			}
		}

		/// <summary>
		/// Play and Stop pass straight through to the control with no arguments and no state kept
		/// here.
		/// </summary>
		public virtual void Play()
		{
			if( ocx == null )
			{
				throw new AxHost.InvalidActiveXStateException("Play", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.Play();
		}

		public virtual void Stop()
		{
			if( ocx == null )
			{
				throw new AxHost.InvalidActiveXStateException("Stop", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.Stop();
		}

		public virtual void AboutBox()
		{
			if( ocx == null )
			{
				throw new AxHost.InvalidActiveXStateException("AboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.AboutBox();
		}

		protected override void AttachInterfaces()
		{
			try
			{
				// The created object is cast to the interface. A failed cast is swallowed and
				// leaves ocx null, so later calls raise InvalidActiveXStateException instead of a
				// cast error.
				ocx = (IGif89a) GetOcx();
			}
			catch (Exception)
			{}
		}
	}
}
