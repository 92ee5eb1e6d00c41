#!/bin/bash
# Builds everything and runs all tests on a fresh test database (PostgreSQL is started here,
# and Xvfb when there is no X display).
set -e
cd "$(dirname "$0")/.."
bash scripts/postgres.sh
if [ -z "$DISPLAY" ]; then
    Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &
    trap "kill $!" EXIT
    export DISPLAY=:99
    sleep 1
fi
export MONO_IOMAP=all LANG=en_US.UTF-8 PATH="$PWD/tests/host:$PATH"
dotnet test tests
