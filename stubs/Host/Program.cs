// Stand-in for the CAM host program: it plays the host's part and no more. It writes what the
// host's installer would have written to the registry, creates the stand-in application
// (stubs/Interop, namespace CamHost), opens a document of its own XML format, shows the main
// window, loads the add-ins named on the command line and calls them as the host does.
//   mono bin/Host.exe [--document FILE.xml] [--addin ASSEMBLY[:CLASS]]... [--create PROGID]...
//                     [--call "Method(args)" | --call "Property=value"]...
using System;
using System.Collections.Generic;

namespace CamHost
{
    internal static class Program
    {
        private const string Usage = "mono Host.exe [--document FILE.xml] [--addin ASSEMBLY[:CLASS]]... [--create PROGID]... [--new ASSEMBLY:CLASS(args)]... [--call \"Method(args)\"]...";

        [STAThread]
        private static int Main(string[] args)
        {
            string document = null;
            var actions = new List<KeyValuePair<string, string>>();
            for (int i = 0; i < args.Length; i += 2)
            {
                string option = args[i];
                if (i + 1 >= args.Length || Array.IndexOf(new[] { "--document", "--addin", "--create", "--new", "--call" }, option) < 0)
                {
                    Console.Error.WriteLine("Usage: " + Usage);
                    return 2;
                }
                if (option == "--document")
                    document = args[i + 1];
                else
                    actions.Add(new KeyValuePair<string, string>(option, args[i + 1]));
            }
            var app = new HostApplication();
            app.HostOutputWindow.Written += Console.WriteLine;
            string installed = Install.Write(app.Path);
            System.Windows.Forms.Application.EnableVisualStyles();
            var form = new MainForm(app, document, actions);
            app.HostOutputWindow.Text(installed);
            System.Windows.Forms.Application.Run(form);
            return 0;
        }
    }
}
