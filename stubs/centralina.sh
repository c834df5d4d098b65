#!/usr/bin/env bash
# Stand-in for the weighing unit: makes a port named $1 in the working folder, a link to a
# pseudo-terminal, and answers on it with the weight $2 (stubs/Centralina.vb). Mono's SerialPort
# opens the port when the program runs with LD_PRELOAD=stubs/bin/Debug/net48/pty_ioctl.so.
# Usage: bash stubs/centralina.sh COM1 0012.345
exec socat PTY,link="$1",raw,echo=0,ignoreeof EXEC:"mono $(dirname "$0")/bin/Debug/net48/Centralina.exe $2"
