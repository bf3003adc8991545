#!/usr/bin/env bash
# Installs what the program and its tests need (Debian), builds the program, the device stand-in
# and the tests, and runs the tests under Xvfb with a window manager. Results: tests/results.xml.
set -euo pipefail
cd "$(dirname "$0")"
need=()
for p in mono-complete xvfb libgdiplus socat openbox xauth cups printer-driver-cups-pdf; do
    dpkg -s "$p" >/dev/null 2>&1 || need+=("$p")
done
if [ ${#need[@]} -gt 0 ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null
fi
# The printer stand-in: CUPS with a PDF queue as the default printer, which Mono's print preview needs.
pgrep -x cupsd >/dev/null || cupsd
for i in $(seq 50); do lpstat -r >/dev/null 2>&1 && break; sleep 0.2; done
lpstat -d 2>/dev/null | grep -q PDF || { lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_noopt.ppd 2>/dev/null; lpadmin -d PDF; }
dotnet build stubs/Device/Device.vbproj -v q -nologo
dotnet build tests/AD60lite.Tests/AD60lite.Tests.vbproj -v q -nologo
cd tests/AD60lite.Tests/bin/Debug
xvfb-run -a -s "-screen 0 1400x900x24" bash -c 'openbox >/dev/null 2>&1 & sleep 1; mono xunit.console.exe AD60lite.Tests.dll -noshadow -xml ../../../results.xml'
