// Part of the CAM host stand-in, what the technology editor's starts (023) pass: an argument that
// names an object of the application or its document by a path of properties and indexes, e.g.
// Document.Operations(19).Technology or Document.Tools(EM10), as the host hands its objects in.
using System;
using System.Collections.Generic;
using System.Reflection;

namespace CamHost
{
    public partial class AddIns
    {
        private object PathArg(string token)
        {
            var parts = new List<string>();
            int depth = 0, start = 0;
            for (int i = 0; i < token.Length; i++)
            {
                if (token[i] == '(') depth++;
                else if (token[i] == ')') depth--;
                else if (token[i] == '.' && depth == 0)
                {
                    parts.Add(token.Substring(start, i - start));
                    start = i + 1;
                }
            }
            parts.Add(token.Substring(start));
            object current = parts[0] == "App" ? (object)app : app.HostDocument;
            foreach (var part in parts.GetRange(1, parts.Count - 1))
            {
                int open = part.IndexOf('(');
                string name = open < 0 ? part : part.Substring(0, open);
                var args = open < 0 ? new object[0] : new object[] { part.Substring(open + 1, part.LastIndexOf(')') - open - 1).Trim() };
                var property = current.GetType().GetProperty(name, BindingFlags.Public | BindingFlags.Instance, null, null, Type.EmptyTypes, null);
                if (property != null)
                {
                    current = property.GetValue(current, null);
                    if (args.Length > 0)
                        current = Call(current, "get_Item", args);
                }
                else
                    current = Call(current, name, args);
                if (current == null)
                    throw new ArgumentException("Nothing at " + part + " of " + token + ".");
            }
            return current;
        }
    }
}
