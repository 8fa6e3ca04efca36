#!/usr/bin/env bash
# Starts LanviTix on this machine with its stand-ins (README.md): the point of sale's folder C:\Pos
# from stubs/pos, the SQL Server stand-in with the sample invoice database, and a ticket printer
# listener on 127.0.0.1 (socat) that appends what it receives to printer.out.
set -eu
top=$(cd "$(dirname "$0")" && pwd)
work=${LANVITIX_WORK:-$top/work}
sqlport=${LANVITIX_SQL_PORT:-14330}
prnport=${LANVITIX_PRN_PORT:-9100}
dotnet build "$top/src/LanviTix.vbproj" -nologo -v q
dotnet build "$top/stubs/SqlStandIn/SqlStandIn.vbproj" -nologo -v q
mkdir -p "$work"
for f in Order1.que Order2.que Folios.Txt; do
  [ -e "$work/C:\\Pos\\$f" ] || cp "$top/stubs/pos/$f" "$work/C:\\Pos\\$f"
done
mono "$top/stubs/SqlStandIn/bin/Debug/net48/SqlStandIn.exe" "$sqlport" "$top/stubs/SqlStandIn" &
pids=$!
socat -u TCP-LISTEN:$prnport,bind=127.0.0.1,reuseaddr,fork OPEN:"$work/printer.out",creat,append &
pids="$pids $!"
trap 'kill $pids 2>/dev/null' EXIT
for i in $(seq 100); do (echo > /dev/tcp/127.0.0.1/$sqlport) 2>/dev/null && break; sleep 0.2; done
key='@"HKEY_CURRENT_USER\Software\LanviTix"'
csharp -e "Microsoft.Win32.Registry.SetValue($key, \"SQLSvr\", \"127.0.0.1,$sqlport\"); Microsoft.Win32.Registry.SetValue($key, \"LicSierra\", \"1234\");"
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :99 -screen 0 1280x1024x24 & pids="$pids $!"
  export DISPLAY=:99
fi
cd "$work"
mono "$top/src/bin/Debug/net48/LanviTix.exe"
