// Stand-in for Janus.Windows.UI.CommandBars (Janus WinForms suite): command manager, rebars, command
// bars and commands. At EndInit the manager puts its command bars on its ContainerControl as a real
// MenuStrip (menu bar) or ToolStrip (toolbar). A bar item carries a Key; its text, submenu and click
// come from the manager's command of the same Key, which CommandClick hands to the form.
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Janus.Windows.UI.CommandBars
{
    public enum CommandType
    {
        Command,
        MenuSeparator
    }

    public enum CommandStyle
    {
        Default,
        ImageAndText
    }

    public enum CommandBarType
    {
        ToolBar,
        MenuBar
    }

    public delegate void CommandEventHandler(object sender, CommandEventArgs e);

    public partial class CommandEventArgs : EventArgs
    {
        public CommandEventArgs(UICommand command)
        {
            Command = command;
        }

        public UICommand Command { get; }
    }

    public partial class UICommandCollection : Collection<UICommand>
    {
        public void AddRange(UICommand[] commands)
        {
            foreach (var command in commands) Add(command);
        }
    }

    public partial class UICommandBarCollection : Collection<UICommandBar>
    {
        public void AddRange(UICommandBar[] bars)
        {
            foreach (var bar in bars) Add(bar);
        }
    }

    public partial class UICommand : Component
    {
        public UICommand(string key)
        {
            Key = key;
        }

        public string Key { get; set; }
        public string Name { get; set; }
        public string Text { get; set; }
        public string ToolTipText { get; set; }
        public Image Image { get; set; }
        public Icon Icon { get; set; }
        public CommandType CommandType { get; set; }
        public UICommandCollection Commands { get; } = new UICommandCollection();
    }

    public partial class UICommandBar : Control, ISupportInitialize
    {
        public CommandBarType CommandBarType { get; set; }
        public UICommandManager CommandManager { get; set; }
        public UICommandCollection Commands { get; } = new UICommandCollection();
        public string Key { get; set; }
        public int RowIndex { get; set; }
        public CommandStyle CommandsStyle { get; set; }
        public InheritableBoolean AllowClose { get; set; }
        public InheritableBoolean AllowCustomize { get; set; }
        public InheritableBoolean AllowMerge { get; set; }
        public InheritableBoolean LockCommandBar { get; set; }
        public InheritableBoolean ShowAddRemoveButton { get; set; }
        public InheritableBoolean ShowCustomizeButton { get; set; }
        public InheritableBoolean ShowToolTips { get; set; }

        public event CommandEventHandler CommandClick;

        internal void OnCommandClick(CommandEventArgs e) => CommandClick?.Invoke(this, e);

        public void BeginInit() { }

        public void EndInit() { }
    }

    // The rebars only hold the bars in the designer; the manager shows the bars as strips instead.
    public partial class UIRebar : Control, ISupportInitialize
    {
        public UIRebar()
        {
            Visible = false;
        }

        public UICommandManager CommandManager { get; set; }
        public UICommandBarCollection CommandBars { get; } = new UICommandBarCollection();

        public void BeginInit() { }

        public void EndInit() { }
    }

    public partial class UICommandManager : Component, ISupportInitialize
    {
        public UICommandManager(IContainer container)
        {
            container?.Add(this);
        }

        public UIRebar TopRebar { get; set; }
        public UIRebar BottomRebar { get; set; }
        public UIRebar LeftRebar { get; set; }
        public UIRebar RightRebar { get; set; }
        public UICommandBarCollection CommandBars { get; } = new UICommandBarCollection();
        public UICommandCollection Commands { get; } = new UICommandCollection();
        public Control ContainerControl { get; set; }
        public Guid Id { get; set; }
        /// <summary>
        /// Only stored: the strips keep the WinForms look, whereas the Janus command manager draws
        /// its bars in the chosen visual style.
        /// </summary>
        public VisualStyle VisualStyle { get; set; }

        public event CommandEventHandler CommandClick;

        public void BeginInit() { }

        public void EndInit()
        {
            if (ContainerControl == null) return;
            // A control added last docks first, so the bars go in from the last row up: row 0 is topmost.
            foreach (var bar in CommandBars.OrderByDescending(b => b.RowIndex))
            {
                bool menu = bar.CommandBarType == CommandBarType.MenuBar;
                ToolStrip strip = menu ? new MenuStrip() : new ToolStrip();
                strip.Name = bar.Name;
                strip.Text = bar.Text;
                strip.ShowItemToolTips = bar.ShowToolTips != InheritableBoolean.False;
                foreach (var command in bar.Commands)
                    strip.Items.Add(CreateItem(bar, command, menu));
                ContainerControl.Controls.Add(strip);
                if (menu && ContainerControl is Form form) form.MainMenuStrip = (MenuStrip)strip;
            }
        }

        private ToolStripItem CreateItem(UICommandBar bar, UICommand barCommand, bool menu)
        {
            if (barCommand.CommandType == CommandType.MenuSeparator) return new ToolStripSeparator();
            var command = Commands.FirstOrDefault(c => c.Key == barCommand.Key) ?? barCommand;
            ToolStripItem item = menu ? new ToolStripMenuItem() : (ToolStripItem)new ToolStripButton();
            item.Text = command.Text ?? barCommand.Text ?? command.Key;
            item.Image = barCommand.Image ?? command.Image ?? (barCommand.Icon ?? command.Icon)?.ToBitmap();
            item.ToolTipText = barCommand.ToolTipText ?? command.ToolTipText;
            if (menu && command.Commands.Count > 0)
            {
                foreach (var sub in command.Commands)
                    ((ToolStripMenuItem)item).DropDownItems.Add(CreateItem(bar, sub, true));
            }
            else
            {
                item.Click += (s, e) =>
                {
                    var args = new CommandEventArgs(command);
                    bar.OnCommandClick(args);
                    CommandClick?.Invoke(this, args);
                };
            }
            return item;
        }
    }
}
