// STAND-IN for a USB sensor behind its FTDI USB-serial adapter: not part of the product.
//   mono Sensor.exe MODEL SERIAL     MODEL: USBTCK1 USBTCK2 UTCUSB1 UTCUSB2 (thermocouple), RHUSB1 RHUSB2 (humidity)
// "Plugging in": opens a pseudo-terminal (raw), links it as /dev/ttyUSB-SERIAL (a name Mono's
// SerialPort.GetPortNames lists; needs root) and registers it as the FTDI driver does, in the
// (Mono) registry: HKLM\SYSTEM\CurrentControlSet\Enum\FTDIBUS\VID_0403+PID_6001+SERIALA\0000\
// Device Parameters, value PortName. "Unplugging" (SIGTERM, SIGINT, or end of stdin when stdin is
// a pipe) removes both. Prints the port name on stdout once plugged in.
// Protocol: commands end with CR; each reply ends with CR and the prompt ">". ENQ gives the
// model's lines; P, F (process), PA (process and ambient) give readings in the model's base units
// (°F, %RH; ambient °F) that drift and jitter with the clock; "NAME" answers "NAME = value" and
// "NAME value" sets it and answers the same, for TCTYPE IFILTER MFILTER AVG E UNITS DPLACES RANGE.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;
using Microsoft.Win32;
using Mono.Unix;
using Mono.Unix.Native;

static class Sensor
{
    [DllImport("libc")] static extern int posix_openpt(int flags);
    [DllImport("libc")] static extern int grantpt(int fd);
    [DllImport("libc")] static extern int unlockpt(int fd);
    [DllImport("libc")] static extern IntPtr ptsname(int fd);
    [DllImport("libc")] static extern int open(string path, int flags);
    [DllImport("libc")] static extern int tcgetattr(int fd, byte[] termios);
    [DllImport("libc")] static extern void cfmakeraw(byte[] termios);
    [DllImport("libc")] static extern int tcsetattr(int fd, int when, byte[] termios);
    [DllImport("libc")] static extern IntPtr read(int fd, byte[] buf, IntPtr count);
    [DllImport("libc")] static extern IntPtr write(int fd, byte[] buf, IntPtr count);
    [DllImport("libc")] static extern int symlink(string target, string link);
    [DllImport("libc")] static extern int unlink(string path);

    const int O_RDWR = 2, O_NOCTTY = 0x100, O_NONBLOCK = 0x800;
    static string model, key, link;
    static bool humidity;
    static double phase;
    static readonly Random rnd = new Random();
    static readonly Dictionary<string, string> par = new Dictionary<string, string> {
        { "TCTYPE", "K" }, { "IFILTER", "9" }, { "MFILTER", "4" }, { "AVG", "0" }, { "E", "0.95" },
        { "UNITS", "F" }, { "DPLACES", "1" }, { "RANGE", "-328 to 2501" } };

