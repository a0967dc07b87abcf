#!/usr/bin/env bash
# Starts the stand-ins of stubs/ (SMTP sink on 127.0.0.1:587, licence server on 127.0.0.1:18087), then the program;
# the stand-ins stop when the program ends. Build first (./test.sh or dotnet build Champollion.sln).
set -euo pipefail
cd "$(dirname "$0")"
python3 stubs/smtp_sink.py --port 587 --dir stubs/mail & sink=$!
python3 stubs/licence_server.py --port 18087 & licence=$!
trap 'kill $sink $licence 2>/dev/null || true' EXIT
export MONO_IOMAP=all
exe=Champollion/src/bin/Debug/net48/Champollion.exe
if [ -n "${DISPLAY:-}" ]; then mono "$exe"; else xvfb-run -a mono "$exe"; fi
