#!/usr/bin/env bash
# Builds every project of the solution and runs all tests under Xvfb against the local MariaDB.
set -euo pipefail
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
# the program is written for UK dates (dd/MM/yyyy): run it under the UK culture, as on its desktops
export LANG=en_GB.UTF-8
dotnet build SelvoZa.sln
bash database/start.sh
# -noreset: the X server stays up between the test drivers, which open and close it one after another;
# -m:1: one test project at a time, as they share the database and the desktop user's parameters
xvfb-run -a -s "-screen 0 1280x1024x24 -noreset" dotnet test SelvoZa.sln --no-build -m:1
