#!/usr/bin/env bash
# Starts the program as its users start it: the services of stubs/start-services.sh, then the
# built App.exe under Mono from its output folder, with stubs/bin (calculator and notepad
# stand-ins) on PATH.
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
bash "$root/stubs/start-services.sh"
dotnet build "$root/002_My/src/App.vbproj" -nologo -v q >/dev/null
cd "$root/002_My/src/bin/Debug/net48"
PATH="$root/stubs/bin:$PATH" MONO_IOMAP=all exec mono App.exe
