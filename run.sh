#!/usr/bin/env bash
# Builds LorvaTo and starts it under Mono (under Xvfb when there is no display).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/LorvaTo.vbproj -v q -nologo
export MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then
  exec xvfb-run -a -s "-screen 0 1280x1024x24" mono src/bin/Debug/net48/LorvaTo.exe "$@"
fi
exec mono src/bin/Debug/net48/LorvaTo.exe "$@"
