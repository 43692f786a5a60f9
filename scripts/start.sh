#!/usr/bin/env bash
# Builds, starts the local MariaDB and starts one program under Xvfb (or on $DISPLAY when set):
#   bash scripts/start.sh selvoza        the main program (login, then the desktop), with the query
#                                        engine stand-in on 127.0.0.1:8766
#   bash scripts/start.sh connmgr        the connection manager
#   bash scripts/start.sh recandportws   the RecAndPortWs web service host on 127.0.0.1
#   bash scripts/start.sh reportserver   the report-server stand-in on 127.0.0.1:8080 (SelvoZa starts it too)
set -euo pipefail
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
# the program is written for UK dates (dd/MM/yyyy): run it under the UK culture, as on its desktops
export LANG=en_GB.UTF-8
dotnet build SelvoZa.sln
bash database/start.sh
x=(xvfb-run -a)
[ -n "${DISPLAY:-}" ] && x=()
case "${1:-selvoza}" in
  selvoza)
    # the query engine web service stand-in that the HESA module's browsers read (WebRef)
    mono stubs/QueryEngine/bin/Debug/QueryEngine.exe 8766 & q=$!
    # the report server of the ADM parameter SSRSURL, for the dashboard and the report viewer
    mono stubs/ReportServer/bin/Debug/ReportServer.exe & trap 'kill $! $q' EXIT
    cd run/System && "${x[@]}" mono SelvoZa.exe ;;
  connmgr)
    # the connection manager lists the configurations of the shared app-data folder
    d=/usr/share/DrarovikSystems/SelvoZa
    mkdir -p "$d" && [ -f "$d/SelvoZa.exe.config" ] || cp run/System/SelvoZa.exe.config "$d/"
    cd run/System && exec "${x[@]}" mono connectionmanager.exe ;;
  recandportws) exec mono 017_RecAndPortWs/host/bin/Debug/RecAndPortWsHost.exe ;;
  reportserver) exec mono stubs/ReportServer/bin/Debug/ReportServer.exe ;;
  *) echo "usage: $0 [selvoza|connmgr|recandportws|reportserver]" >&2; exit 2 ;;
esac
