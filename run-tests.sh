#!/usr/bin/env bash
# Installs what a new machine lacks, builds the program, the stand-ins and the tests, and runs the tests
# under Mono (under Xvfb where no display is set). Usage: ./run-tests.sh
set -euo pipefail
cd "$(dirname "$0")"
need=()
for p in mono-complete xvfb xdotool socat gcc libc6-dev libx11-dev fp-utils x11-utils cups printer-driver-cups-pdf fonts-nanum; do
  dpkg -s "$p" >/dev/null 2>&1 || need+=("$p")
done
if [ ${#need[@]} -gt 0 ]; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y "${need[@]}"
fi
# A CUPS PDF printer as the default printer, for Print (PDFs land in ~/PDF).
pgrep -x cupsd >/dev/null || cupsd
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
dotnet build LORRIREL.slnx
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  xvfb=$!
  trap 'kill $xvfb' EXIT
  export DISPLAY=:99
  sleep 2
fi
# Mono's file dialog opens in the folder it last used, and stops on a message where that folder is gone (the
# save test's folder is removed after it): forget it, so the dialog opens as on a new machine.
rm -f "$HOME/.mono/mwf_config"
cd bin
set +e
LD_PRELOAD="$(cd .. && pwd)/stubs/robot/bin/ptyshim.so" MONO_IOMAP=all http_proxy=http://127.0.0.1:1 mono xunit.console.exe LORRIREL.Tests.dll -noshadow | tee ../test-output.txt
rc=${PIPESTATUS[0]}
set -e
# The plain closing line: "N passed, N failed".
grep -Eo 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+' ../test-output.txt | tail -1 |
  awk -F'[:,] *' '{ print "tests: " $2 - $4 - $6 - $8 " passed, " $4 + $6 " failed, " $8 " skipped" }'
exit "$rc"
