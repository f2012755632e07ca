// Stand-in for ExpTreeLib, a shell folder tree control that is not served: CShItem (a folder or
// file path) and ExpTree, a UserControl holding a TreeView of the real folders under RootItem,
// expanded on demand. Like the shell it also shows archive files (*.amz, *.zip) under their folder.
using System;
using System.IO;
using System.Windows.Forms;

namespace ExpTreeLib
{
    /// <summary>
    /// Builds the tree from file-system paths only, through System.IO. Each folder node gets one
    /// untagged placeholder child, which is replaced by its real children on first expansion.
    /// Selecting a node raises ExpTreeNodeSelected with the path kept in that node's Tag. Unlike
    /// ExpTreeLib, whose CShItem wraps shell namespace items, this stub has no virtual folders, and
    /// it shows an archive only by its .amz or .zip extension.
    /// </summary>
    public class CShItem
    {
        public CShItem(string path) { Path = path; }
        public string Path { get; private set; }
    }

    public delegate void ExpTreeNodeSelectedEventHandler(string SelPath, CShItem Item);

    public class ExpTree : UserControl
    {
        readonly TreeView tree = new TreeView { Dock = DockStyle.Fill, HideSelection = false };
        CShItem root;
        bool quiet;

        public ExpTree()
        {
            EnableEventPost = true;
            Controls.Add(tree);
            tree.BeforeExpand += (s, e) => Fill(e.Node);
            tree.AfterSelect += (s, e) =>
            {
                if (EnableEventPost && !quiet && ExpTreeNodeSelected != null)
                    ExpTreeNodeSelected(NodeToPath(e.Node), new CShItem(NodeToPath(e.Node)));
            };
            // Drops land on the tree inside; the program handles them on this control.
            tree.DragEnter += (s, e) => OnDragEnter(e);
            tree.DragOver += (s, e) => OnDragOver(e);
            tree.DragDrop += (s, e) => OnDragDrop(e);
            tree.DragLeave += (s, e) => OnDragLeave(e);
        }

        public event ExpTreeNodeSelectedEventHandler ExpTreeNodeSelected;
        public bool EnableEventPost { get; set; }
        public TreeView TreeView { get { return tree; } }
        public TreeNode SelectedNode { get { return tree.SelectedNode; } set { tree.SelectedNode = value; } }
        public TreeNode GetNodeAt(int x, int y) { return tree.GetNodeAt(x, y); }
        public string NodeToPath(TreeNode node) { return node == null ? "" : (string)node.Tag ?? ""; }

        public override bool AllowDrop { get { return base.AllowDrop; } set { base.AllowDrop = value; tree.AllowDrop = value; } }

        public CShItem RootItem { get { return root; } set { root = value; RefreshTree(); } }

        // Rebuilds the tree from the disk, keeping the selected folder selected.
        public void RefreshTree()
        {
            string sel = SelectPath;
            tree.BeginUpdate();
            tree.Nodes.Clear();
            if (root != null)
            {
                TreeNode n = MakeNode(Normalize(root.Path));
                tree.Nodes.Add(n);
                n.Expand();
            }
            tree.EndUpdate();
            quiet = true;
            try { if (sel != "") SelectPath = sel; } finally { quiet = false; }
        }

        // The selected node's path; set: expands down to that path's node and selects it.
        public string SelectPath
        {
            get { return NodeToPath(tree.SelectedNode); }
            set
            {
                if (tree.Nodes.Count == 0 || string.IsNullOrEmpty(value)) return;
                string target = Normalize(value);
                TreeNode node = tree.Nodes[0];
                string at = NodeToPath(node);
                if (!string.Equals(target, at, StringComparison.OrdinalIgnoreCase))
                {
                    string prefix = at.EndsWith(Path.DirectorySeparatorChar.ToString()) ? at : at + Path.DirectorySeparatorChar;
                    if (!target.StartsWith(prefix, StringComparison.OrdinalIgnoreCase)) return;
                    foreach (string part in target.Substring(prefix.Length).Split(Path.DirectorySeparatorChar))
                    {
                        Fill(node);
                        TreeNode next = null;
                        foreach (TreeNode c in node.Nodes)
                            if (c.Text == part || (next == null && string.Equals(c.Text, part, StringComparison.OrdinalIgnoreCase))) next = c;
                        if (next == null) return;
                        node = next;
                    }
                }
                if (node.Parent != null) node.Parent.Expand();
                tree.SelectedNode = node;
            }
        }

        static string Normalize(string path)
        {
            if (Path.DirectorySeparatorChar == '/') path = path.Replace('\\', '/');
            path = Path.GetFullPath(path);
            string rootPart = Path.GetPathRoot(path);
            return path.Length > rootPart.Length ? path.TrimEnd(Path.DirectorySeparatorChar) : path;
        }

        static bool IsArchive(string file)
        {
            string ext = Path.GetExtension(file).ToLowerInvariant();
            return ext == ".amz" || ext == ".zip";
        }

        static TreeNode MakeNode(string path)
        {
            string name = Path.GetFileName(path);
            TreeNode n = new TreeNode(name == "" ? path : name) { Tag = path };
            if (Directory.Exists(path))
            {
                try
                {
                    foreach (string e in Directory.EnumerateFileSystemEntries(path))
                        if (Directory.Exists(e) || IsArchive(e)) { n.Nodes.Add(new TreeNode()); break; }
                }
                catch (UnauthorizedAccessException) { }
                catch (IOException) { }
            }
            return n;
        }

        // Fills a node's children on first expansion (a placeholder child has no Tag).
        static void Fill(TreeNode node)
        {
            if (node.Nodes.Count != 1 || node.Nodes[0].Tag != null) return;
            node.Nodes.Clear();
            string path = (string)node.Tag;
            try
            {
                string[] dirs = Directory.GetDirectories(path);
                Array.Sort(dirs, StringComparer.OrdinalIgnoreCase);
                foreach (string d in dirs) node.Nodes.Add(MakeNode(d));
                string[] files = Directory.GetFiles(path);
                Array.Sort(files, StringComparer.OrdinalIgnoreCase);
                foreach (string f in files) if (IsArchive(f)) node.Nodes.Add(MakeNode(f));
            }
            catch (UnauthorizedAccessException) { }
            catch (IOException) { }
        }
    }
}
