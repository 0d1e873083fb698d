# Sourced by the start command, the tests and .ci/run: builds the stand-ins in stubs/ when they
# are missing and points Mono at them.
stubs="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
mkdir -p "$stubs/bin"
if [ ! -f "$stubs/bin/libwinapi.so" ] || [ "$stubs/winapi.c" -nt "$stubs/bin/libwinapi.so" ]; then
    gcc -shared -fPIC -O2 -o "$stubs/bin/libwinapi.so" "$stubs/winapi.c" -ldl
    ln -sf libwinapi.so "$stubs/bin/libshell32.so"
    ln -sf libwinapi.so "$stubs/bin/libuser32.so"
fi
if [ ! -f "$stubs/bin/System.Management.dll" ] || [ "$stubs/System.Management/Management.vb" -nt "$stubs/bin/System.Management.dll" ]; then
    dotnet build -nologo -v q "$stubs/System.Management" -o "$stubs/bin" >/dev/null
fi
if [ ! -f "$stubs/bin/Repeater.exe" ] || [ "$stubs/Repeater/Program.vb" -nt "$stubs/bin/Repeater.exe" ]; then
    dotnet build -nologo -v q "$stubs/Repeater" -o "$stubs/bin" >/dev/null
fi
export LD_PRELOAD="$stubs/bin/libwinapi.so${LD_PRELOAD:+:$LD_PRELOAD}"
export LD_LIBRARY_PATH="$stubs/bin${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
export MONO_PATH="$stubs/bin${MONO_PATH:+:$MONO_PATH}"
export MONO_IOMAP=all
export QUARORIO_PNP_TABLE="${QUARORIO_PNP_TABLE:-${TMPDIR:-/tmp}/quarorio-pnp.txt}"
export FONTCONFIG_FILE="$stubs/fonts.conf"
