#!/usr/bin/env bash
# Stand-in for the module's cable and serial driver. Builds the program, the stand-in module
# (DP50Module/) and the modem-line shim (ptyserial.c); joins program and module by a socat
# pseudo-terminal pair whose program end is linked as COM5 in a working folder; starts the module,
# which registers COM5; then runs the given command in that folder, by default the program on
# $DISPLAY. The stand-ins stop when the command ends.
# Options by environment: DP50_ADDRESS (module address, 1), DP50_INPUT (simulated signal, 12).
set -e
here=$(cd "$(dirname "$0")" && pwd)
top=$(dirname "$here")
work=$(mktemp -d)
gcc -shared -fPIC -O2 -o "$work/ptyserial.so" "$here/ptyserial.c" -ldl
dotnet build -v q -nologo "$top/src/DP50Utility.vbproj"
dotnet build -v q -nologo "$here/DP50Module/DP50Module.vbproj"
export MONO_IOMAP=all MONO_REGISTRY_PATH="$work/registry" LD_PRELOAD="$work/ptyserial.so"
socat pty,raw,echo=0,link="$work/COM5" pty,raw,echo=0,link="$work/module" &
pids=$!
trap 'kill $pids 2>/dev/null; rm -rf "$work"' EXIT
until [ -e "$work/COM5" ] && [ -e "$work/module" ]; do sleep 0.1; done
mono "$here/DP50Module/bin/Debug/net48/DP50Module.exe" "$work/module" COM5 "${DP50_ADDRESS:-1}" "${DP50_INPUT:-12}" &
pids="$pids $!"
until grep -rqs COM5 "$work/registry"; do sleep 0.1; done
cd "$work"
if [ $# -eq 0 ]; then set -- mono "$top/src/bin/Debug/net48/DP50Utility.exe"; fi
"$@"
