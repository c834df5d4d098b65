#!/usr/bin/env bash
# Builds the program, the unit's stand-in and the tests, then runs the tests under Mono and Xvfb,
# in the tests' output folder, where they make their ports and ComInit.txt. A test that meets a
# MsgBox waits for it, so the run is stopped after 10 minutes.
set -e
root=$(cd "$(dirname "$0")/.." && pwd)
dotnet build "$root/tests/ConfigCentraline.Tests.vbproj"
cd "$root/tests/bin/Debug/net48"
xvfb-run -a timeout 600 env LD_PRELOAD="$root/stubs/bin/Debug/net48/pty_ioctl.so" MONO_IOMAP=all \
    mono xunit.console.exe ConfigCentraline.Tests.dll -noshadow
