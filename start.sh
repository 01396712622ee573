#!/bin/bash
# Starts the program under Xvfb with the stand-in servers and data from stubs/ (run run-tests.sh once first to install and build).
set -e
cd "$(dirname "$0")"
[ -f stubs/mariadb/start.sh ] && bash stubs/mariadb/start.sh
dotnet build src/ExamClient.vbproj -nologo -v q
pgrep -x Xvfb >/dev/null || (Xvfb :99 -screen 0 1024x768x24 >/dev/null 2>&1 &)
sleep 1
cd src/bin/Debug/net48
PATH="$PWD/Viewer:$PATH" DISPLAY=:99 MONO_IOMAP=all exec mono ExamClient.exe
