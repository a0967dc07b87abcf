#!/usr/bin/env bash
# Builds every project of Champollion.sln, then runs both test assemblies under Mono (inside Xvfb: some tests make forms).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Champollion.sln -nologo -v q
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
export MONO_IOMAP=all
# The socket of the tests' printer (PrinterFixture), known from the start: the CUPS library reads it only once.
export CUPS_SERVER="${TMPDIR:-/tmp}/chp-cups-$$.sock"
status=0
for dll in tests/Libraries.Tests/bin/Debug/net48/Libraries.Tests.dll tests/Champollion.Tests/bin/Debug/net48/Champollion.Tests.dll; do
  # The runner runs from beside the tests: Application.StartupPath is then the folder that holds the program's files.
  for f in xunit.console.exe xunit.console.exe.config xunit.runner.utility.net452.dll xunit.runner.reporters.net452.dll; do
    cp -u "$(dirname "$runner")/$f" "$(dirname "$dll")/"
  done
  # A test that hangs (a window left waiting) fails the run instead of holding it
  timeout 1500 xvfb-run -a mono "$(dirname "$dll")/xunit.console.exe" "$dll" -noshadow || status=1
done
exit $status
