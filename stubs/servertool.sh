#!/bin/bash
# Starts ServerTool the README's way: "pp" with the stand-in PP folder (stubs/PP) in config.ini's [Global] PPPaths
# (opens fMain), "none" with no PP folder (opens fMain2). Builds the program and the stand-ins, starts the
# stand-ins, has the PP program stand-in write to the event log, then runs ServerTool under Xvfb (or on $DISPLAY).
set -e
ROOT="$(cd "$(dirname "$0")/.." && pwd)"
bash "$ROOT/stubs/build.sh"
dotnet build -nologo -v q "$ROOT/src"
bash "$ROOT/stubs/stop.sh"
bash "$ROOT/stubs/start.sh"
APP="$ROOT/src/bin/Debug/net48"
INI="$APP/config.ini"
[ -f "$INI" ] && sed -i '/^PPPaths=/d' "$INI"
if [ "$1" = pp ]; then
  if grep -q '^\[Global\]' "$INI" 2>/dev/null; then sed -i "/^\[Global\]/a PPPaths=$ROOT/stubs/PP/" "$INI"
  else printf '[Global]\nPPPaths=%s\n' "$ROOT/stubs/PP/" >> "$INI"; fi
fi
export MONO_IOMAP=all MONO_EVENTLOG_TYPE="local:$ROOT/stubs/run/eventlog" PATH="$ROOT/stubs/Explorer/bin/Debug/net48:$PATH"
mono "$ROOT/stubs/PP/PP.exe"
cd "$APP"
if [ -n "$DISPLAY" ]; then exec mono ServerTool.exe; fi
exec xvfb-run -a -s "-screen 0 1280x1024x24" mono ServerTool.exe
