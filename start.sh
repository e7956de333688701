#!/usr/bin/env bash
# Builds the program and starts it on a scratch desk laid out from stubs/desk (see README.md).
# The desk folder may be given as the first argument; otherwise a new one is made.
set -e
top=$(cd "$(dirname "$0")" && pwd)
dotnet build "$top/src" -nologo -v q
desk=${1:-$(mktemp -d)}
mkdir -p "$desk" && desk=$(cd "$desk" && pwd)
cp -rn "$top/stubs/desk/." "$desk"
cd "$desk"
echo "desk: $desk"
export MONO_IOMAP=all MONO_REGISTRY_PATH="$desk/registry" XDG_CONFIG_HOME="$desk/config" XDG_DATA_HOME="$desk/data"
if [ -n "$DISPLAY" ]; then run=(); else run=(xvfb-run -a); fi
exec "${run[@]}" mono "$top/src/bin/Debug/net48/QuickCommandsUpdate.exe"
