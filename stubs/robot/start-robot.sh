#!/bin/sh
# Stand-in for the robot on its cable: makes the virtual serial line (a socat pty pair) whose program end is the
# link DIR/COM3 and runs the controller (robot.exe) on the other end, DIR/robot-line, printing what it receives.
# The line outlives the controller, as a cable outlives a robot switched off: stopping the controller (Ctrl-C)
# leaves COM3 in place, and a new start-robot.sh reuses it. "start-robot.sh DIR stop" removes the line.
# Needs socat, mono, and robot.exe with ptyshim.so (dotnet build stubs/robot/robot.vbproj; gcc for the shim).
set -e
here=$(cd "$(dirname "$0")" && pwd)
dir=$(cd "${1:?usage: start-robot.sh DIR [stop]}" && pwd)
pidfile="$dir/robot-line.pid"
if [ "$2" = stop ]; then
    [ -f "$pidfile" ] && kill "$(cat "$pidfile")" 2>/dev/null || true
    rm -f "$pidfile"
    exit 0
fi
[ -f "$here/bin/ptyshim.so" ] || { mkdir -p "$here/bin"; gcc -shared -fPIC -O2 -o "$here/bin/ptyshim.so" "$here/ptyshim.c" -ldl; }
if ! { [ -f "$pidfile" ] && kill -0 "$(cat "$pidfile")" 2>/dev/null; }; then
    rm -f "$dir/COM3" "$dir/robot-line"
    setsid socat pty,raw,echo=0,link="$dir/COM3" pty,raw,echo=0,link="$dir/robot-line" </dev/null >/dev/null 2>&1 &
    echo $! > "$pidfile"
    while [ ! -e "$dir/COM3" ] || [ ! -e "$dir/robot-line" ]; do sleep 0.1; done
fi
LD_PRELOAD="$here/bin/ptyshim.so" exec mono "$here/bin/robot.exe" "$dir/robot-line"
