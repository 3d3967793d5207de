// Stand-in for AutoCAD's .NET API (Autodesk.AutoCAD.ApplicationServices): not AutoCAD.
// Drives the open dialogs and message boxes from the script's ">" lines; a modal one the script has no line for is cancelled.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

namespace Autodesk.AutoCAD.ApplicationServices
{
    internal static partial class Dialogs
    {
        static Timer timer;
        static readonly HashSet<Form> seen = new HashSet<Form>(), acting = new HashSet<Form>();
        static readonly Dictionary<Form, int> cancels = new Dictionary<Form, int>();
        const BindingFlags Any = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;

        internal static bool Started => timer != null;
        // Mono hides a window whose painting threw, which ends a modal loop: ShowModalDialog then shows the form again.
        internal static bool PaintFailed;

        // Called by the host before anything runs, when there is a display.
        internal static void Start()
        {
            // An exception in a form's event (a paint, a click) is reported and the form goes on, as in AutoCAD.
            System.Windows.Forms.Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException);
            System.Windows.Forms.Application.ThreadException += (s, e) =>
            {
                if (e.Exception.StackTrace?.Contains("WmPaint") == true) PaintFailed = true;
                Script.WriteLine("[dialog] error: " + e.Exception.GetType().FullName + ": " + e.Exception.Message);
                Console.Error.WriteLine(e.Exception);
            };
            // Mono's file dialogs read these files of the user's; one left unreadable (by runs at once) would fail them all.
            var home = Environment.GetFolderPath(Environment.SpecialFolder.Personal);
            foreach (var file in new[] { System.IO.Path.Combine(home, ".recently-used"), System.IO.Path.Combine(home, ".mono", "mwf_config") })
                try { if (System.IO.File.Exists(file)) new System.Xml.XmlDocument().Load(file); }
                catch (System.Xml.XmlException) { System.IO.File.Delete(file); }
            timer = new Timer { Interval = 40 };
            timer.Tick += (s, e) => Tick();
            timer.Start();
        }

        static object Field(object o, string name) => o?.GetType().GetField(name, Any)?.GetValue(o)
            ?? o?.GetType().BaseType?.GetField(name, Any)?.GetValue(o);

        internal static void Announce(Form f)
        {
            if (!seen.Add(f)) return;
            if (f.GetType().Name == "MessageBoxForm") Script.WriteLine("[message] " + (f.Text.Length > 0 ? f.Text + ": " : "") + Field(f, "msgbox_text"));
            else if (Field(f, "owner") is CommonDialog) Script.WriteLine("[file dialog] " + f.Text);
            else Script.WriteLine("[dialog] " + f.Name + ": " + f.Text);
        }

        // Mono may lay a docked list box out a few pixels high, where selecting an item fails: each keeps room for three items.
        internal static void Prepare(Control c)
        {
            if (c is ListBox lb) lb.MinimumSize = new System.Drawing.Size(lb.MinimumSize.Width, Math.Max(lb.MinimumSize.Height, 3 * lb.ItemHeight + 4));
            foreach (Control k in c.Controls) Prepare(k);
            // Mono's AutoSize group box counts its docked child's bounds (already below the caption) and adds the caption again:
            // an AutoSize form holding one grows a line each layout pass until it can't be painted. Once shown, it sizes itself no more.
            if (c is Form fm && fm.AutoSize) fm.Shown += (s, e) => fm.AutoSize = false;
        }

        // At the end of the run every form shown is disposed here, not left to a finalizer.
        internal static void DisposeAll()
        {
            foreach (var f in seen.ToList()) try { f.Dispose(); } catch (Exception) { }
        }

        // Forms a command left open (modeless) are named on the output.
        internal static void AnnounceOpen()
        {
            foreach (Form f in System.Windows.Forms.Application.OpenForms) if (f.Visible) Announce(f);
        }

        static Form TopModal() => System.Windows.Forms.Application.OpenForms.Cast<Form>().LastOrDefault(f => f.Visible && f.Modal && f.IsHandleCreated);
        static Form Top() => TopModal() ?? System.Windows.Forms.Application.OpenForms.Cast<Form>().LastOrDefault(f => f.Visible);

