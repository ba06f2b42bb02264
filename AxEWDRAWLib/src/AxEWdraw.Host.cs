using System;
using System.Reflection;
using System.Reflection.Emit;
using System.Windows.Forms;

namespace AxEWDRAWLib
{
    /// <summary>
    /// The host half of the wrapper: constructor, the control behind it (ocx), its events and the
    /// event sink. Where an ActiveX control can't be hosted (Mono, which never makes one, or no
    /// control registered under the class id) the wrapper makes the control class of EWDRAWLib
    /// itself, puts it in a plain window of its own, and raises its events from that control's.
    /// </summary>
    [System.Windows.Forms.AxHost.ClsidAttribute("{" + AxEWdraw.ControlClsid + "}")]
    [System.ComponentModel.DesignTimeVisibleAttribute(true)]
    public partial class AxEWdraw : System.Windows.Forms.AxHost
    {
        // The registered control's class id is not in this repository; this one holds its place.
        // With nothing registered under it, the wrapper runs on the EWDRAWLib control class.
        internal const string ControlClsid = "9668E8E3-C44A-49AC-8456-F7D119FFD0CD";

        private EWDRAWLib._DAdraw ocx;

        private AxEWdrawEventMulticaster eventMulticaster;

        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;

        private readonly bool standIn = !CanHostActiveX();

        public AxEWdraw() :
                base(ControlClsid)
        {
            if (standIn)
            {
                EWDRAWLib.EWdrawClass control = new EWDRAWLib.EWdrawClass();
                control.Dock = DockStyle.Fill;
                this.Controls.Add(control);
                this.ocx = control;
                this.CreateSink();
            }
        }

        private static bool CanHostActiveX()
        {
            if (Type.GetType("Mono.Runtime") != null || Environment.OSVersion.Platform != PlatformID.Win32NT)
            {
                return false;
            }
            using (Microsoft.Win32.RegistryKey key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("CLSID\\{" + ControlClsid + "}"))
            {
                return key != null;
            }
        }

        public event _DAdrawEvents_MouseUpEventHandler MouseUpEvent;

        public event _DAdrawEvents_ViewKeyDownEventHandler ViewKeyDown;

        public event _DAdrawEvents_ViewKeyUpEventHandler ViewKeyUp;

        public event _DAdrawEvents_ViewMouseDownEventHandler ViewMouseDown;

        public event _DAdrawEvents_ViewMouseMoveEventHandler ViewMouseMove;

