#!/usr/bin/env bash
# The README's start command: builds, starts the stand-ins (update server, printer, a
# thermocouple and a humidity sensor) and the program, through the launcher that raises
# SerialPort.DataReceived as Windows does; the sensors unplug when it ends.
set -e
root=$(cd "$(dirname "$0")/.." && pwd)
bash "$root/scripts/build.sh"
bash "$root/scripts/services.sh"
export MONO_IOMAP=all ZENTATOR_OPENER_DIR=${ZENTATOR_OPENER_DIR:-/tmp/zentator-opener}
export PATH="$ZENTATOR_OPENER_DIR:$root/stubs/browser:$PATH"
sensor="$root/stubs/Sensor/bin/Debug/net48/Sensor.exe"
mono "$sensor" UTCUSB1 TC1001 & pids=$!
mono "$sensor" RHUSB1 RH2002 & pids="$pids $!"
trap 'kill $pids 2> /dev/null' EXIT
sleep 2
cd "$root/src/MeldeVel/bin/Debug/net48"
run="mono"
[ -n "$DISPLAY" ] || run="xvfb-run -a mono"
LD_PRELOAD="$root/stubs/ptyshim/ptyshim.so" $run "$root/stubs/Launcher/bin/Debug/net48/Launcher.exe" MeldeVel.exe