        // A modal form waits in its own message loop: its answer comes from the script's next line. The answer is
        // carried out from that loop, not from the tick, so that a dialog it opens in turn gets its ticks.
        static void Tick()
        {
            var f = TopModal();
            // A form is answered once its Load has ended (Shown raised): a Load that pumps events must not meet a line.
            if (f == null || acting.Contains(f) || Field(f, "shown_raised") is false) return;
            if (seen.Add(f)) { seen.Remove(f); Announce(f); return; }
            acting.Add(f);
            var t = Script.Peek();
            Action act;
            if (t != null && t.StartsWith(">")) { Script.Next(); Script.WriteLine(t); act = () => Apply(f, t); }
            else { Script.WriteLine("[dialog] " + Title(f) + " closed (Cancel): the script has no line for it"); act = () => Cancel(f); }
            f.BeginInvoke((MethodInvoker)(() =>
            {
                try { act(); }
                catch (Exception ex) { Script.WriteLine("[dialog] error: " + (ex.InnerException ?? ex).Message); }
                finally { acting.Remove(f); }
            }));
        }

        static string Title(Form f) => f.GetType().Name == "MessageBoxForm" ? "message box" : string.IsNullOrEmpty(f.Name) ? f.Text : f.Name;

        // A form that refuses to close three times is disposed, so that no script waits on it.
        static void Cancel(Form f)
        {
            cancels.TryGetValue(f, out var n); cancels[f] = ++n;
            if (n > 3) { Script.WriteLine("[dialog] " + Title(f) + " refuses to close: disposed"); f.Dispose(); return; }
            if (f.CancelButton is IButtonControl b) b.PerformClick();
            if (f.Visible) { if (f.Modal) f.DialogResult = DialogResult.Cancel; else f.Close(); }
        }

        // A dialog line read while a prompt waits or at the command line: it acts on the top modal form, else on the
        // open modeless form or palette (the latest) that has the control it names.
        internal static void Apply(string line)
        {
            var parts = line.Substring(1).Trim().Split(new[] { ' ' }, 3);
            var f = TopModal() ?? System.Windows.Forms.Application.OpenForms.Cast<Form>().Where(x => x.Visible).Reverse()
                .FirstOrDefault(x => parts.Length > 1 && (Find(x, parts[1]) != null || Find(x, string.Join(" ", parts.Skip(1))) != null)) ?? Top();
            if (f == null) { Script.WriteLine("[dialog] no dialog is open for: " + line); return; }
            Announce(f);
            try { Apply(f, line); }
            catch (Exception ex) { Script.WriteLine("[dialog] error: " + (ex.InnerException ?? ex).Message); }
        }

        static void Apply(Form f, string line)
        {
            var body = line.Substring(1).Trim();
            int sp = body.IndexOf(' ');
            var verb = (sp < 0 ? body : body.Substring(0, sp)).ToLowerInvariant();
            var rest = sp < 0 ? "" : body.Substring(sp + 1).Trim();
            int sp2 = rest.IndexOf(' ');
            var name = sp2 < 0 ? rest : rest.Substring(0, sp2);
            var value = sp2 < 0 ? "" : rest.Substring(sp2 + 1);
            switch (verb)
            {
                case "close": Cancel(f); return;
                case "file": File(f, rest); return;
                case "click": Click(f, rest); return;
            }
            var o = Find(f, name);
            var c = o as Control ?? (o as ToolStripControlHost)?.Control;
            if (verb == "check" && o is ToolStripButton tb) { tb.Checked = value.Length == 0 || On(value); return; }
            if (c == null) { Script.WriteLine("[dialog] no control named " + name); return; }
            switch (verb)
            {
                case "set": Set(c, value); break;
                case "check": Check(c, value.Length == 0 || On(value)); break;
                case "pick": Pick(c, value); break;
                case "show": Show(c); break;
                case "cell":
                    var g = (DataGridView)c;
                    var parts = value.Split(new[] { ' ' }, 3);
                    var col = int.TryParse(parts[1], out var ci) ? g.Columns[ci] : g.Columns[parts[1]];
                    int row = int.Parse(parts[0]);
                    var text = parts.Length > 2 ? parts[2] : "";
                    // Typed into the cell's editor, so that the grid's end-of-edit handlers run as for a user. Typing into a
                    // bound grid's new row makes the row, but Mono's grid drops that first text: it is typed once more.
                    for (int k = g.Rows[row].IsNewRow && g.DataSource != null ? 2 : 1; k > 0; k--)
                    {
                        g.CurrentCell = g.Rows[row].Cells[col.Index];
                        if (g.BeginEdit(true) && g.EditingControl != null) { g.EditingControl.Text = text; g.EndEdit(); }
                        else g.CurrentCell.Value = text;
                    }
                    break;
                default: Script.WriteLine("[dialog] unknown dialog line: " + line); break;
            }
        }

