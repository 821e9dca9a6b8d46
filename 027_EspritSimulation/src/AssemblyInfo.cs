using System.Reflection;
using System.Runtime.CompilerServices;

[assembly: AssemblyVersionAttribute("2.0.0.0")]
