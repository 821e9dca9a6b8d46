// Stand-in for the CAM host's APC host (MSAPC): the macro host of the host's application, holding
// its VBA projects, their code modules (project items) and the procedures in them, and running a
// procedure. The VBA engine itself is not rebuilt: a run hands the project's code on to the Visual
// Basic compiler (Compiler.cs). The modules' code is kept as lines of text (Vbe.cs, CodeModule).
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Text.RegularExpressions;

namespace MSAPC
{
    public enum AxProjectFlag
    {
        axProjectNormal,
        axProjectHidden
    }

    // The macro host of one application. The application object's members are the globals of the
    // projects' code, as the host's VBA shows them.
    public class Apc
    {
        public Apc(object AppObject)
        {
            this.AppObject = AppObject;
            Projects = new Projects(this);
            VBE = new Microsoft.Vbe.Interop.VBE(this);
        }

        public object AppObject { get; }
        public Projects Projects { get; }
        public Microsoft.Vbe.Interop.VBE VBE { get; }

        // The host's folder: where its type libraries (assemblies) are installed.
        internal string HostFolder => Path.GetDirectoryName(AppObject.GetType().Assembly.Location);
    }

    public class Projects : IEnumerable
    {
        private readonly Apc apc;
        internal readonly List<Project> Items = new List<Project>();

        internal Projects(Apc apc)
        {
            this.apc = apc;
        }

        public int Count => Items.Count;

        public Project this[object Index] => Lookup.Get(Items, Index, p => p.Name, "project");

        public Project Add(AxProjectFlag Flags, string Name)
        {
            var project = new Project(apc, Name, Flags);
            Items.Add(project);
            return project;
        }

        public IEnumerator GetEnumerator() => Items.ToArray().GetEnumerator();
    }

    public class Project
    {
        internal Project(Apc apc, string name, AxProjectFlag flags)
        {
            Apc = apc;
            Name = name;
            Flags = flags;
            ProjectItems = new ProjectItems(this);
            VBProject = new Microsoft.Vbe.Interop.VBProject(this);
        }

        internal Apc Apc { get; }
        internal Microsoft.Vbe.Interop.VBProject VBProject { get; }
        // Counts the changes to the project's code; a run compiles again after a change.
        internal int Version;
        internal Compiler.Compiled Compiled;

        public string Name { get; set; }
        public AxProjectFlag Flags { get; }
        public ProjectItems ProjectItems { get; }

        // The project leaves its host. The stand-in keeps no project files, so there is nothing to save.
        public void Close(bool SaveChanges)
        {
            Apc.Projects.Items.Remove(this);
        }
    }

    public class ProjectItems : IEnumerable
    {
        private readonly Project project;
        internal readonly List<ProjectItem> Items = new List<ProjectItem>();

        internal ProjectItems(Project project)
        {
            this.project = project;
        }

        public int Count => Items.Count;

        // By name (case ignored) or position from 1; a name the project lacks throws.
        public ProjectItem this[object Index] => Lookup.Get(Items, Index, i => i.Name, "module");

        public ProjectItem AddCodeModule(string Name)
        {
            if (Lookup.Find(Items, Name, i => i.Name) != null)
                throw new COMException("Name conflicts with existing module: " + Name);
            var item = new ProjectItem(project, Name);
            Items.Add(item);
            project.Version++;
            return item;
        }

        public IEnumerator GetEnumerator() => Items.ToArray().GetEnumerator();
    }

    // One code module of a project.
    public class ProjectItem
    {
        internal ProjectItem(Project project, string name)
        {
            Project = project;
            Name = name;
            CodeModule = new Microsoft.Vbe.Interop.CodeModule(project);
        }

        internal Project Project { get; }
        internal Microsoft.Vbe.Interop.CodeModule CodeModule { get; }

        public string Name { get; }
        public Procedures Procedures => new Procedures(CodeModule);

        public void Delete()
        {
            Project.ProjectItems.Items.Remove(this);
            Project.Version++;
        }

        // Appends the code of a text file (a module export's "Attribute VB_" header lines are not code).
        public void AppendTextFromFile(string FileName)
        {
            var text = File.ReadAllText(FileName, Encoding.Default);
            var lines = Regex.Split(text, "\r\n|\r|\n").Where(l => !l.TrimStart().StartsWith("Attribute VB_", StringComparison.OrdinalIgnoreCase));
            CodeModule.AppendLines(lines);
        }

        // Runs a procedure of this module and returns its value. Args: Nothing, one argument, or an array of them.
        public object Run(string Name, object Args)
        {
            object[] args = Args == null ? new object[0] : Args as object[] ?? new[] { Args };
            return Compiler.Run(Project, this, Name, args);
        }
    }

    // The procedures of a module, in the order of its code.
    public class Procedures : IEnumerable
    {
        private static readonly Regex Start = new Regex(@"^\s*(?:\d+:?\s+)?(?:(?:Public|Private|Friend|Static)\s+)*(?:Sub|Function|Property\s+(?:Get|Let|Set))\s+(\w+)", RegexOptions.IgnoreCase);
        private static readonly Regex End = new Regex(@"^\s*(?:\d+:?\s+)?End\s+(?:Sub|Function|Property)\b", RegexOptions.IgnoreCase);
        private readonly List<Procedure> items = new List<Procedure>();

        internal Procedures(Microsoft.Vbe.Interop.CodeModule module)
        {
            Procedure open = null;
            for (int i = 1; i <= module.CountOfLines; i++)
            {
                var line = module.Lines(i, 1);
                Match m;
                if (open == null && (m = Start.Match(line)).Success)
                    open = new Procedure(module, m.Groups[1].Value, i);
                else if (open != null && End.IsMatch(line))
                {
                    open.LastLine = i;
                    items.Add(open);
                    open = null;
                }
            }
        }

        internal static int FirstLine(Microsoft.Vbe.Interop.CodeModule module)
        {
            for (int i = 1; i <= module.CountOfLines; i++)
                if (Start.IsMatch(module.Lines(i, 1)))
                    return i;
            return module.CountOfLines + 1;
        }

        public int Count => items.Count;

        public Procedure this[object Index] => Lookup.Get(items, Index, p => p.Name, "procedure");

        public IEnumerator GetEnumerator() => items.ToArray().GetEnumerator();
    }

    public class Procedure
    {
        private readonly Microsoft.Vbe.Interop.CodeModule module;
        internal int FirstLine;
        internal int LastLine;

        internal Procedure(Microsoft.Vbe.Interop.CodeModule module, string name, int firstLine)
        {
            this.module = module;
            Name = name;
            FirstLine = firstLine;
        }

        public string Name { get; }

        // Removes the procedure's lines from its module.
        public void Delete()
        {
            module.DeleteLines(FirstLine, LastLine - FirstLine + 1);
        }
    }

    internal static class Lookup
    {
        // An index is a name (case ignored) or a position from 1.
        internal static T Find<T>(List<T> items, object index, Func<T, string> name) where T : class
        {
            if (index is string s)
                return items.FirstOrDefault(i => string.Equals(name(i), s, StringComparison.OrdinalIgnoreCase));
            int n = Convert.ToInt32(index);
            return n >= 1 && n <= items.Count ? items[n - 1] : null;
        }

        internal static T Get<T>(List<T> items, object index, Func<T, string> name, string what) where T : class
        {
            return Find(items, index, name) ?? throw new COMException("Subscript out of range: no " + what + " " + index);
        }
    }
}
