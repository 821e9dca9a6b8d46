// Stand-in for the CAM host's user-interface objects that add-ins use: the project manager and
// its tabs, the output window, toolbars, menus and the add-in command registry. A host stand-in
// program shows them; here they hold what the add-ins set.
using System;
using System.Collections.Generic;
using Esprit;
using EspritConstants;
using EspritMenus;

namespace CamHost
{
    // The docking window whose tabs hold the add-ins' windows (by window handle).
    public partial class HostProjectManager : ProjectManager
    {
        public HostPMTabs HostPMTabs { get; } = new HostPMTabs();
        public PMTabs PMTabs => HostPMTabs;
        public bool Visible { get; set; } = true;
        public int Width { get; set; } = 300;
        public int MinimumWidth { get; set; }
    }

    public partial class HostPMTab : PMTab
    {
        public string Caption { get; set; }
        public int HWND { get; set; }
        public int Index { get; set; }
        public int Icon { get; set; }
        public object Order { get; set; }

        public void SetIcon(int Icon)
        {
            this.Icon = Icon;
        }
    }

    public partial class HostPMTabs : HostCollection<PMTab>, PMTabs
    {
        // The window handle of the tab area the add-ins put their windows in.
        public int HWND { get; set; }
        public PMTab this[object Index] => Get(Index);
        public PMTab ActiveTab { get; set; }

        public event Action<HostPMTab> TabAdded;
        public event Action<HostPMTab> TabRemoved;

        public PMTab Add(int HWND, string Caption, int Icon, object Order)
        {
            var tab = new HostPMTab { HWND = HWND, Caption = Caption, Icon = Icon, Order = Order, Index = Count + 1 };
            AddItem(tab);
            TabAdded?.Invoke(tab);
            return tab;
        }

        public void Remove(int HWND)
        {
            foreach (HostPMTab t in ToArray())
                if (t.HWND == HWND)
                {
                    Items.Remove(t);
                    TabRemoved?.Invoke(t);
                }
            for (int i = 0; i < Count; i++)
                ((HostPMTab)Items[i]).Index = i + 1;
        }

        public void ActivateTab(int Index)
        {
            ActiveTab = Get(Index);
        }
    }

    // The output window: the text the add-ins write to it.
    public partial class HostOutputWindow : OutputWindow
    {
        public readonly System.Text.StringBuilder Output = new System.Text.StringBuilder();
        public bool Visible { get; set; }

        public void Text(string OutputText)
        {
            Output.AppendLine(OutputText);
            Written?.Invoke(OutputText);
        }

        public void Clear()
        {
            Output.Clear();
        }

        public event Action<string> Written;
    }

    public partial class HostToolBars : HostCollection<ToolBar>, ToolBars
    {
        public ToolBar this[object Index] => Get(Index);

        public ToolBar Add(string Name)
        {
            return AddItem(new HostToolBar { Name = Name });
        }

        public void ResetAll()
        {
        }
    }

    public partial class HostToolBar : HostCollection<ToolBarControl>, ToolBar
    {
        public string Name { get; set; }
        public ToolBarControl this[object Index] => Get(Index);
        public bool Visible { get; set; } = true;
        public int Left { get; set; }
        public int Top { get; set; }
        public int Width { get; set; } = 200;
        public int Height { get; set; } = 28;
        public espToolBarPosition Position { get; set; }

        public ToolBarControl Add(espToolBarControl Type, string Name, int Command, object Position)
        {
            var c = new HostToolBarControl { Type = Type, Name = Name, Command = Command };
            int i = Position == null || Position == System.Type.Missing ? 0 : Convert.ToInt32(Position);
            if (i >= 1 && i <= Count)
                Insert(i, c);
            else
                AddItem(c);
            return c;
        }

        public void AddSeparator(object Position)
        {
            Add(espToolBarControl.espToolBarSeparator, "", 0, Position);
        }

        public void Remove(int Index)
        {
            base.Remove(Index);
        }

        public void Dock(espToolBarPosition DockLocation)
        {
            Position = DockLocation;
        }

        public void Float(int Top, int Left)
        {
            Position = espToolBarPosition.espToolBarPositionFloating;
            this.Top = Top;
            this.Left = Left;
        }

