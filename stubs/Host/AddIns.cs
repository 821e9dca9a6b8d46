// Part of the CAM host stand-in: loads the add-ins and calls them late-bound, as the host does (a
// public method found by its name and number of parameters): Show(App), Refresh() and Dispose() on
// a Commands class, OnConnection and the rest of the add-in connection contract where a class has
// it. Mono has no COM, so a class the host creates by ProgId is found by its ProgId attribute in
// the program folder's assemblies and created with Activator.CreateInstance.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Text;
using AddInDesignerObjects;

namespace CamHost
{
    public partial class AddIns
    {
        private readonly HostApplication app;
        private object current;

        public AddIns(HostApplication app)
        {
            this.app = app;
        }

        // The loaded add-ins: the object of each entry class.
        public readonly List<object> Loaded = new List<object>();

        // ASSEMBLY[:CLASS]: an assembly of the program folder (or a path) and its entry class; without
        // a class, its class named Commands or else the one with OnConnection.
        public void Load(string spec)
        {
            int colon = spec.IndexOf(':');
            string name = colon < 0 ? spec : spec.Substring(0, colon);
            string file = File.Exists(name) ? name : new[] { ".dll", ".exe", "" }.Select(x => Path.Combine(app.Path, name + x)).FirstOrDefault(File.Exists);
            if (file == null)
                throw new FileNotFoundException("No add-in assembly " + name + " in " + app.Path);
            var types = Assembly.LoadFrom(file).GetTypes();
            Type type = colon >= 0 ? types.FirstOrDefault(t => t.FullName == spec.Substring(colon + 1) || t.Name == spec.Substring(colon + 1))
                : types.FirstOrDefault(t => t.IsPublic && t.Name == "Commands") ?? types.FirstOrDefault(t => t.IsPublic && Method(t, "OnConnection", 4) != null);
            if (type == null)
                throw new MissingMemberException("No entry class " + spec + ".");
            current = Activator.CreateInstance(type);
            Loaded.Add(current);
            Connect(current);
        }

        // The add-in's entry: OnConnection (then OnStartupComplete), else Show(App).
        public void Connect(object addIn)
        {
            Array custom = new object[0];
            if (Method(addIn.GetType(), "OnConnection", 4) != null)
            {
                Call(addIn, "OnConnection", app, ext_ConnectMode.ext_cm_AfterStartup, app.HostAddIn, custom);
                Call(addIn, "OnStartupComplete", custom);
            }
            else if (Method(addIn.GetType(), "Show", 1) != null)
                Call(addIn, "Show", app);
            else
                app.HostOutputWindow.Text(addIn.GetType().FullName + " has no entry (Show or OnConnection); --call calls its methods.");
        }

        public void Refresh()
        {
            foreach (var a in Loaded)
                Call(a, "Refresh");
        }

        public void DisposeAll()
        {
            Array custom = new object[0];
            foreach (var a in Loaded)
            {
                if (Method(a.GetType(), "OnDisconnection", 2) != null)
                {
                    Call(a, "OnBeginShutdown", custom);
                    Call(a, "OnDisconnection", ext_DisconnectMode.ext_dm_HostShutdown, custom);
                }
                else
                    Call(a, "Dispose");
            }
            Loaded.Clear();
        }

        // The host's CreateObject(ProgId).
        public object Create(string progId)
        {
            foreach (var file in Directory.GetFiles(app.Path, "*.dll").Concat(Directory.GetFiles(app.Path, "*.exe")).OrderBy(f => Path.GetFileName(f).StartsWith(progId.Split('.')[0]) ? 0 : 1))
            {
                Type[] types;
                try
                {
                    types = Assembly.LoadFrom(file).GetTypes();
                }
                catch (ReflectionTypeLoadException e)
                {
                    types = e.Types.Where(t => t != null).ToArray();
                }
                catch (Exception)
                {
                    continue;
                }
                foreach (var t in types)
                {
                    ProgIdAttribute attribute;
                    try
                    {
                        attribute = (ProgIdAttribute)Attribute.GetCustomAttribute(t, typeof(ProgIdAttribute));
                    }
                    catch (Exception)
                    {
                        continue;
                    }
                    if (attribute != null && string.Equals(attribute.Value, progId, StringComparison.OrdinalIgnoreCase))
                        return current = Activator.CreateInstance(t);
                }
            }
            throw new TypeLoadException("No class has the ProgId " + progId + ".");
        }

