#!/usr/bin/env bash
# Starts the CM530 drive stand-in on a pty that socat makes and links at DEVICE (for example
# /dev/ttyUSB0, which ConnectSet's port list shows). Runs until killed; the drive's own options follow.
#   drive.sh DEVICE [--address N] [--set HEXREG=VALUE]... [--log FILE]
set -eu
device=$1
shift
exe="$(cd "$(dirname "$0")" && pwd)/bin/Debug/net48/CM530Drive.exe"
args=""
for a in "$@"; do args="$args $(printf '%q' "$a")"; done
exec socat PTY,link="$device",raw,echo=0 SYSTEM:"exec mono $exe$args"
