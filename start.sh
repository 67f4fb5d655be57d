#!/usr/bin/env bash
# Starts install.exe from a stand-in tools folder (default tools/ here, or the folder given), laid
# out with the build's output and the stand-ins for what is not part of this code. Build first.
set -euo pipefail
ROOT=$(cd "$(dirname "$0")" && pwd)
TOOLS=$(mkdir -p "${1:-$ROOT/tools}" && cd "${1:-$ROOT/tools}" && pwd)
# Windows' names ignore case, Linux's don't: the code writes data\... and checks Data\..., so both
# folders are made. A data -> Data link would make every recursive scan see Data's files twice.
mkdir -p "$TOOLS/Data/Packages/Poseidon" "$TOOLS/data" "$TOOLS/Docs & Licences" "$TOOLS/Extra"
cp -r "$ROOT/install/src/bin/Debug/net48/." "$TOOLS/"
cp -fu "$ROOT/stubs/out/poseidon.exe" "$ROOT/stubs/restoreDefault.exe" "$TOOLS/"
source "$ROOT/stubs/env.sh"
cd "$TOOLS"
mono install.exe
