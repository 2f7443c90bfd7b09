// Stand-in for the MicroDraw ActiveX control, which cannot be had here: joins the managed
// MicroDrawBox to the AxHost wrapper. Under Mono, AxHost makes no ActiveX instance (so
// AttachInterfaces never sets ocx), its CreateHandle throws, its WndProc skips Control's, and
// several of its overrides throw; here each of those goes to Control's own member instead.
using System;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Reflection.Emit;
using System.Windows.Forms;

namespace AxMICRODRAWOCXLib
{
    public partial class AxMicroDrawOcx
    {
        delegate void MessageCall(Control control, ref Message m);

        delegate bool MessageTest(Control control, ref Message m);

        static readonly Action<Control> controlCreateHandle = ControlMember<Action<Control>>("CreateHandle");
        static readonly MessageCall controlWndProc = ControlMember<MessageCall>("WndProc");
        static readonly MessageTest controlPreProcessMessage = ControlMember<MessageTest>("PreProcessMessage");
        static readonly Action<Control, EventArgs> controlOnHandleCreated = ControlMember<Action<Control, EventArgs>>("OnHandleCreated");
        static readonly Action<Control, EventArgs> controlOnLostFocus = ControlMember<Action<Control, EventArgs>>("OnLostFocus");
        static readonly Action<Control, bool> controlSetVisibleCore = ControlMember<Action<Control, bool>>("SetVisibleCore");
        static readonly Func<Control, char, bool> controlIsInputChar = ControlMember<Func<Control, char, bool>>("IsInputChar");
        static readonly Func<Control, char, bool> controlProcessMnemonic = ControlMember<Func<Control, char, bool>>("ProcessMnemonic");
        static readonly Func<Control, Rectangle, SizeF, BoundsSpecified, Rectangle> controlGetScaledBounds =
            ControlMember<Func<Control, Rectangle, SizeF, BoundsSpecified, Rectangle>>("GetScaledBounds");

        MicroDrawBox standIn;

        /// <summary>
        /// Calls Control's own member of that name, not the override, as "base.base" would: a
        /// method emitted with a plain call. The delegate's first parameter is the control.
        /// </summary>
        static T ControlMember<T>(string name) where T : class
        {
            MethodInfo invoke = typeof(T).GetMethod("Invoke");
            Type[] types = invoke.GetParameters().Select(p => p.ParameterType).ToArray();
            MethodInfo member = typeof(Control).GetMethod(name, BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic, null, types.Skip(1).ToArray(), null);
            DynamicMethod call = new DynamicMethod("Control" + name, invoke.ReturnType, types, typeof(AxMicroDrawOcx), true);
            ILGenerator il = call.GetILGenerator();
            for (short i = 0; i < types.Length; i++) il.Emit(OpCodes.Ldarg, i);
            il.Emit(OpCodes.Call, member);
            il.Emit(OpCodes.Ret);
            return call.CreateDelegate(typeof(T)) as T;
        }

        /// <summary>
        /// Control's constructor calls this before anything else can reach the wrapper, so the
        /// stand-in becomes ocx here, with the multicaster as the receiver of its events.
        /// </summary>
        protected override ControlCollection CreateControlsInstance()
        {
            standIn = new MicroDrawBox();
            eventMulticaster = new AxMicroDrawOcxEventMulticaster(this);
            standIn.Events = eventMulticaster;
            standIn.Host = this;
            ocx = standIn;
            return base.CreateControlsInstance();
        }

        /// <summary>The stand-in fills the wrapper, where the ActiveX window would be.</summary>
        protected override void CreateHandle()
        {
            if (standIn.Parent != this) Controls.Add(standIn);
            controlCreateHandle(this);
        }

        protected override void WndProc(ref Message m)
        {
            controlWndProc(this, ref m);
        }

        public override bool PreProcessMessage(ref Message msg)
        {
            return controlPreProcessMessage(this, ref msg);
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            controlOnHandleCreated(this, e);
        }

        protected override void OnLostFocus(EventArgs e)
        {
            controlOnLostFocus(this, e);
        }

        protected override void SetVisibleCore(bool value)
        {
            controlSetVisibleCore(this, value);
        }

        protected override bool IsInputChar(char charCode)
        {
            return controlIsInputChar(this, charCode);
        }

        protected override bool ProcessMnemonic(char charCode)
        {
            return controlProcessMnemonic(this, charCode);
        }

        protected override Rectangle GetScaledBounds(Rectangle bounds, SizeF factor, BoundsSpecified specified)
        {
            return controlGetScaledBounds(this, bounds, factor, specified);
        }

        /// <summary>Focus given to the wrapper (e.g. by Tab) goes on to the stand-in, which takes the keys.</summary>
        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);
            standIn.Focus();
        }

        /// <summary>Keys go to the stand-in; a PreviewKeyDown handler of the wrapper hears of them here.</summary>
        internal void RaisePreviewKeyDown(PreviewKeyDownEventArgs e)
        {
            OnPreviewKeyDown(e);
        }
    }
}
