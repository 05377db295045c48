#!/usr/bin/env bash
# Starts RenraRen: setup (MariaDB, SMTP, FTP, printer, schemas), build, then the exe from its folder
# in the pt-PT culture; under Xvfb when there is no display.
set -e
cd "$(dirname "$0")/.."
bash scripts/setup.sh
dotnet build -nologo -v q 002_RenraRen/src/RenraRen.vbproj
cd 002_RenraRen/src/bin/Debug/net48
export LANG=pt_PT.UTF-8 MONO_IOMAP=all
if [ -z "$DISPLAY" ]; then
  exec xvfb-run -a mono RenraRen.exe "$@"
else
  exec mono RenraRen.exe "$@"
fi
