#!/usr/bin/env bash
# Installs the Debian packages that are missing, builds the Tifftek2 stand-in, the program and
# the tests, and runs every test on a display of its own.
set -euo pipefail
cd "$(dirname "$0")"
missing=""
for p in mono-devel libgdiplus libtiff-dev libtiff-tools gcc make xvfb openbox xdotool cups printer-driver-cups-pdf; do
    dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"
done
if [ -n "$missing" ]; then
    apt-get update -q
    DEBIAN_FRONTEND=noninteractive apt-get install -y -q $missing
fi
# Printing needs a printer: CUPS's PDF printer, which writes each job as a PDF file.
if ! lpstat -p PDF >/dev/null 2>&1; then
    pgrep -x cupsd >/dev/null || cupsd
    for i in 1 2 3 4 5; do lpstat -r >/dev/null 2>&1 && break; sleep 1; done
    lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
    lpadmin -d PDF
fi
make test
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"

# A window manager activates the program's window, which is when it opens a command-line file.
export DISPLAY=:91
Xvfb "$DISPLAY" -screen 0 1280x1024x24 >/dev/null 2>&1 &
xvfb=$!
sleep 2
openbox >/dev/null 2>&1 &
wm=$!
# The tests' own registry, settings and temp folder, empty at each run.
home=$(mktemp -d)
trap 'kill $wm $xvfb 2>/dev/null; rm -rf "$home"' EXIT
mkdir "$home/tmp"
export HOME="$home" XDG_CONFIG_HOME="$home/.config" TMPDIR="$home/tmp" MONO_IOMAP=all
set +e
mono "$runner" tests/bin/Release/net48/TIFFFixIT.Tests.dll -parallel none -noshadow -noappdomain | tee "$home/out.txt"
status=${PIPESTATUS[0]}
grep 'Total:' "$home/out.txt" | sed -E 's/.*Total: ([0-9]+), Errors: ([0-9]+), Failed: ([0-9]+), Skipped: ([0-9]+).*/\1 \2 \3 \4/' |
    while read -r total errors failed skipped; do
        echo "$((total - errors - failed - skipped)) passed, $((errors + failed)) failed, $skipped skipped"
    done
exit "$status"
