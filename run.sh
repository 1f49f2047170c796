#!/usr/bin/env bash
# Builds LorvaTo and its stand-ins, starts the SQL Server stand-in (data in ./data, sa password from
# src/app.config) and the Buzón Fiscal stand-in, then the program under Mono (under Xvfb when there is no display).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build LorvaTo.slnx -v q -nologo
export MONO_IOMAP=all
# The forms find the SAT cadena-original XSLT under %programfiles% (the build copies src/ProgramFiles there).
export programfiles="$PWD/src/bin/Debug/net48/ProgramFiles"
mkdir -p data
mono stubs/SqlServer/bin/Debug/net48/SqlServer.exe --port 1433 --password LorvaTo.Sa1 --data data --schema src/BD &
sql=$!
mono stubs/BuzonFiscal/bin/Debug/net48/BuzonFiscal.exe 8085 &
bf=$!
trap 'kill $sql $bf 2>/dev/null' EXIT
cd src/bin/Debug/net48
if [ -z "${DISPLAY:-}" ]; then
  xvfb-run -a -s "-screen 0 1280x1024x24" mono LorvaTo.exe "$@"
else
  mono LorvaTo.exe "$@"
fi