        public event _DAdrawEvents_ViewMouseUpEventHandler ViewMouseUp;

        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxEWdrawEventMulticaster(this);
                if (standIn)
                {
                    ((EWDRAWLib.EWdrawClass)this.ocx).Advise(this.eventMulticaster);
                }
                else
                {
                    this.cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(EWDRAWLib._DAdrawEvents));
                }
            }
            catch (System.Exception)
            {
            }
        }

        protected override void DetachSink()
        {
            try
            {
                if (standIn)
                {
                    ((EWDRAWLib.EWdrawClass)this.ocx).Unadvise(this.eventMulticaster);
                }
                else
                {
                    this.cookie.Disconnect();
                }
            }
            catch (System.Exception)
            {
            }
        }

        protected override void AttachInterfaces()
        {
            try
            {
                this.ocx = ((EWDRAWLib._DAdraw)(this.GetOcx()));
            }
            catch (System.Exception)
            {
            }
        }

        internal void RaiseOnMouseUpEvent(object sender, _DAdrawEvents_MouseUpEvent e)
        {
            if ((this.MouseUpEvent != null))
            {
                this.MouseUpEvent(sender, e);
            }
        }

        internal void RaiseOnViewKeyDown(object sender, _DAdrawEvents_ViewKeyDownEvent e)
        {
            if ((this.ViewKeyDown != null))
            {
                this.ViewKeyDown(sender, e);
            }
        }

        internal void RaiseOnViewKeyUp(object sender, _DAdrawEvents_ViewKeyUpEvent e)
        {
            if ((this.ViewKeyUp != null))
            {
                this.ViewKeyUp(sender, e);
            }
        }

        internal void RaiseOnViewMouseDown(object sender, _DAdrawEvents_ViewMouseDownEvent e)
        {
            if ((this.ViewMouseDown != null))
            {
                this.ViewMouseDown(sender, e);
            }
        }

        internal void RaiseOnViewMouseMove(object sender, _DAdrawEvents_ViewMouseMoveEvent e)
        {
            if ((this.ViewMouseMove != null))
            {
                this.ViewMouseMove(sender, e);
            }
        }

        internal void RaiseOnViewMouseUp(object sender, _DAdrawEvents_ViewMouseUpEvent e)
        {
            if ((this.ViewMouseUp != null))
            {
                this.ViewMouseUp(sender, e);
            }
        }

        // Without a hosted ActiveX the wrapper is a plain window: these go to Control's own code,
        // past AxHost's, which on Mono refuses (CreateHandle) or is not written (the rest).
        protected override void CreateHandle()
        {
            if (standIn)
            {
                if (!this.IsHandleCreated)
                {
                    PlainControl.CreateHandle(this);
                }
            }
            else
            {
                base.CreateHandle();
            }
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            if (standIn) PlainControl.OnHandleCreated(this, e); else base.OnHandleCreated(e);
        }

        protected override void SetVisibleCore(bool value)
        {
            if (standIn) PlainControl.SetVisibleCore(this, value); else base.SetVisibleCore(value);
        }

        protected override void OnLostFocus(EventArgs e)
        {
            if (standIn) PlainControl.OnLostFocus(this, e); else base.OnLostFocus(e);
        }

        protected override bool IsInputChar(char charCode)
        {
            return standIn ? PlainControl.IsInputChar(this, charCode) : base.IsInputChar(charCode);
        }

        protected override bool ProcessMnemonic(char charCode)
        {
            return standIn ? PlainControl.ProcessMnemonic(this, charCode) : base.ProcessMnemonic(charCode);
        }

        public override bool PreProcessMessage(ref Message msg)
        {
            return standIn ? PlainControl.PreProcessMessage(this, ref msg) : base.PreProcessMessage(ref msg);
        }

        // AxHost's own (Mono) hands every message to DefWndProc, so a moved or resized window never
        // updates the control's bounds: docking in a form would leave it at its default size.
        protected override void WndProc(ref Message m)
        {
            if (standIn) PlainControl.WndProc(this, ref m); else base.WndProc(ref m);
        }

        /// <summary>
        /// Calls of System.Windows.Forms.Control's own members, made past every override (a
        /// DynamicMethod that calls the member non-virtually).
        /// </summary>
        private static class PlainControl
        {
            internal delegate bool PreProcessCall(Control control, ref Message msg);

            internal static readonly Action<Control> CreateHandle = Make<Action<Control>>("CreateHandle");
            internal static readonly Action<Control, EventArgs> OnHandleCreated = Make<Action<Control, EventArgs>>("OnHandleCreated", typeof(EventArgs));
            internal static readonly Action<Control, bool> SetVisibleCore = Make<Action<Control, bool>>("SetVisibleCore", typeof(bool));
            internal static readonly Action<Control, EventArgs> OnLostFocus = Make<Action<Control, EventArgs>>("OnLostFocus", typeof(EventArgs));
            internal static readonly Func<Control, char, bool> IsInputChar = Make<Func<Control, char, bool>>("IsInputChar", typeof(char));
            internal static readonly Func<Control, char, bool> ProcessMnemonic = Make<Func<Control, char, bool>>("ProcessMnemonic", typeof(char));
            internal static readonly PreProcessCall PreProcessMessage = Make<PreProcessCall>("PreProcessMessage", typeof(Message).MakeByRefType());
            internal delegate void WndProcCall(Control control, ref Message m);
            internal static readonly WndProcCall WndProc = Make<WndProcCall>("WndProc", typeof(Message).MakeByRefType());

            private static T Make<T>(string name, params Type[] args) where T : class
            {
                MethodInfo target = typeof(Control).GetMethod(name, BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic, null, args, null);
                MethodInfo invoke = typeof(T).GetMethod("Invoke");
                ParameterInfo[] ps = invoke.GetParameters();
                Type[] types = new Type[ps.Length];
                for (int i = 0; i < ps.Length; i++)
                {
                    types[i] = ps[i].ParameterType;
                }
                DynamicMethod method = new DynamicMethod("Control_" + name, invoke.ReturnType, types, typeof(AxEWdraw).Module, true);
                ILGenerator il = method.GetILGenerator();
                for (int i = 0; i < types.Length; i++)
                {
                    il.Emit(OpCodes.Ldarg, (short)i);
                }
                il.Emit(OpCodes.Call, target);
                il.Emit(OpCodes.Ret);
                return (T)(object)method.CreateDelegate(typeof(T));
            }
        }
    }
}
