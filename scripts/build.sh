#!/usr/bin/env bash
# Installs what is needed (Debian packages; NuGet packages come with the restore) and builds
# everything: the four parts, the stand-ins and the tests.
set -e
root=$(cd "$(dirname "$0")/.." && pwd)
pkgs="mono-complete xvfb xauth cups printer-driver-cups-pdf python3-pyftpdlib gcc"
missing=$(for p in $pkgs; do dpkg -s "$p" > /dev/null 2>&1 || echo "$p"; done)
if [ -n "$missing" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing > /dev/null
fi
gcc -shared -fPIC -O2 -o "$root/stubs/ptyshim/ptyshim.so" "$root/stubs/ptyshim/ptyshim.c" -ldl
dotnet build "$root/ZENTATOR.slnx" -nologo -v q
