#!/usr/bin/env bash
# Starts one of the two programs: bash run.sh 001 (CO2 selection) or bash run.sh 002 (CALSAZA), under Xvfb without a display.
set -u
case "${1:-}" in
  001) proj=001_WindowsApplication/src; exe=WindowsApplication.exe ;;
  002) proj=002_CALSAZA/src; exe=CALSAZA.exe ;;
  *) echo "usage: bash run.sh 001|002 [file]"; exit 2 ;;
esac
shift
args=()
for a in "$@"; do [ -e "$a" ] && a=$(realpath "$a"); args+=("$a"); done
cd "$(dirname "$0")"
dotnet build "$proj" -nologo -v q || exit 1
bash ./layout.sh "$proj/bin/Debug/net48" || exit 1
x=""; [ -z "${DISPLAY:-}" ] && x="xvfb-run -a"
cd "$proj/bin/Debug/net48" && MONO_IOMAP=all exec $x mono "$exe" "${args[@]}"
