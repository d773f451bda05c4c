// Stand-in for what Mono's SerialPort lacks against the framework on Windows: the DataReceived
// event, raised when ReceivedBytesThreshold bytes wait, that property (Mono throws
// NotImplementedException), and ReadExisting answering "" when nothing waits (Mono's blocks); and for
// Mono's Microsoft.VisualBasic, the download dialog of Network.DownloadFile (showUI), whose constructor
// reads its label before building its controls. Runs the program given (an .exe) in its own application domain, with
// its own .exe.config, and watches the serial ports of its open forms.
// Use: mono lanzador.exe Programa.exe [arguments of the program]
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Ports;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Threading;
using System.Windows.Forms;

public class Lanzador : MarshalByRefObject
{
    [DllImport("desvio")]
    static extern int desviar(IntPtr origen, IntPtr destino);

    static readonly Dictionary<SerialPort, int> umbrales = new Dictionary<SerialPort, int>();

    [STAThread]
    static int Main(string[] args)
    {
        string exe = Path.GetFullPath(args[0]);
        AppDomainSetup ajustes = new AppDomainSetup();
        ajustes.ApplicationBase = Path.GetDirectoryName(exe);
        ajustes.ConfigurationFile = exe + ".config";
        AppDomain dominio = AppDomain.CreateDomain(Path.GetFileNameWithoutExtension(exe), null, ajustes);
        Lanzador lanzador = (Lanzador)dominio.CreateInstanceFromAndUnwrap(
            typeof(Lanzador).Assembly.Location, typeof(Lanzador).FullName);
        lanzador.Preparar();
        string[] resto = new string[args.Length - 1];
        Array.Copy(args, 1, resto, 0, resto.Length);
        return dominio.ExecuteAssembly(exe, resto);
    }

    // Runs inside the program's domain.
    public void Preparar()
    {
        PropertyInfo umbral = typeof(SerialPort).GetProperty("ReceivedBytesThreshold");
        Desviar(umbral.GetGetMethod(), "LeerUmbral");
        Desviar(umbral.GetSetMethod(), "PonerUmbral");
        Desviar(typeof(SerialPort).GetMethod("ReadExisting"), "LeerExistente");
        Desviar(Dialogo.GetProperty("lblStatus", BindingFlags.NonPublic | BindingFlags.Instance).GetGetMethod(true), "LeerEtiqueta");
        Thread hilo = new Thread(Vigilar);
        hilo.IsBackground = true;
        hilo.Start();
    }

    static void Desviar(MethodInfo metodo, string sustituto)
    {
        MethodInfo destino = typeof(Lanzador).GetMethod(sustituto, BindingFlags.NonPublic | BindingFlags.Static);
        if (desviar(metodo.MethodHandle.GetFunctionPointer(), destino.MethodHandle.GetFunctionPointer()) != 0)
            throw new IOException("No se puede sustituir " + metodo.Name);
    }

    static int LeerUmbral(SerialPort puerto)
    {
        lock (umbrales)
        {
            int umbral;
            return umbrales.TryGetValue(puerto, out umbral) ? umbral : 1;
        }
    }

    static void PonerUmbral(SerialPort puerto, int valor)
    {
        lock (umbrales) umbrales[puerto] = valor;
    }

    static string LeerExistente(SerialPort puerto)
    {
        byte[] datos = new byte[puerto.BytesToRead];
        int leidos = datos.Length == 0 ? 0 : puerto.BaseStream.Read(datos, 0, datos.Length);
        return puerto.Encoding.GetString(datos, 0, leidos);
    }

    static readonly Type Dialogo = Type.GetType("Microsoft.VisualBasic.Devices.MyProgressDialog, Microsoft.VisualBasic, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a");

    // The dialog's label, its controls built first (InitializeComponent) when they are not yet.
    static Label LeerEtiqueta(Form dialogo)
    {
        FieldInfo etiqueta = Dialogo.GetField("_lblStatus", BindingFlags.NonPublic | BindingFlags.Instance);
        if (etiqueta.GetValue(dialogo) == null)
            Dialogo.GetMethod("InitializeComponent", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(dialogo, null);
        return (Label)etiqueta.GetValue(dialogo);
    }

    // One handler at a time, on this thread, as the framework does off the window's thread.
    static void Vigilar()
    {
        Action<SerialPort, SerialDataReceivedEventArgs> avisar =
            (Action<SerialPort, SerialDataReceivedEventArgs>)Delegate.CreateDelegate(
                typeof(Action<SerialPort, SerialDataReceivedEventArgs>),
                typeof(SerialPort).GetMethod("OnDataReceived", BindingFlags.NonPublic | BindingFlags.Instance,
                    null, new Type[] { typeof(SerialDataReceivedEventArgs) }, null));
        SerialDataReceivedEventArgs caracteres = (SerialDataReceivedEventArgs)Activator.CreateInstance(
            typeof(SerialDataReceivedEventArgs), BindingFlags.NonPublic | BindingFlags.Instance, null,
            new object[] { SerialData.Chars }, null);
        while (true)
        {
            Thread.Sleep(20);
            foreach (SerialPort puerto in Puertos())
                if (Esperan(puerto))
                    avisar(puerto, caracteres);
        }
    }

    static bool Esperan(SerialPort puerto)
    {
        try
        {
            return puerto.IsOpen && puerto.BytesToRead >= LeerUmbral(puerto);
        }
        catch (Exception)
        {
            return false; // closed meanwhile by the window's thread
        }
    }

    static List<SerialPort> Puertos()
    {
        List<SerialPort> puertos = new List<SerialPort>();
        try
        {
            foreach (Form formulario in Application.OpenForms)
                for (Type tipo = formulario.GetType(); tipo != typeof(Form); tipo = tipo.BaseType)
                    foreach (FieldInfo campo in tipo.GetFields(BindingFlags.Instance | BindingFlags.Public |
                                                               BindingFlags.NonPublic | BindingFlags.DeclaredOnly))
                        if (campo.FieldType == typeof(SerialPort) && campo.GetValue(formulario) != null)
                            puertos.Add((SerialPort)campo.GetValue(formulario));
        }
        catch (InvalidOperationException)
        {
            // the list of forms changed while being read: next turn
        }
        return puertos;
    }
}
