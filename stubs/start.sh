#!/bin/bash
# Starts the stand-ins in the background (after setup-hosts.sh): the SQL Server stand-in on 127.0.0.1:1433
# and the web servers' stand-in on 127.0.0.1:443; PIDs, logs and state in stubs/run/ (or $STUBS_RUN).
# Waits until both answer. Build them first with build.sh; stop them with stop.sh.
set -e
DIR="$(cd "$(dirname "$0")" && pwd)"
RUN="${STUBS_RUN:-$DIR/run}"
mkdir -p "$RUN"
bash "$DIR/setup-hosts.sh"
# Stand-ins left running by another checkout or run hold the ports, with another CA's certificate
pkill -f 'SqlServerStub.exe|WebServer.exe' && while (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null || (exec 3<>/dev/tcp/127.0.0.1/443) 2>/dev/null; do sleep 0.2; done
mono "$DIR/SqlServer/bin/Debug/net48/SqlServerStub.exe" 1433 "$RUN/sql-data" > "$RUN/sql.log" 2>&1 &
echo $! > "$RUN/sql.pid"
mono "$DIR/WebServer/bin/Debug/net48/WebServer.exe" "$DIR/WebServer/data" "$RUN/web-state" "$DIR/out" > "$RUN/web.log" 2>&1 &
echo $! > "$RUN/web.pid"
for i in $(seq 100); do
  if (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null && curl -sf "https://api.example/?request=versions" >/dev/null; then exit 0; fi
  sleep 0.2
done
echo "The stand-ins did not answer; see $RUN/*.log" >&2
exit 1
