#!/usr/bin/env bash
# Starts MeterBillingMgr under Mono (xvfb-run when there is no display), with its working folder in
# $MBM_WF (default ~/MeterBillingMgr), given to the program through MeterBillingMgr.SYS next to the exe.
set -euo pipefail
cd "$(dirname "$0")"
EXE_DIR="$PWD/src/bin/Debug/net48"
[ -f "$EXE_DIR/MeterBillingMgr.exe" ] || dotnet build MeterBillingMgr.sln -nologo -v q -clp:NoSummary
WF="${MBM_WF:-$HOME/MeterBillingMgr}"
mkdir -p "$WF"
printf 'WF=%s\r\nDF=%s\r\n' "$WF" "$WF" > "$EXE_DIR/MeterBillingMgr.SYS"
cd "$WF"
export MONO_IOMAP=all
if [ -n "${DISPLAY:-}" ]; then exec mono "$EXE_DIR/MeterBillingMgr.exe" "$@"; fi
exec xvfb-run -a mono "$EXE_DIR/MeterBillingMgr.exe" "$@"
