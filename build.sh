#!/usr/bin/env bash
# Builds every project; "./build.sh test" also runs the tests under Mono.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
# user32's stand-in for Mono, a native library (gcc, libx11-dev, libxss-dev)
gcc -shared -fPIC -O2 -o stubs/User32/libuser32.so stubs/User32/user32.c -lXss -lX11
PROJECTS=(
  stubs/SqlServer/SqlServer.vbproj
  stubs/RasDial/RasDial.vbproj
  002_Garvefen/src/Garvefen.vbproj
  002_Garvefen/InterfaceProcessor/InterfaceProcessor.vbproj
  001_InterfaceManager/src/InterfaceManager.vbproj
  002_Garvefen/NNM/NNM.vbproj
  002_Garvefen/SQLProcessor/SQLProcessor.vbproj
  002_Garvefen/DashboardHost/DashboardHost.vbproj
  002_Garvefen/CdaExample/CdaExample.vbproj
  tests/Tests.vbproj
)
for p in "${PROJECTS[@]}"; do
  dotnet build "$p" -nologo -v q -clp:NoSummary
done
if [ "${1:-}" = "test" ]; then
  runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
  # The SQL Server stand-in, on a free port, with a database created from the schema script.
  sqldata=$(mktemp -d)
  mono stubs/SqlServer/bin/Debug/net48/SqlServer.exe --data "$sqldata" --init Garvefen 002_Garvefen/src/Database/Schema.sql
  mono stubs/SqlServer/bin/Debug/net48/SqlServer.exe --data "$sqldata" --init neodata 002_Garvefen/src/Database/NeoData.sql
  export SQLSTANDIN_PORT=$(python3 -c 'import socket; s=socket.socket(); s.bind(("127.0.0.1", 0)); print(s.getsockname()[1])')
  export SQLSTANDIN_DATABASE=Garvefen
  mono stubs/SqlServer/bin/Debug/net48/SqlServer.exe --port "$SQLSTANDIN_PORT" --data "$sqldata" > "$sqldata/server.log" 2>&1 &
  sqlpid=$!
  trap 'kill $sqlpid 2>/dev/null; rm -rf "$sqldata"' EXIT
  for _ in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/$SQLSTANDIN_PORT) 2>/dev/null && break; sleep 0.2; done
  set +e
  xvfb-run -a mono "$runner" tests/bin/Debug/net48/GarvefenTests.dll -parallel none -noshadow | tee "$sqldata/xunit.out"
  rc=${PIPESTATUS[0]}
  set -e
  total=$(grep -o 'Total: [0-9]*' "$sqldata/xunit.out" | awk '{s+=$2} END {print s+0}')
  failed=$(grep -o 'Failed: [0-9]*' "$sqldata/xunit.out" | awk '{s+=$2} END {print s+0}')
  errors=$(grep -o 'Errors: [0-9]*' "$sqldata/xunit.out" | awk '{s+=$2} END {print s+0}')
  echo "$((total - failed)) passed, $((failed + errors)) failed"
  exit $rc
fi