    static int Main(string[] args)
    {
        string[] models = { "USBTCK1", "USBTCK2", "UTCUSB1", "UTCUSB2", "RHUSB1", "RHUSB2" };
        if (args.Length != 2 || Array.IndexOf(models, args[0]) < 0)
        {
            Console.Error.WriteLine("usage: Sensor.exe {" + string.Join("|", models) + "} SERIAL");
            return 2;
        }
        model = args[0];
        humidity = model.StartsWith("RH");
        phase = args[1].GetHashCode() % 1000;
        if (humidity) { par["TCTYPE"] = "H"; par["UNITS"] = "%RH"; par["RANGE"] = "2 to 98"; }
        if (model.EndsWith("2")) par["DPLACES"] = "0";

        // Non-blocking: a reply that finds the program's input full is dropped, as an adapter does.
        int master = posix_openpt(O_RDWR | O_NOCTTY | O_NONBLOCK);
        if (master < 0 || grantpt(master) < 0 || unlockpt(master) < 0) return Fail("no pseudo-terminal");
        string pts = Marshal.PtrToStringAnsi(ptsname(master));
        int slave = open(pts, O_RDWR | O_NOCTTY); // kept open, so reads never fail while the port is closed
        var tio = new byte[256];
        tcgetattr(slave, tio);
        cfmakeraw(tio);
        tcsetattr(slave, 0, tio);

        link = "/dev/ttyUSB-" + args[1];
        unlink(link);
        if (symlink(pts, link) < 0) return Fail("cannot create " + link + " (root needed)");
        key = @"SYSTEM\CurrentControlSet\Enum\FTDIBUS\VID_0403+PID_6001+" + args[1] + "A";
        using (var k = Registry.LocalMachine.CreateSubKey(key + @"\0000\Device Parameters"))
            k.SetValue("PortName", link);

        new Thread(() => { UnixSignal.WaitAny(new[] { new UnixSignal(Signum.SIGTERM), new UnixSignal(Signum.SIGINT) }); Unplug(); }) { IsBackground = true }.Start();
        Stat st;
        if (Syscall.fstat(0, out st) == 0 && (st.st_mode & FilePermissions.S_IFMT) == FilePermissions.S_IFIFO)
            new Thread(() => { Console.In.ReadToEnd(); Unplug(); }) { IsBackground = true }.Start();
        Console.WriteLine(link);

        var buf = new byte[256];
        var line = new StringBuilder();
        while (true)
        {
            int n = (int)read(master, buf, (IntPtr)buf.Length);
            if (n <= 0) { Thread.Sleep(20); continue; }
            for (int i = 0; i < n; i++)
            {
                if (buf[i] == '\n') continue;
                if (buf[i] != '\r') { line.Append((char)buf[i]); continue; }
                var r = Encoding.ASCII.GetBytes(Answer(line.ToString().Trim()));
                line.Clear();
                write(master, r, (IntPtr)r.Length);
            }
        }
    }

    static string Answer(string cmd)
    {
        if (cmd == "") return ">";
        string name = cmd.Split(' ')[0].ToUpperInvariant(), value = cmd.Substring(name.Length).Trim();
        string fw = humidity ? "090615" : "110601";
        switch (name)
        {
            case "ENQ":
                return model + "\r" + (model.StartsWith("USBTCK") ? "F\r" + fw : fw + "\r" + (humidity ? "%RH" : "F")) + "\r>";
            case "P":
            case "F":
                return Num(Process()) + "\r>";
            case "PA":
                return Num(Process()) + " " + Num(Ambient()) + "\r>";
        }
        if (!par.ContainsKey(name)) return "?\r>";
        if (value != "") par[name] = value;
        return name + " = " + par[name] + "\r>";
    }

    // A slow swing over minutes plus noise that the filters damp.
    static double Process()
    {
        double t = Clock(), filters = 1 + (Value("IFILTER") + Value("MFILTER") + Value("AVG")) / 8;
        double noise = (rnd.NextDouble() - 0.5) * 0.6 / filters;
        return humidity ? 45 + 10 * Math.Sin(t / 150) + noise : 72 + 25 * Math.Sin(t / 100) + noise;
    }

    static double Ambient()
    {
        return 75 + 3 * Math.Sin(Clock() / 600) + (rnd.NextDouble() - 0.5) * 0.1;
    }

    static double Clock() { return DateTimeOffset.UtcNow.ToUnixTimeMilliseconds() / 1000.0 + phase; }

    static double Value(string name)
    {
        double v;
        return double.TryParse(par[name], NumberStyles.Float, CultureInfo.InvariantCulture, out v) ? v : 0;
    }

    static string Num(double v) { return v.ToString("F" + par["DPLACES"], CultureInfo.InvariantCulture); }

    static readonly object gate = new object();

    static void Unplug()
    {
        lock (gate)
        {
            unlink(link);
            try { Registry.LocalMachine.DeleteSubKeyTree(key); } catch (Exception) { }
            Environment.Exit(0);
        }
    }

    static int Fail(string why)
    {
        Console.Error.WriteLine("Sensor: " + why);
        return 1;
    }
}
