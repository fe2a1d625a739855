#!/usr/bin/env bash
# Starts DKHardDrive-Light with the stand-ins of stubs/host.sh, from the folder stubs/run (not
# part of the program). A copy of the mono binary named DKHDLight runs the built DKHDLight.exe,
# so that the one-copy check in Form1_Load finds a running first copy by its process name.
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
run="$top/stubs/run"
app="$top/src/bin/Debug/net48"
bash "$top/stubs/host.sh" "$run" "$app"
[ -x "$run/DKHDLight" ] || cp "$(readlink -f "$(command -v mono)")" "$run/DKHDLight"
cd "$run"
exec ./DKHDLight "$app/DKHDLight.exe" "$@"
