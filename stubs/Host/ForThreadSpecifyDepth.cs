// Part of the CAM host stand-in: the host's `New CLASS(args)` for a dialog class that it creates
// itself with its parameters, as it does 024's thread depth dialog (`New MainForm(params)`), which
// has no ProgId and no launcher of its own. `--new ASSEMBLY:CLASS[(args)]`: the class of an assembly
// of the program folder, made with the constructor that takes the arguments; `Object` names the
// object made before it (e.g. the parameters object the calls have filled). The new object is the
// one the next `--call`s reach.
using System;
using System.Linq;

namespace CamHost
{
    public partial class AddIns
    {
        public object New(string spec)
        {
            int open = spec.IndexOf('(');
            string name = open < 0 ? spec : spec.Substring(0, open);
            var args = open < 0 ? new object[0]
                : Split(spec.Substring(open + 1, spec.LastIndexOf(')') - open - 1)).Select(a => a.Trim() == "Object" ? current : Arg(a)).ToArray();
            int colon = name.IndexOf(':');
            if (colon < 0)
                throw new ArgumentException("--new needs ASSEMBLY:CLASS.");
            string file = new[] { ".dll", ".exe" }.Select(x => System.IO.Path.Combine(app.Path, name.Substring(0, colon) + x)).FirstOrDefault(System.IO.File.Exists)
                ?? throw new System.IO.FileNotFoundException("No assembly " + name.Substring(0, colon) + " in " + app.Path);
            string cls = name.Substring(colon + 1).Trim();
            Type type = System.Reflection.Assembly.LoadFrom(file).GetTypes().FirstOrDefault(t => t.FullName == cls || t.Name == cls)
                ?? throw new MissingMemberException("No class " + cls + " in " + file + ".");
            foreach (var c in type.GetConstructors().Where(c => c.GetParameters().Length == args.Length))
            {
                object[] converted;
                try
                {
                    converted = c.GetParameters().Select((p, i) => Convert(args[i], p.ParameterType)).ToArray();
                }
                catch (Exception e) when (e is FormatException || e is InvalidCastException || e is ArgumentException || e is OverflowException)
                {
                    continue;
                }
                return current = c.Invoke(converted);
            }
            throw new MissingMethodException(type.FullName, ".ctor");
        }
    }
}
