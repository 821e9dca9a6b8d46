// Part of the stand-in for the CAM host's VBA: runs a procedure of a project by handing the code of
// all its modules on to the Visual Basic compiler (Microsoft.CodeAnalysis.VisualBasic), compiled
// against the project's references (the host's assemblies), and calling the compiled procedure. The
// VBA engine is not rebuilt: code that is not valid Visual Basic .NET does not compile, and the run
// fails with the compile error, as a VBA compile error comes back to the caller. Only the statement
// forms that the compiler itself names as VBA's own (Set or Let before an assignment, the Variant
// type, a line number without its colon) are first written in their .NET form.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Reflection.Metadata;
using System.Reflection.PortableExecutable;
using System.Runtime.ExceptionServices;
using System.Runtime.InteropServices;
using System.Text;
using Microsoft.CodeAnalysis;
using Microsoft.CodeAnalysis.VisualBasic;

namespace MSAPC
{
    internal static class Compiler
    {
        internal class Compiled
        {
            internal int Version;
            internal Assembly Assembly;
        }

        // The module that shows the application object's members as globals.
        private const string GlobalsModule = "_ApcAppObject";
        // The compiler's errors for VBA's statement forms: a numbered line, Variant, Set/Let.
        private const string NumberedLine = "BC30801", VariantType = "BC30804", SetOrLet = "BC30807";
        // VBA continues a line only after " _": Visual Basic 9, before the implicit line continuation.
        private static readonly VisualBasicParseOptions Vba = new VisualBasicParseOptions(LanguageVersion.VisualBasic9);
        private static readonly System.Text.RegularExpressions.Regex LabelAfterNumber = new System.Text.RegularExpressions.Regex(@"^[ \t]+[A-Za-z_]\w*:(?!=)");

        internal static object Run(Project project, ProjectItem item, string name, object[] args)
        {
            if (project.Compiled == null || project.Compiled.Version != project.Version)
                project.Compiled = new Compiled { Version = project.Version, Assembly = Compile(project) };
            var method = project.Compiled.Assembly.GetType(item.Name, false, true)?
                .GetMethods(BindingFlags.Public | BindingFlags.Static)
                .FirstOrDefault(m => string.Equals(m.Name, name, StringComparison.OrdinalIgnoreCase) && m.GetParameters().Length == args.Length);
            if (method == null)
                throw new COMException("The macro '" + name + "' cannot be found.");
            try
            {
                return method.Invoke(null, args);
            }
            catch (TargetInvocationException e)
            {
                ExceptionDispatchInfo.Capture(e.InnerException).Throw();
                throw;
            }
        }

        private static Assembly Compile(Project project)
        {
            var trees = new List<SyntaxTree>();
            var modules = new Dictionary<SyntaxTree, Tuple<string, int>>();
            foreach (var item in project.ProjectItems.Items)
            {
                var module = item.CodeModule;
                var lines = Enumerable.Range(1, module.CountOfLines).Select(i => module.Lines(i, 1)).ToList();
                // Option statements stand before the module in .NET; each keeps its line as a blank one.
                var options = lines.Where(IsOption).ToList();
                var text = string.Join("\r\n", options.Concat(new[] { "Public Module [" + item.Name + "]" })
                    .Concat(lines.Select(l => IsOption(l) ? "" : l)).Concat(new[] { "End Module" }));
                var tree = ToDotNet(text);
                trees.Add(tree);
                modules[tree] = Tuple.Create(item.Name, options.Count + 1);
            }
            trees.Add(VisualBasicSyntaxTree.ParseText(Globals(project.Apc.AppObject), Vba));

            var references = project.VBProject.References.Items;
            var paths = references.Select(r => r.FullPath).ToList();
            var framework = Path.GetDirectoryName(typeof(object).Assembly.Location);
            paths.AddRange(new[] { "mscorlib.dll", "System.dll", "System.Core.dll" }.Select(f => Path.Combine(framework, f)));
            // What the libraries' own declarations refer to (a type in a member's signature).
            foreach (var path in paths.ToList())
                foreach (var name in Assembly.LoadFrom(path).GetReferencedAssemblies())
                    try { paths.Add(Assembly.Load(name).Location); } catch (IOException) { }

            var imports = new List<GlobalImport> { GlobalImport.Parse("Microsoft.VisualBasic") };
            imports.AddRange(LibraryNames(references.Skip(3)));
            var options2 = new VisualBasicCompilationOptions(OutputKind.DynamicallyLinkedLibrary,
                globalImports: imports, optionStrict: OptionStrict.Off, optionExplicit: false, optionInfer: false, optionCompareText: false);
            var compilation = VisualBasicCompilation.Create(project.Name + "_" + project.Version + "_" + Guid.NewGuid().ToString("N"), trees,
                paths.Where(p => !string.IsNullOrEmpty(p)).Distinct(StringComparer.OrdinalIgnoreCase).Select(p => MetadataReference.CreateFromFile(p)), options2);
            using (var stream = new MemoryStream())
            {
                var result = compilation.Emit(stream);
                var error = result.Diagnostics.FirstOrDefault(d => d.Severity == DiagnosticSeverity.Error);
                if (error != null)
                {
                    var where = "";
                    if (error.Location.SourceTree != null && modules.TryGetValue(error.Location.SourceTree, out var module))
                        where = " in module " + module.Item1 + ", line " + (error.Location.GetLineSpan().StartLinePosition.Line + 1 - module.Item2);
                    throw new COMException("Compile error" + where + ": " + error.GetMessage(CultureInfo.InvariantCulture));
                }
                var assembly = Assembly.Load(stream.ToArray());
                assembly.GetType(GlobalsModule).GetField("AppObject", BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Static)
                    .SetValue(null, project.Apc.AppObject);
                return assembly;
            }
        }

