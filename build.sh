#!/usr/bin/env bash
# Builds every project; "./build.sh test" also runs the tests under Mono.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
PROJECTS=(
  stubs/SqlServer/SqlServer.vbproj
  002_Garvefen/src/Garvefen.vbproj
  001_InterfaceManager/src/InterfaceManager.vbproj
  tests/Tests.vbproj
)
for p in "${PROJECTS[@]}"; do
  dotnet build "$p" -nologo -v q -clp:NoSummary
done
if [ "${1:-}" = "test" ]; then
  runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
  set +e
  xvfb-run -a mono "$runner" tests/bin/Debug/net48/GarvefenTests.dll -parallel none -noshadow | tee /tmp/xunit.out
  rc=${PIPESTATUS[0]}
  set -e
  total=$(grep -o 'Total: [0-9]*' /tmp/xunit.out | awk '{s+=$2} END {print s+0}')
  failed=$(grep -o 'Failed: [0-9]*' /tmp/xunit.out | awk '{s+=$2} END {print s+0}')
  errors=$(grep -o 'Errors: [0-9]*' /tmp/xunit.out | awk '{s+=$2} END {print s+0}')
  echo "$((total - failed)) passed, $((failed + errors)) failed"
  exit $rc
fi
