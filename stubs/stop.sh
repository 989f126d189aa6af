#!/bin/bash
# Stops the stand-ins that start.sh started (by the PIDs it wrote in stubs/run/ or $STUBS_RUN).
RUN="${STUBS_RUN:-$(cd "$(dirname "$0")" && pwd)/run}"
for f in "$RUN"/sql.pid "$RUN"/web.pid; do
  [ -f "$f" ] && kill "$(cat "$f")" 2>/dev/null
  rm -f "$f"
done
exit 0
