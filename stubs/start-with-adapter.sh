#!/usr/bin/env bash
# Starts the program against the adapter stand-in: builds both and the preload library, links COM3
# in the program's folder to the stand-in's pseudo-terminal (the automatic search finds it there),
# and starts the program, under Xvfb when there is no display. The arguments are the stand-in's
# key=value state (see stubs/ObdAdapter/ObdAdapter.vb); type=N also sets the program's adapter type.
set -e
cd "$(dirname "$0")/.."
dotnet build src/freeobdapp.vbproj -v q -nologo
dotnet build stubs/ObdAdapter/ObdAdapter.vbproj -v q -nologo
gcc -shared -fPIC -o stubs/ptyioctl.so stubs/ptyioctl.c -ldl
root=$PWD
cd src/bin/Debug/net48
for arg in "$@"; do
  case $arg in type=[012])
    # Line 14 of the settings file is the adapter type (0 dedicated, 1 ELM323, 2 ELM327).
    iconv -f UTF-16 -t UTF-8 free_obd_config.ini | sed "14s/.*/${arg#type=}\r/" | iconv -f UTF-8 -t UTF-16 > config.tmp
    mv config.tmp free_obd_config.ini ;;
  esac
done
socat PTY,link=COM3,raw,echo=0 EXEC:"mono $root/stubs/ObdAdapter/bin/Debug/net48/ObdAdapter.exe ${*//,/\\,}" &
trap 'kill $!' EXIT
export LD_PRELOAD=$root/stubs/ptyioctl.so
if [ -n "${DISPLAY:-}" ]; then mono freeobdapp.exe; else xvfb-run -a mono freeobdapp.exe; fi
