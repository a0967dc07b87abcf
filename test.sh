#!/usr/bin/env bash
# Builds every project of Champollion.sln, then runs both test assemblies under Mono (inside Xvfb: some tests make forms).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Champollion.sln -nologo -v q
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
export MONO_IOMAP=all
status=0
for dll in tests/Libraries.Tests/bin/Debug/net48/Libraries.Tests.dll tests/Champollion.Tests/bin/Debug/net48/Champollion.Tests.dll; do
  xvfb-run -a mono "$runner" "$dll" -noshadow || status=1
done
exit $status
