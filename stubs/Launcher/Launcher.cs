// STAND-IN for the raising of SerialPort.DataReceived that Windows' serial driver does and Mono
// leaves out: not part of the product.
//   mono Launcher.exe [path/to/MeldeVel.exe]     (default: MeldeVel.exe beside Launcher.exe)
// Runs the program as the entry assembly of an app domain of its own (its folder as the
// ApplicationBase, its .config file as the configuration) and forwards its exit code. In that
// domain a background thread looks every 50 ms at the open port (SP) of each entry of
// modRegistry.USBSerialPorts; where BytesToRead has changed since the last look and is above 0,
// it raises DataReceived (SerialData.Chars) through Mono's non-public SerialPort.OnDataReceived.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.IO.Ports;
using System.Reflection;
using System.Threading;

static class Launcher
{
    static int Main(string[] args)
    {
        string exe = Path.GetFullPath(args.Length > 0 ? args[0]
            : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MeldeVel.exe"));
        var setup = new AppDomainSetup { ApplicationBase = Path.GetDirectoryName(exe), ConfigurationFile = exe + ".config" };
        AppDomain domain = AppDomain.CreateDomain(Path.GetFileNameWithoutExtension(exe), null, setup);
        var raiser = (Raiser)domain.CreateInstanceFromAndUnwrap(typeof(Raiser).Assembly.Location, typeof(Raiser).FullName);
        raiser.Start();
        return domain.ExecuteAssembly(exe);
    }
}

// Made in the program's domain; its thread raises the event there.
public class Raiser : MarshalByRefObject
{
    const BindingFlags Hidden = BindingFlags.NonPublic | BindingFlags.Instance;

    public void Start()
    {
        new Thread(Run) { IsBackground = true }.Start();
    }

    static void Run()
    {
        MethodInfo raise = typeof(SerialPort).GetMethod("OnDataReceived", Hidden, null,
            new[] { typeof(SerialDataReceivedEventArgs) }, null);
        object[] chars = { typeof(SerialDataReceivedEventArgs).GetConstructor(Hidden, null,
            new[] { typeof(SerialData) }, null).Invoke(new object[] { SerialData.Chars }) };
        FieldInfo ports = null, sp = null;
        var seen = new Dictionary<SerialPort, int>();
        while (true)
        {
            Thread.Sleep(50);
            try
            {
                if (ports == null)
                {
                    foreach (Assembly a in AppDomain.CurrentDomain.GetAssemblies())
                        if (a.GetName().Name == "MeldeVel")
                        {
                            sp = a.GetType("MeldeVel.modRegistry+SerialPortData", true).GetField("SP");
                            ports = a.GetType("MeldeVel.modRegistry", true).GetField("USBSerialPorts");
                        }
                    continue;
                }
                // A copy: the program changes the collection on its own thread.
                var all = (ICollection)ports.GetValue(null);
                var entries = new object[all.Count];
                all.CopyTo(entries, 0);
                var now = new Dictionary<SerialPort, int>();
                foreach (object entry in entries)
                {
                    try
                    {
                        var port = sp.GetValue(entry) as SerialPort;
                        if (port == null || !port.IsOpen || now.ContainsKey(port)) continue;
                        int n = port.BytesToRead, last;
                        now[port] = n;
                        if (n > 0 && (!seen.TryGetValue(port, out last) || last != n))
                            raise.Invoke(port, chars);
                    }
                    catch { } // the port closed meanwhile, or the handler threw
                }
                seen = now;
            }
            catch { } // the collection changed while copied: again next time
        }
    }
}
