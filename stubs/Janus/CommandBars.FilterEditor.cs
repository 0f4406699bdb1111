// Stands in for the parts of Janus.Windows.UI.CommandBars that the filter editor (part 004) uses: commands
// with a Tag, and UIContextMenu, a pop-up menu of commands (a WinForms ContextMenuStrip) that raises
// CommandClick with the command chosen.
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Janus.Windows.UI.CommandBars
{
    public partial class UICommand
    {
        public UICommand(string key, string text) : this(key)
        {
            Text = text;
        }

        public object Tag { get; set; }
    }

    public partial class UICommandCollection
    {
        public bool Contains(string key) => this.Any(c => c.Key == key);
    }

    // Its items are made from Commands each time it opens; SourceControl is the control it was shown for.
    public partial class UIContextMenu : ContextMenuStrip
    {
        public UICommandManager CommandManager { get; set; }
        public UICommandCollection Commands { get; } = new UICommandCollection();

        private Control sourceControl;

        public event CommandEventHandler CommandClick;

        public new Control SourceControl => sourceControl;

        public new void Show(Control control, Point position)
        {
            sourceControl = control;
            base.Show(control, position);
        }

        // At the mouse pointer.
        public void Show(Control control) => Show(control, control.PointToClient(Cursor.Position));

        protected override void OnOpening(System.ComponentModel.CancelEventArgs e)
        {
            Items.Clear();
            foreach (var command in Commands)
            {
                var item = new ToolStripMenuItem(command.Text ?? command.Key, command.Image ?? command.Icon?.ToBitmap());
                item.Click += (s, a) => CommandClick?.Invoke(this, new CommandEventArgs(command));
                Items.Add(item);
            }
            base.OnOpening(e);
        }
    }
}
