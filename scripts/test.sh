#!/usr/bin/env bash
# The README's test command: installs, builds, starts the stand-in services and runs all tests.
set -e
root=$(cd "$(dirname "$0")/.." && pwd)
bash "$root/scripts/build.sh"
bash "$root/scripts/services.sh"
export MONO_IOMAP=all ZENTATOR_OPENER_DIR=${ZENTATOR_OPENER_DIR:-/tmp/zentator-opener}
export PATH="$ZENTATOR_OPENER_DIR:$root/stubs/browser:$PATH"
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
status=0
rm -f /tmp/zentator-tests.xml
# A home of their own keeps the tests' settings (Mono's registry, user settings) apart
HOME=$(mktemp -d) LD_PRELOAD="$root/stubs/ptyshim/ptyshim.so" timeout 1200 xvfb-run -a mono "$runner" \
  "$root/tests/ControlLib.Tests/bin/Debug/net48/ControlLib.Tests.dll" \
  "$root/tests/MeldeVel.Tests/bin/Debug/net48/MeldeVel.Tests.dll" \
  -noshadow -noappdomain -xml /tmp/zentator-tests.xml || status=$?
python3 - << 'PY'
import xml.etree.ElementTree as ET
a = ET.parse('/tmp/zentator-tests.xml').getroot().findall('assembly')
print(f"{sum(int(x.get('passed')) for x in a)} passed, {sum(int(x.get('failed')) + int(x.get('errors', 0)) for x in a)} failed")
PY
exit $status
