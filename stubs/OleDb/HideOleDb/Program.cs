// Build tool of the stand-in for the Jet engine's OleDb provider (stubs/OleDb): copies the
// reference System.Data.dll with its System.Data.OleDb types made non-public, so that VB and C#
// bind OleDbConnection and the rest to the stand-in assembly instead of reporting them ambiguous.
using System;
using System.IO;
using Mono.Cecil;

static class Program
{
    static int Main(string[] args)
    {
        if (args.Length != 2)
        {
            Console.Error.WriteLine("usage: HideOleDb <System.Data.dll> <copy>");
            return 2;
        }
        string temp = args[1] + "." + Guid.NewGuid().ToString("N") + ".tmp";
        using (var module = ModuleDefinition.ReadModule(args[0]))
        {
            foreach (TypeDefinition type in module.Types)
                if (type.Namespace == "System.Data.OleDb")
                    type.IsPublic = false;
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(args[1])));
            module.Write(temp);
        }
        // A rename keeps a parallel build from ever reading a half-written copy.
        File.Move(temp, args[1], true);
        return 0;
    }
}
