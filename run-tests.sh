#!/bin/bash
# Installs what is needed, builds, starts the stand-in servers and runs the tests under Xvfb.
set -e
cd "$(dirname "$0")"
export DEBIAN_FRONTEND=noninteractive
if ! command -v mono >/dev/null || ! command -v Xvfb >/dev/null || ! command -v sqlite3 >/dev/null || ! command -v mariadbd >/dev/null; then
  apt-get update -q
  apt-get install -y -q mono-complete xvfb sqlite3 mariadb-server odbc-mariadb unixodbc >/dev/null
fi
[ -f stubs/mariadb/start.sh ] && bash stubs/mariadb/start.sh
dotnet build tests/ExamClient.Tests.vbproj -nologo -v q
pgrep -x Xvfb >/dev/null || (Xvfb :99 -screen 0 1024x768x24 >/dev/null 2>&1 &)
sleep 1
cd "tests/bin/Exam Client/net48"
rm -rf C:*  # the drive folders a previous run left
PATH="$PWD/Viewer:$PATH" DISPLAY=:99 MONO_IOMAP=all mono ExamClient.Tests.exe
