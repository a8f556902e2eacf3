#!/usr/bin/env bash
# Runs the command it is given with File Length Checker's stand-ins in place of what this machine lacks:
# starts the update server stand-in on this machine (serving version 1.0.0.0 and the "Auto Update.exe"
# stand-in from the folder in $UPDATE_DOWNLOADS), points http_proxy at it, puts stubs/ (cmd.exe,
# explorer.exe) first on PATH, sets MONO_IOMAP=all, waits until the X display (if any) answers, runs the
# command, then stops the server.
set -eu
stubs=$(cd "$(dirname "$0")" && pwd)
port=${UPDATE_SERVER_PORT:-18080}
work=$(mktemp -d)
export UPDATE_DOWNLOADS="$work/downloads"

dotnet build -nologo -v q "$stubs/UpdateServer" -o "$work/server" >/dev/null
dotnet build -nologo -v q "$stubs/AutoUpdate" -o "$work/autoupdate" >/dev/null
mkdir "$UPDATE_DOWNLOADS"
cp "$work/autoupdate/Auto Update.exe" "$UPDATE_DOWNLOADS/"
printf '1.0.0.0' > "$UPDATE_DOWNLOADS/File Length Checker.txt"

mono "$work/server/UpdateServer.exe" "$port" "$UPDATE_DOWNLOADS" &
server=$!
trap 'kill $server; rm -rf "$work"' EXIT
until (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null; do sleep 0.2; done

export http_proxy="http://127.0.0.1:$port"
export PATH="$stubs:$PATH"
export MONO_IOMAP=all
if [ -n "${DISPLAY:-}" ]; then
    for try in $(seq 50); do xdpyinfo >/dev/null 2>&1 && break; sleep 0.2; done
fi
"$@"
