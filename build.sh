#!/usr/bin/env bash
# Builds the stand-ins, poseidon.dll, install.exe, the example and the tests, then runs the tests
# under Mono with the stand-ins (stubs/env.sh). Mono's registry is kept in a scratch folder for the run.
set -euo pipefail
cd "$(dirname "$0")"
mkdir -p stubs/out
gcc -O2 -Wall -shared -fPIC -o stubs/out/libkernel32.so stubs/kernel32.c
gcc -O2 -Wall -o stubs/out/poseidon.exe stubs/poseidon_exe.c
dotnet build examples/example.vbproj
dotnet build tests/tests.vbproj
source stubs/env.sh
export MONO_REGISTRY_PATH=$(mktemp -d)
HOME=$MONO_REGISTRY_PATH dotnet test tests/tests.vbproj --no-build "$@"
