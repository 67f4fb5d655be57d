#!/usr/bin/env bash
# Starts install.exe from a stand-in tools folder (default tools/ here, or the folder given), laid
# out with the build's output and the stand-ins for what is not part of this code. Build first.
set -euo pipefail
ROOT=$(cd "$(dirname "$0")" && pwd)
TOOLS=$(mkdir -p "${1:-$ROOT/tools}" && cd "${1:-$ROOT/tools}" && pwd)
mkdir -p "$TOOLS/Data/Packages/Poseidon" "$TOOLS/Docs & Licences" "$TOOLS/Extra"
[ -e "$TOOLS/data" ] || ln -s Data "$TOOLS/data"
cp -r "$ROOT/002_install/src/bin/Debug/net48/." "$TOOLS/"
cp "$ROOT/stubs/out/poseidon.exe" "$ROOT/stubs/restoreDefault.exe" "$TOOLS/"
source "$ROOT/stubs/env.sh"
cd "$TOOLS"
mono install.exe