        // A call on the add-in or object made last: "Method(arg, ...)", "Property=value" or
        // "Property". App and Document name the application and its document; text in quotes or
        // not is converted to the parameter's type. Answers what the call returned, as text.
        public string CallText(string text)
        {
            if (current == null)
                throw new InvalidOperationException("--call needs an --addin or --create before it.");
            text = text.Trim();
            int open = text.IndexOf('('), equals = text.IndexOf('=');
            if (equals > 0 && (open < 0 || equals < open))
            {
                var p = current.GetType().GetProperty(text.Substring(0, equals).Trim());
                p.SetValue(current, Convert(Arg(text.Substring(equals + 1)), p.PropertyType), null);
                return null;
            }
            if (open < 0)
                return Show(current.GetType().GetProperty(text) is PropertyInfo property ? property.GetValue(current, null) : current.GetType().GetField(text).GetValue(current));
            string name = text.Substring(0, open).Trim();
            if (!current.GetType().GetMethods().Any(m => m.Name == name))
                throw new MissingMethodException(current.GetType().FullName, name);
            var args = Split(text.Substring(open + 1, text.LastIndexOf(')') - open - 1)).Select(Arg).ToArray();
            return Show(Call(current, name, args));
        }

        private object Arg(string token)
        {
            token = token.Trim();
            if (token == "App")
                return app;
            if (token == "Document")
                return app.HostDocument;
            if (token == "NCOutputs")
                return app.HostDocument.MachineNCOutputs;
            if (token.StartsWith("App.") || token.StartsWith("Document."))
                return PathArg(token);
            if (token == "Nothing" || token == "null")
                return null;
            return token.Length >= 2 && token[0] == '"' && token[token.Length - 1] == '"' ? token.Substring(1, token.Length - 2) : token;
        }

        private static IEnumerable<string> Split(string args)
        {
            var part = new StringBuilder();
            bool quoted = false;
            foreach (char c in args)
            {
                if (c == '"')
                    quoted = !quoted;
                if (c == ',' && !quoted)
                {
                    yield return part.ToString();
                    part.Clear();
                }
                else
                    part.Append(c);
            }
            if (part.ToString().Trim().Length > 0)
                yield return part.ToString();
        }

        private static string Show(object result)
        {
            if (result is IEnumerable list && !(result is string))
                return string.Join("; ", list.Cast<object>().Select(Show));
            return System.Convert.ToString(result, CultureInfo.InvariantCulture);
        }

        private static MethodInfo Method(Type type, string name, int parameters)
        {
            return type.GetMethods().FirstOrDefault(m => m.Name == name && m.GetParameters().Length == parameters);
        }

        // Calls the public method of that name and number of parameters (optional ones left out
        // take their default) whose parameters take the arguments. Nothing happens when there is none.
        public static object Call(object target, string name, params object[] args)
        {
            foreach (var m in target.GetType().GetMethods().Where(m => m.Name == name && m.GetParameters().Length >= args.Length
                && m.GetParameters().Skip(args.Length).All(p => p.IsOptional)).OrderBy(m => m.GetParameters().Length))
            {
                object[] converted;
                try
                {
                    converted = m.GetParameters().Select((p, i) => i < args.Length ? Convert(args[i], p.ParameterType) : Type.Missing).ToArray();
                }
                catch (Exception e) when (e is FormatException || e is InvalidCastException || e is ArgumentException || e is OverflowException)
                {
                    continue;
                }
                try
                {
                    return m.Invoke(target, converted);
                }
                catch (TargetInvocationException e)
                {
                    throw e.InnerException;
                }
            }
            if (args.Length > 0)
                throw new MissingMethodException(target.GetType().FullName, name);
            return null;
        }

        private static object Convert(object value, Type type)
        {
            if (type.IsByRef)
                type = type.GetElementType();
            if (value == null || type.IsInstanceOfType(value))
                return value;
            if (!(value is string s))
                throw new InvalidCastException();
            if (type.IsEnum)
                return Enum.Parse(type, s, true);
            return System.Convert.ChangeType(s, type, CultureInfo.InvariantCulture);
        }
    }
}
