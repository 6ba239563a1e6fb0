#!/usr/bin/env bash
# Stand-ins for what DEW2018 reaches outside itself on this machine (run as root):
#  - the Zebra label printer (a device): a CUPS raw queue "Zebra", made the default printer, whose
#    device is socket://127.0.0.1:9100, where socat takes each raw job, as a Zebra printer takes ZPL
#    on port 9100, and appends it to $ZEBRA_OUT (default /tmp/dew2018-zebra.prn);
#  - the item image server: a static HTTP server on 127.0.0.1:8088 serving stubs/images, which holds
#    NoImage.png (a blank placeholder); <UPC>.jpg files put there are the items' images.
set -e
cd "$(dirname "$0")"
ZEBRA_OUT=${ZEBRA_OUT:-/tmp/dew2018-zebra.prn}
pgrep -x cupsd >/dev/null || cupsd
until lpstat -r 2>/dev/null | grep -q "is running"; do sleep 0.2; done
lpadmin -p Zebra -E -v socket://127.0.0.1:9100 -m raw 2>/dev/null
lpadmin -d Zebra
pgrep -f "TCP-LISTEN:9100" >/dev/null ||
  setsid socat -u TCP-LISTEN:9100,bind=127.0.0.1,reuseaddr,fork "OPEN:$ZEBRA_OUT,creat,append" </dev/null >/dev/null 2>&1 &
pkill -f "http.server 8088" && sleep 0.5
setsid python3 -m http.server 8088 --bind 127.0.0.1 --directory images </dev/null >/dev/null 2>&1 &
sleep 1