        // What a user reads off a control: its text, a grid's rows (cells apart by " | "), a property grid's picked item.
        static void Show(Control c)
        {
            if (c is DataGridView g)
                foreach (DataGridViewRow r in g.Rows) { if (!r.IsNewRow) Script.WriteLine("[dialog] " + c.Name + " #" + r.Index + " = " + string.Join(" | ", r.Cells.Cast<DataGridViewCell>().Select(x => Convert.ToString(x.FormattedValue)))); }
            else if (c is PropertyGrid pg) Script.WriteLine("[dialog] " + c.Name + " " + pg.SelectedGridItem.Label + " = " + Convert.ToString(pg.SelectedGridItem.Value));
            else Script.WriteLine("[dialog] " + c.Name + " = " + c.Text);
        }

        static bool On(string v) => new[] { "on", "true", "yes", "1", "x" }.Contains(v.Trim().ToLowerInvariant());

        // A control or strip item by its name, else by its text (without the & of its access key).
        static object Find(Control root, string name)
        {
            return Walk(root).FirstOrDefault(o => string.Equals(NameOf(o), name, StringComparison.OrdinalIgnoreCase))
                ?? Walk(root).FirstOrDefault(o => string.Equals(TextOf(o)?.Replace("&", ""), name, StringComparison.OrdinalIgnoreCase));
        }

        static string NameOf(object o) => o is Control c ? c.Name : o is ToolStripItem i ? i.Name : (o as Menu)?.Name;
        static string TextOf(object o) => o is Control c ? c.Text : o is ToolStripItem i ? i.Text : (o as MenuItem)?.Text;

        static IEnumerable<object> Walk(Control c)
        {
            yield return c;
            if (c is ToolStrip ts) foreach (var i in Items(ts.Items)) yield return i;
            if (c.ContextMenuStrip != null) foreach (var i in Items(c.ContextMenuStrip.Items)) yield return i;
            if (c is Form fm && fm.Menu != null) foreach (var i in MenuItems(fm.Menu.MenuItems)) yield return i;
            foreach (Control k in c.Controls) foreach (var o in Walk(k)) yield return o;
        }

        static IEnumerable<object> Items(ToolStripItemCollection items)
        {
            foreach (ToolStripItem i in items)
            {
                yield return i;
                if (i is ToolStripDropDownItem d) foreach (var k in Items(d.DropDownItems)) yield return k;
            }
        }

        // A property grid's items below its root (categories and properties), in the order shown.
        static IEnumerable<GridItem> GridItems(GridItem top)
        {
            foreach (GridItem i in top.GridItems) { yield return i; foreach (var k in GridItems(i)) yield return k; }
        }

        static IEnumerable<object> MenuItems(Menu.MenuItemCollection items)
        {
            foreach (MenuItem i in items) { yield return i; foreach (var k in MenuItems(i.MenuItems)) yield return k; }
        }

