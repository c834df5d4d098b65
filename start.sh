#!/usr/bin/env bash
# Starts the weighing unit's stand-in on port $1 (default COM1) with weight $2 (default 0012.345),
# then the program, in the program's folder. Run it where there is a display (or under xvfb-run).
set -e
root=$(cd "$(dirname "$0")" && pwd)
dotnet build "$root/src/ConfigCentraline.vbproj" >/dev/null
dotnet build "$root/stubs/Centralina.vbproj" >/dev/null
cd "$root/src/bin/Debug/net48"
bash "$root/stubs/centralina.sh" "${1:-COM1}" "${2:-0012.345}" &
unita=$!
trap 'kill $unita' EXIT
LD_PRELOAD="$root/stubs/bin/Debug/net48/pty_ioctl.so" MONO_IOMAP=all mono ConfigCentraline.exe
