// STAND-IN for WMI (System.Management): Mono's own assembly throws NotImplementedException
// everywhere. MeldeVel references this unsigned assembly instead, so it loads from the program's
// folder. It has only what frmMain.Start_USB_Watcher uses: a watcher for a WQL
// __InstanceCreationEvent or __InstanceDeletionEvent query, Start, Stop and EventArrived.
// A "device" is an FTDI adapter entry under HKLM\SYSTEM\CurrentControlSet\Enum\FTDIBUS, which the
// sensor stand-in (stubs/Sensor) writes when it plugs in and deletes when it unplugs. The watchers
// share one poll of that key and raise EventArrived on a pool thread, as WMI raises it on one of its
// own.
using System.Collections.Generic;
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
        // One poll for all started watchers, so a creation watcher has seen a removal by the time
        // the deletion watcher reports it, as WMI reports each event to every watcher.
        static readonly List<ManagementEventWatcher> started = new List<ManagementEventWatcher>();
        static Timer timer;
        static string[] seen, last;
        readonly bool creation;

        public event EventArrivedEventHandler EventArrived;

        public ManagementEventWatcher(string query)
        {
            creation = query.IndexOf("__InstanceCreationEvent", StringComparison.OrdinalIgnoreCase) >= 0;
        }

        public void Start()
        {
            lock (started)
            {
                if (started.Contains(this)) return;
                if (timer == null)
                {
                    seen = last = Devices();
                    timer = new Timer(Poll, null, 500, 500);
                }
                started.Add(this);
            }
        }

        public void Stop()
        {
            lock (started)
            {
                started.Remove(this);
                if (started.Count > 0 || timer == null) return;
                timer.Dispose();
                timer = null;
            }
        }

        public void Dispose() { Stop(); }

        static string[] Devices()
        {
            using (var k = Registry.LocalMachine.OpenSubKey(Bus))
                return k == null ? new string[0] : k.GetSubKeyNames().OrderBy(n => n).ToArray();
        }

        // A change counts once two polls in a row agree, so an entry is reported only after the
        // stand-in has finished writing it.
        static void Poll(object state)
        {
            try
            {
                ManagementEventWatcher[] raise;
                lock (started)
                {
                    var now = Devices();
                    bool stable = now.SequenceEqual(last);
                    last = now;
                    if (!stable || now.SequenceEqual(seen)) return;
                    bool added = now.Except(seen).Any(), removed = seen.Except(now).Any();
                    seen = now;
                    raise = started.Where(w => w.creation ? added : removed).ToArray();
                }
                foreach (var w in raise)
                {
                    var h = w.EventArrived;
                    if (h != null) h(w, new EventArrivedEventArgs());
                }
            }
            catch (Exception) { }
        }
    }
}
