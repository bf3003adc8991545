#!/usr/bin/env bash
# Starts the discharger stand-in on a socat cable. PORT is the program's end of the cable (by
# default COM3 in the program's output folder); the stand-in holds PORT.device. Further options
# go to the stand-in (see Device/Device.vb).
set -e
here=$(cd "$(dirname "$0")" && pwd)
port=${1:-$here/../src/bin/Debug/COM3}
shift || true
[ -f "$here/Device/bin/Debug/Device.exe" ] || dotnet build "$here/Device/Device.vbproj" -v q
socat pty,raw,echo=0,link="$port" pty,raw,echo=0,link="$port.device" &
cable=$!
trap 'kill $cable 2>/dev/null' EXIT
for i in $(seq 50); do [ -e "$port.device" ] && break; sleep 0.1; done
mono "$here/Device/bin/Debug/Device.exe" "$port.device" "$@"