        static void Click(Form f, string name)
        {
            var o = Find(f, name);
            switch (o)
            {
                case null:
                    var names = Walk(f).Where(x => x is ButtonBase || x is ToolStripItem || x is MenuItem).Select(x => string.IsNullOrEmpty(NameOf(x)) ? TextOf(x)?.Replace("&", "") : NameOf(x));
                    Script.WriteLine("[dialog] no button named " + name + " (there are: " + string.Join(", ", names) + ")"); break;
                case Control c when !c.Enabled: Script.WriteLine("[dialog] " + name + " is disabled"); break;
                // A button on a tab page not picked, as for a user, can't be clicked: the run says so instead of doing nothing.
                case Control c when c is IButtonControl && !c.Visible: Script.WriteLine("[dialog] " + name + " is not shown"); break;
                case ToolStripItem t when !t.Enabled: Script.WriteLine("[dialog] " + name + " is disabled"); break;
                case RadioButton rb: rb.PerformClick(); break;
                case IButtonControl b: b.PerformClick(); break;
                case ToolStripItem t: t.PerformClick(); break;
                case MenuItem m: m.PerformClick(); break;
                case Control c: c.GetType().GetMethod("OnClick", Any).Invoke(c, new object[] { EventArgs.Empty }); break;
            }
        }

        static void Set(Control c, string v)
        {
            switch (c)
            {
                case CheckBox cb: cb.Checked = On(v); break;
                case RadioButton rb: rb.Checked = On(v); break;
                case NumericUpDown n: n.Value = decimal.Parse(v, System.Globalization.CultureInfo.InvariantCulture); break;
                case DateTimePicker d: d.Value = DateTime.Parse(v, System.Globalization.CultureInfo.InvariantCulture); break;
                case ComboBox cb when cb.DropDownStyle == ComboBoxStyle.DropDownList: Pick(c, v); break;
                // A property grid's picked item takes the text as typed into its value box.
                case PropertyGrid pg:
                    var pd = pg.SelectedGridItem.PropertyDescriptor;
                    pd.SetValue(pg.SelectedObject, pd.Converter.ConvertFromString(null, System.Globalization.CultureInfo.InvariantCulture, v));
                    pg.Refresh(); break;
                default: c.Text = v; break;
            }
        }

        static void Check(Control c, bool on)
        {
            if (c is CheckBox cb) cb.Checked = on;
            else if (c is RadioButton rb) rb.Checked = on;
        }

