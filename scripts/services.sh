#!/usr/bin/env bash
# Starts the stand-in services that the program and its tests use (see README); safe to run again.
#  - the update server: the feed in stubs/updates served over FTP by python3-pyftpdlib,
#    its host name pointed at 127.0.0.1
#  - the shell's URL opener: the feed's download address linked to stubs/browser/xdg-open
#  - the printer: cups with cups-pdf as the default printer
set -e
root=$(cd "$(dirname "$0")/.." && pwd)
feed_dir=${ZENTATOR_FEED_DIR:-/tmp/zentator-ftp}
opener_dir=${ZENTATOR_OPENER_DIR:-/tmp/zentator-opener}

grep -q " ftp.peldenor.example" /etc/hosts || echo "127.0.0.1 ftp.peldenor.example" >> /etc/hosts
mkdir -p "$feed_dir/public/DASGroup/products/RSS"
cp "$root/stubs/updates/meldevel.xml" "$feed_dir/public/DASGroup/products/RSS/meldevel.xml"
if ! (exec 3<>/dev/tcp/127.0.0.1/21) 2>/dev/null; then
  setsid nohup /usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 21 -d "$feed_dir" > /tmp/zentator-ftp.log 2>&1 &
  for i in 1 2 3 4 5 6 7 8 9 10; do (exec 3<>/dev/tcp/127.0.0.1/21) 2>/dev/null && break; sleep 0.5; done
fi

link=$(sed -n 's#.*<link>\(.*\)</link>.*#\1#p' "$root/stubs/updates/meldevel.xml")
mkdir -p "$(dirname "$opener_dir/$link")"
ln -sf "$root/stubs/browser/xdg-open" "$opener_dir/$link"

lpstat -r | grep -q "is running" || (setsid nohup cupsd -f > /tmp/zentator-cupsd.log 2>&1 &)
for i in $(seq 20); do lpstat -r | grep -q "is running" && break; sleep 0.5; done
if ! lpstat -p PDF > /dev/null 2>&1; then
  lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
fi
lpoptions -d PDF > /dev/null
