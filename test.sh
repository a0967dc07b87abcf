#!/usr/bin/env bash
# Builds every project of Champollion.sln, then runs both test assemblies under Mono (inside Xvfb: some tests make forms).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Champollion.sln -nologo -v q
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
export MONO_IOMAP=all
# The socket of the tests' printer (PrinterFixture), known from the start: the CUPS library reads it only once.
export CUPS_SERVER="${TMPDIR:-/tmp}/chp-cups-$$.sock"
# Mono's file dialogs open on the desktop folder, and stop on a message when it is missing
mkdir -p "$HOME/Desktop"
status=0
for dll in tests/Libraries.Tests/bin/Debug/net48/Libraries.Tests.dll tests/Champollion.Tests/bin/Debug/net48/Champollion.Tests.dll; do
  # The runner runs from beside the tests: Application.StartupPath is then the folder that holds the program's files.
  for f in xunit.console.exe xunit.console.exe.config xunit.runner.utility.net452.dll xunit.runner.reporters.net452.dll; do
    cp -u "$(dirname "$runner")/$f" "$(dirname "$dll")/"
  done
  # A test that hangs (a window left waiting) fails the run instead of holding it: 10 minutes at most. Once the
  # results file is written, Mono has 30 s to leave (it may fail or hang at its exit, in the finalizers of the forms
  # left open): the results file tells whether every test passed. A run that ends without it (Mono's graphics
  # library, libgdiplus, may abort freeing a font) is run once more.
  results="$(dirname "$dll")/results.xml"
  for attempt in 1 2; do
    rm -f "$results"
    # timeout signals its whole process group: xvfb-run, Xvfb and mono
    timeout -k 10 600 xvfb-run -a mono "$(dirname "$dll")/xunit.console.exe" "$dll" -noshadow -noappdomain -xml "$results" &
    run=$!
    while kill -0 $run 2>/dev/null; do
      [ -s "$results" ] && [ $(( $(date +%s) - $(stat -c %Y "$results") )) -gt 30 ] && kill $run
      sleep 1
    done
    wait $run 2>/dev/null || true
    [ -s "$results" ] && break
  done
  grep -q '<assembly .*total="[1-9][0-9]*" passed="[0-9]*" failed="0" skipped="0".*errors="0"' "$results" 2>/dev/null || status=1
done
exit $status
