#!/usr/bin/env bash
# Starts MeterBillingMgr under Mono (xvfb-run when there is no display), with its working folder in
# $MBM_WF (default ~/MeterBillingMgr), given to the program through MeterBillingMgr.SYS next to the exe.
set -euo pipefail
cd "$(dirname "$0")"
EXE_DIR="$PWD/src/bin/Debug/net48"
[ -f "$EXE_DIR/MeterBillingMgr.exe" ] || dotnet build MeterBillingMgr.sln -nologo -v q -clp:NoSummary
WF="${MBM_WF:-$HOME/MeterBillingMgr}"
# The Windows folders the program builds its paths from (%Public%, %ProgramFiles% ...) point into the working folder;
# the public product folder is made as the installer would.
export Public="$WF/Public" ALLUSERSPROFILE="$WF/Public" ProgramData="$WF/Public" ProgramFiles="$WF/Program Files"
export APPDATA="$WF/AppData" LOCALAPPDATA="$WF/AppData" USERPROFILE="$WF"
mkdir -p "$WF/Public/Documents/LorveTor/MeterBillingMgr"
printf 'WF=%s\r\nDF=%s\r\n' "$WF" "$WF" > "$EXE_DIR/MeterBillingMgr.SYS"
cd "$WF"
export MONO_IOMAP=all
if [ -n "${DISPLAY:-}" ]; then exec mono "$EXE_DIR/MeterBillingMgr.exe" "$@"; fi
exec xvfb-run -a mono "$EXE_DIR/MeterBillingMgr.exe" "$@"
