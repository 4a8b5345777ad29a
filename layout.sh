#!/usr/bin/env bash
# Lays out what an installer would: the user data of CommonDocuments\PRIBEVIO-CO2\ (under Mono: /PRIBEVIO-CO2/), from
# the folders that ship with each part (the settings files *.ini and Init_CALSAZA.txt are kept when already there).
# Arguments: program folders whose pictures are opened by GDI+ (Image.FromFile, New Bitmap): GDI+ under Mono does not
# map the code's backslash paths (MONO_IOMAP covers only managed file access), so for each picture under DIR/figures a
# link named "DIR\figures\...\name" is laid beside DIR, the name that StartupPath & "\figures\..." gives on Linux.
set -u
cd "$(dirname "$0")"
mkdir -p /PRIBEVIO-CO2
for d in 001_WindowsApplication/userdata 002_CALSAZA/userdata; do
  [ -d "$d" ] || continue
  (cd "$d" && find . -type f) | while read -r f; do
    case "$f" in *.ini|*/Init_CALSAZA.txt) [ -e "/PRIBEVIO-CO2/$f" ] && continue ;; esac
    mkdir -p "/PRIBEVIO-CO2/$(dirname "$f")" && cp "$d/$f" "/PRIBEVIO-CO2/$f"
  done
done
for dir in "$@"; do
  dir=$(cd "$dir" && pwd)
  [ -d "$dir/figures" ] || continue
  (cd "$dir" && find figures -type f) | while read -r f; do
    ln -sfn "$dir/$f" "$(dirname "$dir")/$(basename "$dir")\\${f//\//\\}"
  done
done
# Mono's print preview needs an installed printer: the stand-in is CUPS's PDF printer (Debian's cups-pdf).
if command -v cupsd >/dev/null && [ "$(id -u)" = 0 ]; then
  pgrep -x cupsd >/dev/null || { cupsd; sleep 1; }
  lpstat -v PDF >/dev/null 2>&1 || { lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd && lpadmin -d PDF; } >/dev/null 2>&1
fi
exit 0