        private static bool IsOption(string line) => line.TrimStart().StartsWith("Option ", StringComparison.OrdinalIgnoreCase);

        // Writes VBA's own statement forms, where the compiler names them, in their .NET form.
        private static SyntaxTree ToDotNet(string text)
        {
            for (int pass = 0; pass < 4; pass++)
            {
                var tree = VisualBasicSyntaxTree.ParseText(text, Vba);
                var found = tree.GetDiagnostics().Where(d => d.Id == NumberedLine || d.Id == VariantType || d.Id == SetOrLet)
                    .GroupBy(d => d.Location.SourceSpan.Start).Select(g => g.First()).OrderByDescending(d => d.Location.SourceSpan.Start).ToList();
                if (found.Count == 0)
                    return tree;
                var sb = new StringBuilder(text);
                foreach (var d in found)
                {
                    var span = d.Location.SourceSpan;
                    if (d.Id == NumberedLine)
                    {
                        int end = span.Start;
                        while (end < text.Length && char.IsDigit(text[end]))
                            end++;
                        // .NET takes one label a line: a number before a named label (a line
                        // that holds no statement of its own) is left out.
                        if (LabelAfterNumber.IsMatch(text.Substring(end)))
                            sb.Remove(span.Start, end - span.Start).Insert(span.Start, new string(' ', end - span.Start));
                        else
                            sb.Insert(end, ":");
                    }
                    else if (d.Id == VariantType)
                        sb.Remove(span.Start, span.Length).Insert(span.Start, "Object");
                    else
                        sb.Remove(span.Start, span.Length);
                }
                text = sb.ToString();
            }
            return VisualBasicSyntaxTree.ParseText(text, Vba);
        }

        // The application object's properties, as globals of the code.
        private static string Globals(object app)
        {
            var sb = new StringBuilder("Friend Module " + GlobalsModule + "\r\n    Friend AppObject As Object\r\n");
            var names = app.GetType().GetInterfaces().SelectMany(i => i.GetProperties())
                .Where(p => p.CanRead && p.GetIndexParameters().Length == 0).Select(p => p.Name).Distinct(StringComparer.OrdinalIgnoreCase);
            foreach (var name in names)
                sb.Append("    Friend ReadOnly Property [" + name + "] As Object\r\n        Get\r\n            Return AppObject.[" + name +
                          "]\r\n        End Get\r\n    End Property\r\n");
            return sb.Append("End Module\r\n").ToString();
        }

        // A type library exported from an assembly is named after the assembly its COM classes were
        // registered from (their ProgId's first parts, dots written as underscores); the code calls
        // its classes by that name.
        private static IEnumerable<GlobalImport> LibraryNames(IEnumerable<Microsoft.Vbe.Interop.Reference> references)
        {
            var seen = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            foreach (var reference in references)
                foreach (var type in Assembly.LoadFrom(reference.FullPath).GetExportedTypes())
                {
                    var progId = type.GetCustomAttribute<ProgIdAttribute>()?.Value;
                    if (progId == null || progId.LastIndexOf('.') < 1 || string.IsNullOrEmpty(type.Namespace))
                        continue;
                    var library = progId.Substring(0, progId.LastIndexOf('.')).Replace('.', '_');
                    if (library != type.Namespace && seen.Add(library))
                        yield return GlobalImport.Parse(library + " = " + type.Namespace);
                }
        }
    }

    // The type libraries registered on this machine: under Mono there is no COM registration, so a
    // library is an assembly of the host's folder exposed to COM, registered under its assembly Guid.
    internal static class TypeLibraries
    {
        private static readonly Dictionary<string, Dictionary<Guid, string>> Folders = new Dictionary<string, Dictionary<Guid, string>>();

        internal static string Find(string folder, Guid libraryId)
        {
            lock (Folders)
            {
                if (!Folders.TryGetValue(folder, out var map))
                    Folders[folder] = map = Scan(folder);
                return map.TryGetValue(libraryId, out var path) ? path : null;
            }
        }

        private static Dictionary<Guid, string> Scan(string folder)
        {
            var map = new Dictionary<Guid, string>();
            foreach (var file in Directory.GetFiles(folder, "*.dll"))
            {
                try
                {
                    using (var pe = new PEReader(File.OpenRead(file)))
                    {
                        if (!pe.HasMetadata)
                            continue;
                        var md = pe.GetMetadataReader();
                        if (!md.IsAssembly)
                            continue;
                        foreach (var handle in md.GetAssemblyDefinition().GetCustomAttributes())
                        {
                            var attribute = md.GetCustomAttribute(handle);
                            if (attribute.Constructor.Kind != HandleKind.MemberReference)
                                continue;
                            var parent = md.GetMemberReference((MemberReferenceHandle)attribute.Constructor).Parent;
                            if (parent.Kind != HandleKind.TypeReference)
                                continue;
                            var type = md.GetTypeReference((TypeReferenceHandle)parent);
                            if (md.GetString(type.Namespace) != "System.Runtime.InteropServices" || md.GetString(type.Name) != "GuidAttribute")
                                continue;
                            var blob = md.GetBlobReader(attribute.Value);
                            blob.ReadUInt16();
                            if (Guid.TryParse(blob.ReadSerializedString(), out var guid))
                                map[guid] = file;
                        }
                    }
                }
                catch (BadImageFormatException)
                {
                }
            }
            return map;
        }
    }
}