        // An item by its text, or "#n" by its index from 0; a tree node by its path "a/b/c".
        static void Pick(Control c, string v)
        {
            int index = v.StartsWith("#") && int.TryParse(v.Substring(1), out var n) ? n : -1;
            int Of(IEnumerable<string> texts)
            {
                var all = texts.ToList();
                int k = index >= 0 ? index : all.FindIndex(s => string.Equals(s, v, StringComparison.OrdinalIgnoreCase));
                if (k < 0 || k >= all.Count) throw new ArgumentException(c.Name + " has no item " + v + " (it has: " + string.Join(", ", all) + ")");
                return k;
            }
            switch (c)
            {
                case ComboBox cb: cb.SelectedIndex = Of(cb.Items.Cast<object>().Select(cb.GetItemText)); break;
                case CheckedListBox cl:
                    int k = Of(cl.Items.Cast<object>().Select(cl.GetItemText));
                    cl.SelectedIndex = k; cl.SetItemChecked(k, !cl.GetItemChecked(k)); break;
                case ListBox lb:
                    int li0 = Of(lb.Items.Cast<object>().Select(lb.GetItemText));
                    // A multi-select list adds the item to its selection, or drops it when it is selected (a ctrl-click);
                    // a list not laid out yet may fail to scroll to it.
                    try { if (lb.SelectionMode == SelectionMode.One) lb.SelectedIndex = li0; else lb.SetSelected(li0, !lb.GetSelected(li0)); }
                    catch (ArgumentOutOfRangeException) { }
                    break;
                case TabControl tc:
                    int ti = tc.TabPages.Cast<TabPage>().ToList().FindIndex(p => string.Equals(p.Name, v, StringComparison.OrdinalIgnoreCase));
                    tc.SelectedIndex = ti >= 0 ? ti : Of(tc.TabPages.Cast<TabPage>().Select(p => p.Text));
                    break;
                case TreeView tv:
                    TreeNodeCollection nodes = tv.Nodes; TreeNode node = null;
                    foreach (var part in v.Split('/'))
                    {
                        node?.Expand(); // a node on the way is opened, as a user opens a branch to reach the one below
                        node = nodes.Cast<TreeNode>().FirstOrDefault(t => string.Equals(t.Text, part, StringComparison.OrdinalIgnoreCase) || string.Equals(t.Name, part, StringComparison.OrdinalIgnoreCase));
                        if (node == null) break;
                        nodes = node.Nodes;
                    }
                    if (node == null) { Script.WriteLine("[dialog] no node " + v); break; }
                    tv.SelectedNode = node;
                    tv.GetType().GetMethod("OnNodeMouseClick", Any)?.Invoke(tv, new object[] { new TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0) });
                    break;
                case DataGridView g:
                    int r = index >= 0 ? index : g.Rows.Cast<DataGridViewRow>().ToList().FindIndex(row => row.Cells.Cast<DataGridViewCell>().Any(cell => string.Equals(Convert.ToString(cell.Value), v, StringComparison.OrdinalIgnoreCase)));
                    if (r < 0 || r >= g.Rows.Count) throw new ArgumentException(c.Name + " has no row " + v);
                    g.ClearSelection();
                    var first = g.Rows[r].Cells.Cast<DataGridViewCell>().First(x => x.Visible);
                    g.CurrentCell = first; g.Rows[r].Selected = true;
                    g.GetType().GetMethod("OnCellClick", Any)?.Invoke(g, new object[] { new DataGridViewCellEventArgs(first.ColumnIndex, r) });
                    break;
                case PropertyGrid pg:
                    var top = pg.SelectedGridItem;
                    while (top?.Parent != null) top = top.Parent;
                    int gi = Of(GridItems(top).Select(i => i.Label));
                    pg.SelectedGridItem = GridItems(top).ElementAt(gi);
                    break;
                case ListView lv:
                    int li = Of(lv.Items.Cast<ListViewItem>().Select(i => i.Text));
                    foreach (ListViewItem i in lv.SelectedItems) i.Selected = false;
                    lv.Items[li].Selected = true; lv.Items[li].Focused = true;
                    if (lv.CheckBoxes) lv.Items[li].Checked = !lv.Items[li].Checked;
                    break;
                default: Script.WriteLine("[dialog] cannot pick in " + c.Name); break;
            }
        }

        // A file dialog takes the path as typed into its name box and is accepted; a folder dialog takes the folder.
        static void File(Form f, string path)
        {
            var owner = Field(f, "owner");
            path = System.IO.Path.GetFullPath(path);
            if (owner is FileDialog fd)
            {
                // The folder a file dialog opens on is the last one used (kept in the user's settings); when that folder
                // is gone no name is accepted, so the dialog is first taken to the file's folder, as a user browses there.
                var folder = System.IO.Path.GetDirectoryName(path);
                var view = Field(fd, "mwfFileView");
                var real = view?.GetType().GetProperty("CurrentRealFolder")?.GetValue(view) as string;
                if (real != null && !System.IO.Directory.Exists(real) && System.IO.Directory.Exists(folder))
                {
                    view.GetType().GetMethod("ChangeDirectory", new[] { typeof(object), typeof(string) }).Invoke(view, new object[] { null, folder });
                    // The new folder's list arrives from a thread, and then a thread draws its pictures: the drawing is
                    // stopped before the dialog closes (Mono's would reach the closed dialog and end the program).
                    var sw = System.Diagnostics.Stopwatch.StartNew();
                    while (Field(view, "thumbCreator") == null && sw.ElapsedMilliseconds < 2000) { System.Windows.Forms.Application.DoEvents(); System.Threading.Thread.Sleep(10); }
                    view.GetType().GetMethod("StopThumbnailCreation", Any)?.Invoke(view, null);
                }
                ((ComboBox)Field(fd, "fileNameComboBox")).Text = path;
                ((Button)Field(fd, "openSaveButton")).PerformClick();
            }
            else if (owner is FolderBrowserDialog)
            {
                owner.GetType().GetField("selectedPath", Any).SetValue(owner, path);
                f.DialogResult = DialogResult.OK;
            }
            else Script.WriteLine("[dialog] " + Title(f) + " is not a file dialog");
        }
    }
}
