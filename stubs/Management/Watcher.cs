// STAND-IN for WMI (System.Management): Mono's own assembly throws NotImplementedException
// everywhere. MeldeVel references this unsigned assembly instead, so it loads from the program's
// folder. It has only what frmMain.Start_USB_Watcher uses: a watcher for a WQL
// __InstanceCreationEvent or __InstanceDeletionEvent query, Start, Stop and EventArrived.
// A "device" is an FTDI adapter entry under HKLM\SYSTEM\CurrentControlSet\Enum\FTDIBUS, which the
// sensor stand-in (stubs/Sensor) writes when it plugs in and deletes when it unplugs. The watcher
// polls that key and raises EventArrived on a pool thread, as WMI raises it on one of its own.
using System.Linq;
using System.Threading;
using Microsoft.Win32;

namespace System.Management
{
    public delegate void EventArrivedEventHandler(object sender, EventArrivedEventArgs e);

    public class EventArrivedEventArgs : EventArgs
    {
        internal EventArrivedEventArgs() { }
    }

    public class ManagementEventWatcher : IDisposable
    {
        const string Bus = @"SYSTEM\CurrentControlSet\Enum\FTDIBUS";
        readonly bool creation;
        Timer timer;
        string[] seen, last;

        public event EventArrivedEventHandler EventArrived;

        public ManagementEventWatcher(string query)
        {
            creation = query.IndexOf("__InstanceCreationEvent", StringComparison.OrdinalIgnoreCase) >= 0;
        }

        public void Start()
        {
            if (timer != null) return;
            seen = last = Devices();
            timer = new Timer(Poll, null, 500, 500);
        }

        public void Stop()
        {
            if (timer != null) timer.Dispose();
            timer = null;
        }

        public void Dispose() { Stop(); }

        static string[] Devices()
        {
            using (var k = Registry.LocalMachine.OpenSubKey(Bus))
                return k == null ? new string[0] : k.GetSubKeyNames().OrderBy(n => n).ToArray();
        }

        // A change counts once two polls in a row agree, so an entry is reported only after the
        // stand-in has finished writing it.
        void Poll(object state)
        {
            try
            {
                var now = Devices();
                bool stable = now.SequenceEqual(last);
                last = now;
                if (!stable || now.SequenceEqual(seen)) return;
                bool raise = creation ? now.Except(seen).Any() : seen.Except(now).Any();
                seen = now;
                var h = EventArrived;
                if (raise && h != null && timer != null) h(this, new EventArrivedEventArgs());
            }
            catch (Exception) { }
        }
    }
}
