#!/usr/bin/env bash
# Starts the program: the CM530 drive stand-in on a serial device that ConnectSet's port list shows
# (SCADA_PORT, default /dev/ttyUSB0), then SCADA.exe under Mono (under Xvfb where no display is set).
# The drive stand-in stops when SCADA ends. Options are handed to the drive, e.g. --set 8000=4.
set -eu
cd "$(dirname "$0")"
[ -f SCADA/bin/Debug/net48/SCADA.exe ] || dotnet build SCADA.slnx --nologo -v q
port=${SCADA_PORT:-/dev/ttyUSB0}
stubs/CM530Drive/drive.sh "$port" --log "${SCADA_DRIVE_LOG:-/tmp/cm530-drive.log}" "$@" &
drive=$!
trap 'kill $drive 2>/dev/null' EXIT
for _ in $(seq 50); do [ -e "$port" ] && break; sleep 0.1; done
cd SCADA/bin/Debug/net48
if [ -n "${DISPLAY:-}" ]; then
    mono SCADA.exe
else
    xvfb-run -a -s "-screen 0 1280x1024x24" mono SCADA.exe
fi
