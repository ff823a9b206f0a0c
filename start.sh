#!/usr/bin/env bash
# Starts the program from its folder (bin/) under Mono, with the stand-ins' settings; under Xvfb where no display
# is set. Extra arguments go to the program (a .tcard file to open). Usage: ./start.sh [file.tcard]
set -eu
here=$(cd "$(dirname "$0")" && pwd)
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :98 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  export DISPLAY=:98
  sleep 2
fi
export MONO_IOMAP=all
export PATH="$here/stubs/browser:$PATH"   # iexplore.exe stand-in for the maker's site
# The serial line to the robot is a pty (stubs/robot/start-robot.sh), which Mono opens only with this shim.
export LD_PRELOAD="$here/stubs/robot/bin/ptyshim.so"
[ $# -eq 1 ] && set -- "$(realpath -m -- "$1")"   # the file named from where start.sh was run
cd "$here/bin"
exec mono LORRIREL.exe "$@"
