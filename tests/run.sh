#!/usr/bin/env bash
# Builds the solution and runs every test under Mono and Xvfb against a freshly loaded database.
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
bash "$root/stubs/start-services.sh" --fresh
cd "$root"
MONO_IOMAP=all xvfb-run -a dotnet test SigmaEST.slnx
