#!/usr/bin/env bash
# Starts the local stand-in servers (every *_server.py in this folder, each on its own port of 127.0.0.1)
# and the SMTP sink (Debian's python3-aiosmtpd, which prints what it gets), then points the program's
# address settings (local.settings) at them in the given config files (default: the built program's).
# Stop them with: kill $(cat /tmp/evnefen-servers.pids)
here=$(cd "$(dirname "$0")" && pwd)
py=/usr/bin/python3; [ -x $py ] || py=python3
: > /tmp/evnefen-servers.pids
for s in "$here"/*_server.py; do
  [ -e "$s" ] || continue
  $py "$s" >"/tmp/$(basename "$s" .py).log" 2>&1 & echo $! >> /tmp/evnefen-servers.pids
done
$py -m aiosmtpd -n -l 127.0.0.1:2525 >/tmp/smtp-sink.log 2>&1 & echo $! >> /tmp/evnefen-servers.pids
[ $# -gt 0 ] || set -- "$here/../../001_EVNEFEN/src/bin/Release/EVNEFEN.exe.config"
for cfg in "$@"; do $py "$here/point_settings.py" "$cfg"; done
sleep 1
