// Stand-in for the VBA extensibility objects (Microsoft.Vbe.Interop) of the CAM host's macro host:
// the VBE with its projects, their references (type libraries) and components, and the code module
// of a component as lines of text. They are views of the APC host's projects (Apc.cs).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;

namespace Microsoft.Vbe.Interop
{
    public enum vbext_ProjectProtection
    {
        vbext_pp_none,
        vbext_pp_locked
    }

    public class VBE
    {
        private readonly MSAPC.Apc apc;

        internal VBE(MSAPC.Apc apc)
        {
            this.apc = apc;
        }

        public VBProjects VBProjects => new VBProjects(apc.Projects.Items.Select(p => p.VBProject).ToList());
    }

    public class VBProjects : IEnumerable
    {
        private readonly List<VBProject> items;

        internal VBProjects(List<VBProject> items)
        {
            this.items = items;
        }

        public int Count => items.Count;

        public VBProject this[object Index] => MSAPC.Lookup.Get(items, Index, p => p.Name, "project");

        public IEnumerator GetEnumerator() => items.ToArray().GetEnumerator();
    }

    public class VBProject
    {
        private readonly MSAPC.Project project;

        internal VBProject(MSAPC.Project project)
        {
            this.project = project;
            References = new References(project);
        }

        public string Name => project.Name;
        public References References { get; }

        // The stand-in keeps no passwords: no project is locked.
        public vbext_ProjectProtection Protection => vbext_ProjectProtection.vbext_pp_none;

        public VBComponents VBComponents => new VBComponents(project.ProjectItems.Items.Select(i => new VBComponent(i)).ToList());
    }

    public class VBComponents : IEnumerable
    {
        private readonly List<VBComponent> items;

        internal VBComponents(List<VBComponent> items)
        {
            this.items = items;
        }

        public int Count => items.Count;

        public IEnumerator GetEnumerator() => items.ToArray().GetEnumerator();
    }

    public class VBComponent
    {
        private readonly MSAPC.ProjectItem item;

        internal VBComponent(MSAPC.ProjectItem item)
        {
            this.item = item;
        }

        public string Name => item.Name;
        public CodeModule CodeModule => item.CodeModule;
    }

    // The code of one module, as lines numbered from 1.
    public class CodeModule
    {
        private readonly MSAPC.Project project;
        private readonly List<string> lines = new List<string>();

        internal CodeModule(MSAPC.Project project)
        {
            this.project = project;
        }

        public int CountOfLines => lines.Count;

        // The lines before the first procedure, less the blank ones at their end.
        public int CountOfDeclarationLines
        {
            get
            {
                int n = MSAPC.Procedures.FirstLine(this) - 1;
                while (n > 0 && lines[n - 1].Trim().Length == 0)
                    n--;
                return n;
            }
        }

        public string Lines(int StartLine, int Count)
        {
            Check(StartLine, Count);
            return string.Join("\r\n", lines.Skip(StartLine - 1).Take(Count));
        }

        public void DeleteLines(int StartLine, int Count = 1)
        {
            Check(StartLine, Count);
            lines.RemoveRange(StartLine - 1, Count);
            project.Version++;
        }

        internal void AppendLines(IEnumerable<string> text)
        {
            lines.AddRange(text);
            project.Version++;
        }

        private void Check(int start, int count)
        {
            if (start < 1 || count < 0 || start - 1 + count > lines.Count)
                throw new COMException("Invalid procedure call or argument: lines " + start + " to " + (start + count - 1));
        }
    }

    public class References : IEnumerable
    {
        private readonly MSAPC.Project project;
        internal readonly List<Reference> Items = new List<Reference>();

        // A new project refers to the VBA library, the host's own object library and OLE automation
        // (which the host's assembly declares too).
        internal References(MSAPC.Project project)
        {
            this.project = project;
            var host = project.Apc.AppObject.GetType().Assembly.Location;
            Items.Add(new Reference("VBA", typeof(Microsoft.VisualBasic.Interaction).Assembly.Location));
            Items.Add(new Reference(project.Apc.AppObject.GetType().Assembly.GetName().Name, host));
            Items.Add(new Reference("stdole", host));
        }

        public int Count => Items.Count;

        public Reference this[object Index] => MSAPC.Lookup.Get(Items, Index, r => r.Name, "reference");

        // Adds the type library registered under the GUID: an assembly of the host's folder that is
        // exposed to COM under that GUID (its assembly Guid attribute). One that isn't there fails,
        // as an unregistered library does.
        public Reference AddFromGuid(string Guid, int Major, int Minor)
        {
            var path = MSAPC.TypeLibraries.Find(project.Apc.HostFolder, new Guid(Guid));
            if (path == null)
                throw new COMException("Object library not registered: " + Guid + " " + Major + "." + Minor);
            var reference = new Reference(System.IO.Path.GetFileNameWithoutExtension(path), path);
            Items.Add(reference);
            project.Version++;
            return reference;
        }

        public IEnumerator GetEnumerator() => Items.ToArray().GetEnumerator();
    }

    public class Reference
    {
        internal Reference(string name, string fullPath)
        {
            Name = name;
            FullPath = fullPath;
        }

        public string Name { get; }
        public string FullPath { get; }
    }
}
