#!/usr/bin/env bash
# Stand-ins for what Windows gives DKHardDrive-Light, under Mono (not part of the program).
# Usage: host.sh START_DIR APP_DIR  (the folder the program starts from, the one it lies in)
# - START_DIR/c:\ stands in for drive C:, which the program watches from its start (c:\ is a
#   relative folder name here);
# - the program reads and writes its files as Application.StartupPath & "\name", one literal
#   file name beside APP_DIR here: links by those names lead to redico.ico, bluico.ico, LocL
#   and LocT in APP_DIR;
# - as root, stubs/run/D is bind-mounted at /mnt/D:\ , which Mono lists as a second drive.
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
app=$(cd "$2" && pwd)
mkdir -p "$1/c:\\" "$top/stubs/run/D"
for name in redico.ico bluico.ico LocL LocT; do
  ln -sfn "$app/$name" "$app\\$name"
done
if [ "$(id -u)" = 0 ]; then
  mkdir -p '/mnt/D:\'
  mountpoint -q '/mnt/D:\' || mount --bind "$top/stubs/run/D" '/mnt/D:\'
else
  echo 'host.sh: not root, so no /mnt/D:\ drive' >&2
fi
