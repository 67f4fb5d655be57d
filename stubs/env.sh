# Sourced by start.sh and build.sh: hands mono what Windows would give install.exe here. Exports
# MONO_IOMAP, LD_PRELOAD with the kernel32 stand-in, PATH with the explorer.exe stand-in and
# http_proxy pointing at the update server stand-in, which it starts on 127.0.0.1 (port
# UPDATE_PORT); starts Xvfb where there is no display. Both are stopped when the shell exits.
STUBS=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
export MONO_IOMAP=all
export LD_PRELOAD="$STUBS/out/libkernel32.so"
export PATH="$STUBS/bin:$PATH"
UPDATE_PORT=${UPDATE_PORT:-8731}
export http_proxy="http://127.0.0.1:$UPDATE_PORT"
python3 "$STUBS/update_server.py" "$UPDATE_PORT" 2>/dev/null &
STUB_PIDS=$!
if [ -z "${DISPLAY:-}" ]; then
    Xvfb :99 -screen 0 1024x768x24 -nolisten tcp 2>/dev/null &
    STUB_PIDS="$STUB_PIDS $!"
    export DISPLAY=:99
fi
trap 'kill $STUB_PIDS 2>/dev/null' EXIT
sleep 1
