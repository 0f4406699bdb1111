// Stand-in for Microsoft.VisualBasic.Compatibility.VB6 (the VB6 upgrade helpers of the .NET Framework,
// not in Mono): the control arrays LabelArray, TextBoxArray, ButtonArray and ComboBoxArray. Each one
// indexes its controls by a Short and forwards their events with the control itself as sender.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    public abstract class BaseControlArray<T> : Component, ISupportInitialize where T : Control
    {
        private readonly Dictionary<short, T> controls = new Dictionary<short, T>();

        protected BaseControlArray(IContainer container)
        {
            container?.Add(this);
        }

        public T this[short index] => controls[index];

        public void SetIndex(T control, short index)
        {
            controls[index] = control;
            HookEvents(control);
        }

        public short GetIndex(T control)
        {
            foreach (var pair in controls)
                if (pair.Value == control) return pair.Key;
            throw new ArgumentException("The control is not in this array.");
        }

        /// <summary>
        /// Each array here forwards only the events its override hooks, and LabelArray and
        /// ButtonArray forward none, while the library's control arrays raise every event of the
        /// controls they hold.
        /// </summary>
        protected virtual void HookEvents(T control) { }

        public void BeginInit() { }

        public void EndInit() { }
    }

    public class LabelArray : BaseControlArray<Label>
    {
        public LabelArray(IContainer container) : base(container) { }
    }

    public class ButtonArray : BaseControlArray<Button>
    {
        public ButtonArray(IContainer container) : base(container) { }
    }

    public class TextBoxArray : BaseControlArray<TextBox>
    {
        public TextBoxArray(IContainer container) : base(container) { }

        public event EventHandler Enter;
        public event KeyPressEventHandler KeyPress;
        public event EventHandler TextChanged;

        protected override void HookEvents(TextBox control)
        {
            control.Enter += (s, e) => Enter?.Invoke(s, e);
            control.KeyPress += (s, e) => KeyPress?.Invoke(s, e);
            control.TextChanged += (s, e) => TextChanged?.Invoke(s, e);
        }
    }

    public class ComboBoxArray : BaseControlArray<ComboBox>
    {
        public ComboBoxArray(IContainer container) : base(container) { }

        public event EventHandler SelectedIndexChanged;
        public event EventHandler TextChanged;
        public event EventHandler Leave;

        protected override void HookEvents(ComboBox control)
        {
            control.SelectedIndexChanged += (s, e) => SelectedIndexChanged?.Invoke(s, e);
            control.TextChanged += (s, e) => TextChanged?.Invoke(s, e);
            control.Leave += (s, e) => Leave?.Invoke(s, e);
        }
    }
}