        public void Move(object Left, object Top, object Width, object Height)
        {
            if (Left != null && Left != System.Type.Missing) this.Left = Convert.ToInt32(Left);
            if (Top != null && Top != System.Type.Missing) this.Top = Convert.ToInt32(Top);
            if (Width != null && Width != System.Type.Missing) this.Width = Convert.ToInt32(Width);
            if (Height != null && Height != System.Type.Missing) this.Height = Convert.ToInt32(Height);
        }
    }

    public partial class HostToolBarControl : ToolBarControl
    {
        public espToolBarControl Type { get; set; }
        public string Name { get; set; }
        public int Command { get; set; }
        public bool Enabled { get; set; } = true;
        public string HelpString { get; set; }
        public string ScreenTip { get; set; }
        public string SmallBitmap { get; set; }
        public string LargeBitmap { get; set; }

        public void SetBitmap(string SmallBitmap, string LargeBitmap)
        {
            this.SmallBitmap = SmallBitmap;
            this.LargeBitmap = LargeBitmap;
        }

        public void GetBitmap(out string SmallBitmap, out string LargeBitmap)
        {
            SmallBitmap = this.SmallBitmap;
            LargeBitmap = this.LargeBitmap;
        }
    }

    public partial class HostMenus : HostCollection<Menu>, Menus
    {
        public Menu this[object Index] => Get(Index);

        public HostMenu Add(string Caption)
        {
            return (HostMenu)AddItem(new HostMenu { Caption = Caption });
        }
    }

    public partial class HostMenu : HostCollection<MenuItem>, Menu
    {
        public string Caption { get; set; }
        public MenuItem this[object Index] => Get(Index);

        public MenuItem Add(espMenuItemType Type, string Caption, int CommandID, object Index)
        {
            var item = new HostMenuItem { Type = Type, Caption = Caption, CommandID = CommandID };
            if (Type == espMenuItemType.espMenuPopup)
                item.HostSubMenu = new HostMenu { Caption = Caption };
            // Index: the position (from 0) the item goes before; without one it goes last.
            int i = Index == null || Index == System.Type.Missing ? -1 : Convert.ToInt32(Index);
            if (i >= 0 && i < Count)
                Insert(i + 1, item);
            else
                AddItem(item);
            return item;
        }

        protected override bool Matches(MenuItem item, string key)
        {
            return string.Equals(item.Caption, key, StringComparison.OrdinalIgnoreCase);
        }
    }

    public partial class HostMenuItem : MenuItem
    {
        public espMenuItemType Type { get; set; }
        public string Caption { get; set; }
        public int CommandID { get; set; }
        public bool Enabled { get; set; } = true;
        public HostMenu HostSubMenu { get; set; }
        public Menu SubMenu => HostSubMenu;
    }

    // The add-ins' commands: each AddCommand gets a command ID; running that command raises
    // OnCommand with the add-in's cookie and its own user ID.
    public partial class HostAddIn : EspritCommands.AddIn
    {
        private int lastCookie;
        private int lastCommand = 59000;
        private readonly Dictionary<int, Tuple<int, int, string>> commands = new Dictionary<int, Tuple<int, int, string>>();

        public int GetCookie()
        {
            return ++lastCookie;
        }

        public int AddCommand(int Cookie, int UserId, string Name)
        {
            int id = ++lastCommand;
            commands[id] = Tuple.Create(Cookie, UserId, Name);
            return id;
        }

        public void DeleteCommand(int CommandID)
        {
            commands.Remove(CommandID);
        }

        public IEnumerable<KeyValuePair<int, string>> Commands
        {
            get
            {
                foreach (var c in commands)
                    yield return new KeyValuePair<int, string>(c.Key, c.Value.Item3);
            }
        }

        // Runs a registered command; false when the ID is no add-in's.
        public bool Run(int CommandID)
        {
            if (!commands.TryGetValue(CommandID, out var c))
                return false;
            OnCommand?.Invoke(c.Item1, c.Item2);
            return true;
        }

        // Asks the add-in whether the command is enabled and checked.
        public void QueryState(int CommandID, out bool Enabled, out bool Checked)
        {
            Enabled = true;
            Checked = false;
            if (commands.TryGetValue(CommandID, out var c))
                OnCommandUI?.Invoke(c.Item1, c.Item2, ref Enabled, ref Checked);
        }

        public event EspritCommands._IAddInEvents_OnCommandEventHandler OnCommand;
        public event EspritCommands._IAddInEvents_OnCommandUIEventHandler OnCommandUI;
        public event EspritCommands._IAddInEvents_OnContextHelpEventHandler OnContextHelp;
    }
}
