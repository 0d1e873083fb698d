#!/usr/bin/env bash
# Starts QUARORIO under Mono with the stand-ins in stubs/. The working folder (QUARORIO_WORKDIR,
# default run/) is where the repeater stand-in links its COM port.
set -e
root="$(cd "$(dirname "$0")" && pwd)"
[ -f "$root/src/bin/Debug/net48/QUARORIO.exe" ] || dotnet build -nologo -v q "$root/src" >/dev/null
source "$root/stubs/env.sh"
"$root/stubs/printer.sh" || echo "No printer: stubs/printer.sh needs root." >&2
export QUARORIO_WORKDIR="${QUARORIO_WORKDIR:-$root/run}"
mkdir -p "$QUARORIO_WORKDIR"
cd "$QUARORIO_WORKDIR"
exec mono "$root/src/bin/Debug/net48/QUARORIO.exe" "$@"
