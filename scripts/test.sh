#!/usr/bin/env bash
# Builds every project of the solution and runs all tests under Xvfb against the local MariaDB.
set -euo pipefail
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build SelvoZa.sln
bash database/start.sh
xvfb-run -a dotnet test SelvoZa.sln --no-build
