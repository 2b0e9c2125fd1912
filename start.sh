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
X=exec
if [ "${MBM_STANDINS:-}" = 1 ]; then  # opt-in: stand-ins for the vendor's web server and the online sign-in broker
  SI="$PWD/stubs/WebStandIns/bin/Debug/net48/WebStandIns.exe"
  [ -f "$SI" ] || dotnet build stubs/WebStandIns/WebStandIns.vbproj -nologo -v q -clp:NoSummary
  mono "$SI" --vendor 8781 --broker 8782 --company "$WF/QBOCompany.xml" >> "$WF/WebStandIns.log" 2>&1 &
  trap "kill $!" EXIT; X=
  printf 'VENDORURL=http://127.0.0.1:8781/ZenCart/\r\nOAUTH2URL=http://127.0.0.1:8782/\r\n' >> "$EXE_DIR/MeterBillingMgr.SYS"
fi
cd "$WF"
export MONO_IOMAP=all
if [ -n "${DISPLAY:-}" ]; then $X mono "$EXE_DIR/MeterBillingMgr.exe" "$@"; exit; fi
$X xvfb-run -a mono "$EXE_DIR/MeterBillingMgr.exe" "$@"
