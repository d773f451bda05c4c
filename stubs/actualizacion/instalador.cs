// Stand-in for the installer of a new version of the agent (the file that version.txt names, which
// the agent downloads and starts): it installs nothing and only records that it was started, with
// its path and the time, in $ACTUALIZACION_INSTALADO (default /tmp/actualizacion_instalado.txt).
// A .NET program, because Mono starts a downloaded .exe of .NET without its execute permission.
using System;
using System.IO;
using System.Reflection;

public static class Instalador
{
    static void Main()
    {
        string registro = Environment.GetEnvironmentVariable("ACTUALIZACION_INSTALADO");
        if (string.IsNullOrEmpty(registro))
            registro = "/tmp/actualizacion_instalado.txt";
        File.AppendAllText(registro, DateTime.Now.ToString("s") + " " + Assembly.GetExecutingAssembly().Location + Environment.NewLine);
    }
}
