// Stand-in for the programs that the local download server (start.sh) hands out: the remote-support
// program njcsupport.exe (Wnd_FTPSupport2), the repair program JETCOMP.exe (Wnd_BackUp5, which only
// downloads it) and the update program salon6upg.exe inside salon6upg.zip (hm6's update check).
// Started after the download, it notes its start in <its name>.log beside itself.
using System;
using System.IO;
using System.Reflection;

class Downloaded
{
    static void Main(string[] args)
    {
        string exe = Assembly.GetEntryAssembly().Location;
        string line = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") + " " + Path.GetFileName(exe) + " started " + string.Join(" ", args);
        File.AppendAllText(Path.ChangeExtension(exe, ".log"), line + Environment.NewLine);
        Console.WriteLine(line);
    }
}
