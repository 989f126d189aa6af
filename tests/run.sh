#!/bin/bash
# The README's test command: builds the program, the stand-ins and the tests, starts the stand-ins (fresh state)
# and runs the tests under Mono and Xvfb.
set -e
ROOT="$(cd "$(dirname "$0")/.." && pwd)"
export STUBS_RUN="$ROOT/tests/bin/stubs-run"
bash "$ROOT/stubs/build.sh"
dotnet build -nologo -v q "$ROOT/tests"
bash "$ROOT/stubs/stop.sh"
rm -rf "$STUBS_RUN"
bash "$ROOT/stubs/start.sh"
trap 'bash "$ROOT/stubs/stop.sh"' EXIT
export MONO_IOMAP=all MONO_EVENTLOG_TYPE="local:$STUBS_RUN/eventlog" EXPLORER_LOG="$STUBS_RUN/explorer.log"
export PATH="$ROOT/stubs/Explorer/bin/Debug/net48:$PATH"
cd "$ROOT/tests/bin/Debug/net48"
xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe ServerTool.Tests.dll -parallel none -xml "$STUBS_RUN/results.xml"
# The program's own End stops the runner with exit code 0; only a finished run writes its results
[ -f "$STUBS_RUN/results.xml" ] || { echo "The test run stopped before its end"; exit 1; }
