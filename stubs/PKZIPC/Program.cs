// Stand-in for PKZIPC, the command-line zip tool that clsSQLBackupRestore runs beside the program:
// "-add <archive> <file>" puts the file (or the files that a wildcard name matches) into the
// archive, "-extract <archive>" unpacks it into the working directory. Windows paths (backslashes)
// are taken as they come.
using System;
using System.IO;
using System.IO.Compression;

static class Program
{
    static string PathOf(string s) => s.Replace('\\', Path.DirectorySeparatorChar);

    static int Main(string[] args)
    {
        try
        {
            if (args.Length == 3 && args[0] == "-add")
            {
                using (var zip = ZipFile.Open(PathOf(args[1]), ZipArchiveMode.Update))
                    foreach (var f in Directory.GetFiles(Path.GetDirectoryName(PathOf(args[2])), Path.GetFileName(PathOf(args[2]))))
                        zip.CreateEntryFromFile(f, Path.GetFileName(f));
                return 0;
            }
            if (args.Length == 2 && args[0] == "-extract")
            {
                ZipFile.ExtractToDirectory(PathOf(args[1]), Environment.CurrentDirectory);
                return 0;
            }
            Console.Error.WriteLine("usage: PKZIPC -add <archive> <file> | -extract <archive>");
        }
        catch (Exception ex)
        {
            Console.Error.WriteLine(ex.Message);
        }
        return 1;
    }
}
