#!/usr/bin/env bash
# Builds the solution and runs every test under Mono, on an Xvfb display of its own, against a
# freshly loaded database, with stubs/bin on PATH as the start command has it.
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
bash "$root/stubs/start-services.sh" --fresh
display=:$((100 + RANDOM % 400))
Xvfb "$display" -screen 0 1280x1024x24 -nolisten tcp >/dev/null 2>&1 &
xvfb=$!
trap 'kill $xvfb 2>/dev/null' EXIT
for i in $(seq 50); do DISPLAY=$display xdpyinfo >/dev/null 2>&1 && break; sleep 0.2; done
cd "$root"
PATH="$root/stubs/bin:$PATH" DISPLAY=$display MONO_IOMAP=all dotnet test SigmaEST.slnx
