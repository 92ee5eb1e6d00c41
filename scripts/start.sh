#!/bin/bash
# Starts UniSchedule: makes sure PostgreSQL runs and the database exists and is up to date
# from the schema file, builds the program and runs it under Mono from its lower-case folder.
set -e
cd "$(dirname "$0")/.."
bash scripts/postgres.sh unischedule
dotnet build src/UniSchedule.vbproj -v q -nologo
cd "$(dotnet msbuild src/UniSchedule.vbproj -getProperty:OutputPath)"
MONO_IOMAP=all LANG=en_US.UTF-8 exec mono UniSchedule.exe
