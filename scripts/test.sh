#!/bin/bash
# Builds everything and runs all tests on a fresh test database (PostgreSQL is started here,
# a PDF printer, and Xvfb when there is no X display).
set -e
cd "$(dirname "$0")/.."
bash scripts/postgres.sh
# Mono's print preview needs a printer: a PDF printer (cups-pdf) on the local CUPS.
pgrep -x cupsd >/dev/null || cupsd
for i in $(seq 20); do lpstat -r >/dev/null 2>&1 && break; sleep 0.5; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd -E 2>/dev/null
lpadmin -d PDF
export MONO_IOMAP=all LANG=en_US.UTF-8 PATH="$PWD/tests/host:$PATH"
if [ -z "$DISPLAY" ]; then
    exec xvfb-run -a -s "-screen 0 1280x1024x24" dotnet test tests
fi
exec dotnet test tests
